' TEMPORARY compile placeholders: each piece is replaced by its real file, then this file is deleted.
Public Class Pnt
    Public X As Double
    Public Y As Double
    Public Sub New()
    End Sub
    Public Sub New(ByVal x As Double, ByVal y As Double)
    End Sub
    Public Shared Operator +(ByVal a As Pnt, ByVal b As Pnt) As Pnt
        Return Nothing
    End Operator
    Public Shared Operator -(ByVal a As Pnt, ByVal b As Pnt) As Pnt
        Return Nothing
    End Operator
    Public Function Leng() As Double
    End Function
    Public Function Leng(ByVal p As Pnt) As Double
    End Function
    Public Function Vect(ByVal p As Pnt) As Pnt
        Return Nothing
    End Function
    Public ReadOnly Property ang As Double
        Get
        End Get
    End Property
    Public Function Chgpnt(ByRef p As Pnt) As Pnt
        Return Nothing
    End Function
    Public Function Init() As Pnt
        Return Nothing
    End Function
End Class
Public Class Pnt3D
    Public X, Y, Z As Double
    Public Sub New()
    End Sub
    Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
    End Sub
    Public Sub toArray(ByRef aa() As Double)
    End Sub
End Class
Public Class Line
    Public Sub New(ByVal sp As Pnt, ByVal ep As Pnt)
    End Sub
    Public Property Spt As Pnt
    Public Property Ept As Pnt
    Public ReadOnly Property Ang As Double
        Get
        End Get
    End Property
    Public Sub toArray(ByRef aa() As Double)
    End Sub
    Public Shared Operator /(ByVal a As Line, ByVal b As Line) As Double
    End Operator
    Public Function intLA(ByVal arc As Arc, ByRef p1 As Pnt, ByRef p2 As Pnt) As Integer
    End Function
End Class
Public Class Circle
    Public Sub New()
    End Sub
    Public Sub New(ByVal cx As Double, ByVal cy As Double, ByVal r As Double)
    End Sub
    Public Property Cpt As Pnt
    Public Property R As Double
    Public Function Intsect(ByVal c As Circle, ByRef p1 As Pnt, ByRef p2 As Pnt) As Integer
    End Function
End Class
Public Module DispModule
    Public grp As Graphics
    Public myPen As New Pen(Color.Cyan, 1)
    Public myPenD As New Pen(Color.Yellow, 1)
    Public Scal, xp, yp As Double
    Public Area1 As Area = New Area()
    Public az, bz As Double
    Public bxy(3) As Double
    Public Sub rot3dp(ByVal ia() As Integer, ByVal ang() As Double)
    End Sub
    Public Sub gorot(ByRef axyz() As Double)
    End Sub
    Public Sub MaxMinArea(ByVal ar As Area)
    End Sub
    Public Sub setscale(ByVal Pwidth As Integer, ByVal Pheight As Integer, ByVal rate As Double)
    End Sub
    Public Sub GoLine(ByVal a() As Double, ByVal b() As Double)
    End Sub
    Public Sub GoLineD(ByVal a() As Double, ByVal b() As Double)
    End Sub
    Public Sub movf2(ByVal n As Integer, ByVal a() As Double, ByVal ia As Integer, ByRef b() As Double, ByVal ib As Integer)
    End Sub
    Public Sub FilPolygn(ByVal br As Brush, ByVal pts() As Pnt3D)
    End Sub
    Public Sub FilCircl(ByVal br As Brush, ByVal cir As Circle, ByVal z As Double)
    End Sub
    Public Sub dspCir(ByVal v() As Double)
    End Sub
    Public Sub dspArc(ByVal v() As Double)
    End Sub
    Public Sub pltArr(ByVal v() As Double)
    End Sub
    Public Sub carln(ByVal itype As Integer, ByVal pitch As Double, ByVal pen As Pen)
    End Sub
    Public Sub cenln(ByVal pen As Pen)
    End Sub
    Public Sub zahyokei(ByVal pen As Pen)
    End Sub
    Public Function ncplot1(ByVal FileName As String) As Integer
    End Function
End Module
