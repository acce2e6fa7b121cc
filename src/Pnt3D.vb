Option Explicit On
''' <summary>
''' 3次元の点。toArray は aa(1..3) に X, Y, Z を入れる（aa(0) は使わない）。
''' </summary>
Public Class Pnt3D
    Public X, Y, Z As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        Me.X = x
        Me.Y = y
        Me.Z = z
    End Sub

    Public Sub toArray(ByRef aa() As Double)
        aa(1) = X
        aa(2) = Y
        aa(3) = Z
    End Sub
End Class
