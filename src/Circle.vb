Option Explicit On
''' <summary>
''' 円（中心 Cpt、半径 R）。
''' </summary>
Public Class Circle
    Public Property Cpt As Pnt
    Public Property R As Double

    Public Sub New()
        Cpt = New Pnt(0.0, 0.0)
        R = 1.0
    End Sub

    Public Sub New(ByVal cx As Double, ByVal cy As Double, ByVal r As Double)
        Cpt = New Pnt(cx, cy)
        Me.R = r
    End Sub

    ''' <summary>
    ''' 円と円の交点の数。0: 交点なし（同心を含む、p1, p2 はそのまま）、1: 接する（p1 = p2）、
    ''' 2: p1 は Me の中心から c の中心へ向かって左、p2 は右。
    ''' </summary>
    Public Function Intsect(ByVal c As Circle, ByRef p1 As Pnt, ByRef p2 As Pnt) As Integer
        Const Tol As Double = 0.000001
        Dim dx As Double = c.Cpt.X - Cpt.X, dy As Double = c.Cpt.Y - Cpt.Y
        Dim d As Double = Math.Sqrt(dx * dx + dy * dy)
        ' Concentric circles (including identical ones) return 0 here, before the division by d
        ' below, so p1 and p2 are left as they came in.
        If d < Tol Then Return 0
        ' Tol widens both limits so that circles that only nearly touch still go on to be tested
        ' as tangent.
        If d > R + c.R + Tol Or d < Math.Abs(R - c.R) - Tol Then Return 0
        ' 中心線上の点までの距離 a と、そこから交点までの高さ h
        Dim a As Double = (R * R - c.R * c.R + d * d) / (2 * d)
        ' h stays 0 for tangent circles, so p1 and p2 both become the point on the centre line.
        Dim h As Double = 0
        Dim tangent As Boolean = Math.Abs(d - R - c.R) <= Tol Or Math.Abs(d - Math.Abs(R - c.R)) <= Tol
        If Not tangent And R * R > a * a Then h = Math.Sqrt(R * R - a * a)
        Dim ux As Double = dx / d, uy As Double = dy / d
        Dim mx As Double = Cpt.X + a * ux, my As Double = Cpt.Y + a * uy
        ' Example: Me at (0, 0) with R 5 and c at (8, 0) with R 5 give d 8, a 4, h 3 and u (1, 0),
        ' so p1 is (4, 3) on the left and p2 is (4, −3).
        p1 = New Pnt(mx - h * uy, my + h * ux)
        p2 = New Pnt(mx + h * uy, my - h * ux)
        If tangent Then Return 1
        Return 2
    End Function
End Class
