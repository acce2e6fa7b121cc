Option Explicit On
''' <summary>
''' Spt から Ept へ向かう2次元の直線。
''' </summary>
Public Class Line
    ''' <summary>
    ''' Example: a (0,0)→(1,0) and b (0,0)→(0,1) give (1·1 − 0·0)/(1·1) = 1, so b is to the left; b
    ''' ending at (0,−1) gives −1.
    ''' </summary>
    Public Property Spt As Pnt
    Public Property Ept As Pnt

    Public Sub New(ByVal sp As Pnt, ByVal ep As Pnt)
        Spt = sp
        Ept = ep
    End Sub

    ''' <summary>
    ''' Atan2 gives radians from −π to π, so a line pointing along −Y gives −π/2.
    ''' </summary>
    Public ReadOnly Property Ang As Double
        Get
            Return Math.Atan2(Ept.Y - Spt.Y, Ept.X - Spt.X)
        End Get
    End Property

    ''' <summary>aa(1), aa(2) = 始点、aa(3), aa(4) = 終点。</summary>
    Public Sub toArray(ByRef aa() As Double)
        aa(1) = Spt.X
        aa(2) = Spt.Y
        aa(3) = Ept.X
        aa(4) = Ept.Y
    End Sub

    ''' <summary>
    ''' 交点ではなく、a から b への向きの符号付き sin（外積を両方の長さで割った値）。
    ''' 負なら b は a の右（時計回り）側。どちらかの長さが 0 なら 0。
    ''' </summary>
    Public Shared Operator /(ByVal a As Line, ByVal b As Line) As Double
        Dim ax As Double = a.Ept.X - a.Spt.X, ay As Double = a.Ept.Y - a.Spt.Y
        Dim bx As Double = b.Ept.X - b.Spt.X, by As Double = b.Ept.Y - b.Spt.Y
        Dim la As Double = Math.Sqrt(ax * ax + ay * ay) * Math.Sqrt(bx * bx + by * by)
        If la = 0 Then Return 0
        Return (ax * by - ay * bx) / la
    End Operator

    ''' <summary>
    ''' 無限に延ばした直線と円弧の円との交点。戻り値は Arc.intAA の処理と同じ:
    ''' 0 交点なし, 1 接点が範囲内, 3 接点が範囲外, 2 2交点とも範囲外,
    ''' 4 片方が範囲内（その点を p1 に入れる）, 5 2交点とも範囲内。
    ''' </summary>
    Public Function intLA(ByVal arc As Arc, ByRef p1 As Pnt, ByRef p2 As Pnt) As Integer
        Const Const1 As Double = 0.0001
        Dim dx As Double = Ept.X - Spt.X, dy As Double = Ept.Y - Spt.Y
        Dim ll As Double = Math.Sqrt(dx * dx + dy * dy)
        ' A zero-length line returns 0 and leaves p1 and p2 as they were.
        If ll = 0 Then Return 0
        dx = dx / ll : dy = dy / ll
        ' 中心から直線への垂線の足 f と、f から交点までの距離 h
        Dim t As Double = (arc.Cpt.X - Spt.X) * dx + (arc.Cpt.Y - Spt.Y) * dy
        Dim fx As Double = Spt.X + t * dx, fy As Double = Spt.Y + t * dy
        Dim d As Double = Math.Sqrt((arc.Cpt.X - fx) ^ 2 + (arc.Cpt.Y - fy) ^ 2)
        ' Within 0.000001 of R the line counts as tangent and h stays 0, so p1 and p2 are the same
        ' point.
        If d > arc.R + 0.000001 Then Return 0
        Dim h As Double = 0
        If d < arc.R - 0.000001 Then h = Math.Sqrt(arc.R * arc.R - d * d)
        p1 = New Pnt(fx - h * dx, fy - h * dy)
        p2 = New Pnt(fx + h * dx, fy + h * dy)
        ' 範囲判定は intAA と同じく、掃引順の最初の端点からの弦で行う
        Dim bp, ep As Pnt
        ' A point is in range when it lies to the right of the chord from bp to ep, or on it
        ' within Const1.
        If arc.Hko < 2.5 Then
            bp = arc.Ept : ep = arc.Spt
        Else
            bp = arc.Spt : ep = arc.Ept
        End If
        Dim L1 As New Line(bp, ep)
        Dim t1 As Double = L1 / New Line(bp, p1)
        Dim in1 As Boolean = (Math.Abs(t1) <= Const1 Or t1 < 0)
        If h = 0 Then
            If in1 Then Return 1 Else Return 3
        End If
        Dim t2 As Double = L1 / New Line(bp, p2)
        Dim in2 As Boolean = (Math.Abs(t2) <= Const1 Or t2 < 0)
        If in1 And in2 Then Return 5
        If in2 Then
            ' Chgpnt swaps the coordinates of p2 and p1, which puts the in-range point in p1.
            p1 = p2.Chgpnt(p1)
            Return 4
        End If
        If in1 Then Return 4
        Return 2
    End Function
End Class
