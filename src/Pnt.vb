Option Explicit On
''' <summary>
''' 2次元の点・ベクトル。Vect は p − Me、Chgpnt は Me と p の座標を入れ替えて p を返す。
''' </summary>
Public Class Pnt
    ''' <summary>
    ''' The fields are public and mutable; Chgpnt changes them in place, while +, − and Init return
    ''' new points.
    ''' </summary>
    Public X As Double
    Public Y As Double

    ''' <summary>
    ''' A point made without arguments is (0, 0).
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal x As Double, ByVal y As Double)
        Me.X = x
        Me.Y = y
    End Sub

    Public Shared Operator +(ByVal a As Pnt, ByVal b As Pnt) As Pnt
        Return New Pnt(a.X + b.X, a.Y + b.Y)
    End Operator

    Public Shared Operator -(ByVal a As Pnt, ByVal b As Pnt) As Pnt
        Return New Pnt(a.X - b.X, a.Y - b.Y)
    End Operator

    Public Function Leng() As Double
        Return Math.Sqrt(X * X + Y * Y)
    End Function

    ''' <summary>
    ''' Distance from Me to p.
    ''' </summary>
    Public Function Leng(ByVal p As Pnt) As Double
        Return (p - Me).Leng
    End Function

    Public Function Vect(ByVal p As Pnt) As Pnt
        Return p - Me
    End Function

    Public ReadOnly Property ang As Double
        Get
            Return Math.Atan2(Y, X)
        End Get
    End Property

    ''' <summary>
    ''' Both points change: Me takes p's coordinates and p takes Me's old ones, and the object
    ''' returned is p itself.
    ''' </summary>
    Public Function Chgpnt(ByRef p As Pnt) As Pnt
        Dim wx As Double = X, wy As Double = Y
        X = p.X : Y = p.Y
        p.X = wx : p.Y = wy
        Return p
    End Function

    Public Function Init() As Pnt
        Return New Pnt(X, Y)
    End Function
End Class
