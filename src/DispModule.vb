Option Explicit On
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Globalization

''' <summary>
''' 描画の状態と描画ルーチン。モデル座標 (x, y, z) は vmm で回して
''' 画面の (xp + X'·Scal, yp − Y'·Scal) に描く（Z' は奥行きで使わない）。
''' ncplot1 は NC ファイルから File10 の描画レコードと Area1 を作る。
''' </summary>
Public Module DispModule
    ''' <summary>
    ''' Drawing target for every routine below; ScrSeg, FillPts, carln, cenln and zahyokei draw
    ''' nothing while it is Nothing.
    ''' </summary>
    Public grp As Graphics
    ''' <summary>
    ''' Solid pen used by GoLine, dspCir and dspArc.
    ''' </summary>
    Public myPen As New Pen(Color.Cyan, 1)
    ''' <summary>
    ''' Dashed pen used by GoLineD; pltArr takes only its color and width, so arrowheads come out
    ''' solid.
    ''' </summary>
    Public myPenD As New Pen(Color.Yellow, 1) With {.DashStyle = DashStyle.Dash}
    ''' <summary>
    ''' Set by setscale and read by Proj: Scal is pixels per model unit, and (xp, yp) is where the
    ''' model origin lands.
    ''' </summary>
    Public Scal, xp, yp As Double
    ''' <summary>
    ''' ncplot1 replaces this with a new Area on each run, then widens it with every point and line
    ''' it writes.
    ''' </summary>
    Public Area1 As Area = New Area()
    ''' <summary>
    ''' ncplot1 leaves the start and end Z of the last straight move here.
    ''' </summary>
    Public az, bz As Double
    ''' <summary>
    ''' Pivot point that gorot subtracts before rotating.
    ''' </summary>
    Public bxy(3) As Double
    ' 表示の変換マトリックス（行優先、1..9）と、MaxMinArea が求めるモデルの箱・回転後の箱
    Public vmm() As Double = {0, 1, 0, 0, 0, 1, 0, 0, 0, 1}
    ''' <summary>
    ''' MaxMinArea fills these; setscale reads the Vw box, and carln and cenln read the Md box.
    ''' </summary>
    Public MdMin(3), MdMax(3), VwMin(3), VwMax(3) As Double

    ''' <summary>
    ''' Both clipping routines keep pixel coordinates within ±Lim before converting them to Single.
    ''' </summary>
    Private Const Lim As Double = 100000    'GDI+ に渡す画素座標の範囲

    '---- 回転 ----

    ''' <summary>
    ''' ia(k) = 1: Z 軸回り（X を Y へ）、2: Y 軸回り（X を Z へ）、3: X 軸回り（Y を Z へ）、
    ''' ang(k) は度。1..3 以外のコードで終わる。vmm = R(ia(k)) · vmm を順に掛ける。
    ''' </summary>
    Public Sub rot3dp(ByVal ia() As Integer, ByVal ang() As Double)
        ' m starts from the identity, not from vmm, so each call rebuilds vmm from only the listed
        ' rotations, each new one multiplied on the left.
        Dim m() As Double = {0, 1, 0, 0, 0, 1, 0, 0, 0, 1}
        For k As Integer = 1 To UBound(ia)
            ' Index 0 of both arrays is skipped; the loop stops at the first code outside 1..3 or
            ' when ang runs out.
            If k > UBound(ang) OrElse ia(k) < 1 OrElse ia(k) > 3 Then Exit For
            Dim c As Double = Math.Cos(ang(k) * Math.PI / 180.0), s As Double = Math.Sin(ang(k) * Math.PI / 180.0)
            Dim r() As Double
            If ia(k) = 1 Then
                ' Example: code 1 with 90° gives c 0 and s 1, so (1, 0, 0) maps to (0, 1, 0),
                ' which turns X into Y.
                r = {0, c, -s, 0, s, c, 0, 0, 0, 1}
            ElseIf ia(k) = 2 Then
                r = {0, c, 0, -s, 0, 1, 0, s, 0, c}
            Else
                r = {0, 1, 0, 0, 0, c, -s, 0, s, c}
            End If
            Dim p(9) As Double
            For i As Integer = 0 To 2
                For j As Integer = 1 To 3
                    ' Entry (i+1, j) of the product is row i+1 of r times column j of m.
                    p(3 * i + j) = r(3 * i + 1) * m(j) + r(3 * i + 2) * m(j + 3) + r(3 * i + 3) * m(j + 6)
                Next
            Next
            m = p
        Next
        vmm = m
    End Sub

    ''' <summary>axyz(1..3) を bxy 回りに回す。結果は bxy からの相対値のまま。</summary>
    Public Sub gorot(ByRef axyz() As Double)
        Dim x As Double = axyz(1) - bxy(1), y As Double = axyz(2) - bxy(2), z As Double = axyz(3) - bxy(3)
        axyz(1) = vmm(1) * x + vmm(2) * y + vmm(3) * z
        axyz(2) = vmm(4) * x + vmm(5) * y + vmm(6) * z
        axyz(3) = vmm(7) * x + vmm(8) * y + vmm(9) * z
    End Sub

    '---- 範囲とスケール ----

    ''' <summary>モデルの箱（空なら ±100）と、その8隅を vmm で回した箱を求める。</summary>
    Public Sub MaxMinArea(ByVal ar As Area)
        ' A negative length on any axis counts as an empty box, which falls back to ±100 on all
        ' three axes.
        If ar Is Nothing OrElse ar.XLen < 0 OrElse ar.YLen < 0 OrElse ar.ZLen < 0 Then
            For k As Integer = 1 To 3
                MdMin(k) = -100 : MdMax(k) = 100
            Next
        Else
            MdMin(1) = ar.Xmin : MdMin(2) = ar.Ymin : MdMin(3) = ar.Zmin
            MdMax(1) = ar.Xmax : MdMax(2) = ar.Ymax : MdMax(3) = ar.Zmax
        End If
        For k As Integer = 1 To 3
            ' Starting from the opposite extremes lets the first corner set both limits.
            VwMin(k) = Double.MaxValue : VwMax(k) = Double.MinValue
        Next
        For n As Integer = 0 To 7
            ' Bits 0, 1 and 2 of n choose the max or the min of X, Y and Z; n 5 (binary 101) gives
            ' (Xmax, Ymin, Zmax).
            Dim c() As Double = {0, If((n And 1) <> 0, MdMax(1), MdMin(1)), If((n And 2) <> 0, MdMax(2), MdMin(2)), If((n And 4) <> 0, MdMax(3), MdMin(3))}
            For k As Integer = 1 To 3
                Dim v As Double = vmm(3 * k - 2) * c(1) + vmm(3 * k - 1) * c(2) + vmm(3 * k) * c(3)
                VwMin(k) = Math.Min(VwMin(k), v) : VwMax(k) = Math.Max(VwMax(k), v)
            Next
        Next
    End Sub

    ''' <summary>回した箱を画面の rate 倍に収め、箱の中心を画面の中心に置く。</summary>
    Public Sub setscale(ByVal Pwidth As Integer, ByVal Pheight As Integer, ByVal rate As Double)
        Dim dx As Double = VwMax(1) - VwMin(1), dy As Double = VwMax(2) - VwMin(2)
        ' MaxValue means "no limit yet", so an axis with no extent does not constrain the scale;
        ' if both axes are flat, the scale falls back to 1.
        Scal = Double.MaxValue
        If dx >= 0.000001 Then Scal = rate * Pwidth / dx
        If dy >= 0.000001 Then Scal = Math.Min(Scal, rate * Pheight / dy)
        If Scal = Double.MaxValue Then Scal = 1
        ' Example: dx 200, dy 100, an 800×600 panel and rate 0.9 give min(720/200, 540/100) = 3.6,
        ' and the box centre is shifted to x 400.
        xp = Pwidth / 2 - (VwMin(1) + VwMax(1)) / 2 * Scal
        ' The sign is added here because screen Y grows downward and Proj subtracts the rotated Y.
        yp = Pheight / 2 + (VwMin(2) + VwMax(2)) / 2 * Scal
    End Sub

    '---- 描画 ----

    Private Sub Proj(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByRef sx As Double, ByRef sy As Double)
        ' Only the first two rows of vmm are used; the third row (depth) plays no part in where a
        ' point lands.
        sx = xp + (vmm(1) * x + vmm(2) * y + vmm(3) * z) * Scal
        sy = yp - (vmm(4) * x + vmm(5) * y + vmm(6) * z) * Scal
    End Sub

    ''' <summary>画面上の線分を ±Lim に切り取って描く。</summary>
    Private Sub ScrSeg(ByVal pen As Pen, ByVal ax As Double, ByVal ay As Double, ByVal bx As Double, ByVal by As Double)
        If grp Is Nothing Then Exit Sub
        ' Parametric clip against the square ±Lim, in the style of Liang–Barsky: t0 and t1 bound
        ' the visible part of a→b, and each (p, q) pair handles one edge (left, right, top,
        ' bottom).
        Dim dx As Double = bx - ax, dy As Double = by - ay, t0 As Double = 0, t1 As Double = 1
        Dim p() As Double = {-dx, dx, -dy, dy}
        Dim q() As Double = {ax + Lim, Lim - ax, ay + Lim, Lim - ay}
        For i As Integer = 0 To 3
            ' The segment is parallel to this edge; if it lies outside the edge, nothing is
            ' visible.
            If p(i) = 0 Then
                If q(i) < 0 Then Exit Sub
            ElseIf p(i) < 0 Then
                t0 = Math.Max(t0, q(i) / p(i))
            Else
                t1 = Math.Min(t1, q(i) / p(i))
            End If
        Next
        ' The segment enters after it leaves, so it misses the square entirely.
        If t0 > t1 Then Exit Sub
        grp.DrawLine(pen, CSng(ax + t0 * dx), CSng(ay + t0 * dy), CSng(ax + t1 * dx), CSng(ay + t1 * dy))
    End Sub

    Private Sub Seg(ByVal pen As Pen, ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double)
        Dim ax, ay, bx, by As Double
        Proj(x1, y1, z1, ax, ay)
        Proj(x2, y2, z2, bx, by)
        ScrSeg(pen, ax, ay, bx, by)
    End Sub

    ''' <summary>画面上の多角形を ±Lim に切り取って塗る。真横から見た面（面積 1 画素未満）は塗らない。</summary>
    Private Sub FillPts(ByVal br As Brush, ByVal pts As List(Of PointF))
        If grp Is Nothing OrElse pts.Count < 3 Then Exit Sub
        ' Shoelace sum, giving twice the signed area in square pixels; a value under 2 means less
        ' than 1 pixel of area.
        Dim s As Double = 0
        For i As Integer = 0 To pts.Count - 1
            Dim b As PointF = pts((i + 1) Mod pts.Count)
            s = s + CDbl(pts(i).X) * b.Y - CDbl(b.X) * pts(i).Y
        Next
        If Math.Abs(s) < 2 Then Exit Sub
        ' Sutherland–Hodgman pass, once per edge: x ≥ −Lim, x ≤ Lim, y ≥ −Lim, y ≤ Lim; da and db
        ' are the signed distances inside that edge.
        For e As Integer = 0 To 3
            Dim res As New List(Of PointF)
            For i As Integer = 0 To pts.Count - 1
                Dim a As PointF = pts(i), b As PointF = pts((i + 1) Mod pts.Count)
                Dim da As Double = Lim + If(e = 0, a.X, If(e = 1, -a.X, If(e = 2, a.Y, -a.Y)))
                Dim db As Double = Lim + If(e = 0, b.X, If(e = 1, -b.X, If(e = 2, b.Y, -b.Y)))
                If da >= 0 Then res.Add(a)
                If (da >= 0) <> (db >= 0) Then
                    ' t is the fraction along a→b where the edge crosses the boundary.
                    Dim t As Double = da / (da - db)
                    res.Add(New PointF(CSng(a.X + t * (b.X - a.X)), CSng(a.Y + t * (b.Y - a.Y))))
                End If
            Next
            pts = res
            ' The polygon lies wholly outside this edge.
            If pts.Count < 3 Then Exit Sub
        Next
        grp.FillPolygon(br, pts.ToArray())
    End Sub

    Private Function ScrPt(ByVal x As Double, ByVal y As Double, ByVal z As Double) As PointF
        Dim sx, sy As Double
        Proj(x, y, z, sx, sy)
        Return New PointF(CSng(sx), CSng(sy))
    End Function

    ''' <summary>平面 z 上の円を n 本の線分で描く。</summary>
    Private Sub CirLines(ByVal pen As Pen, ByVal cx As Double, ByVal cy As Double, ByVal z As Double, ByVal r As Double)
        ' About one segment per 4 pixels of circumference, clamped to 16..360; r 10 at Scal 5
        ' gives 2π·50/4 ≈ 78.5, which rounds to 79.
        Dim n As Integer = CInt(Math.Max(16, Math.Min(360, 2 * Math.PI * r * Math.Abs(Scal) / 4)))
        For k As Integer = 0 To n - 1
            Dim a1 As Double = 2 * Math.PI * k / n, a2 As Double = 2 * Math.PI * (k + 1) / n
            Seg(pen, cx + r * Math.Cos(a1), cy + r * Math.Sin(a1), z, cx + r * Math.Cos(a2), cy + r * Math.Sin(a2), z)
        Next
    End Sub

    Public Sub GoLine(ByVal a() As Double, ByVal b() As Double)
        Seg(myPen, a(1), a(2), a(3), b(1), b(2), b(3))
    End Sub

    Public Sub GoLineD(ByVal a() As Double, ByVal b() As Double)
        Seg(myPenD, a(1), a(2), a(3), b(1), b(2), b(3))
    End Sub

    ''' <summary>b(ib..ib+n−1) = a(ia..ia+n−1)</summary>
    Public Sub movf2(ByVal n As Integer, ByVal a() As Double, ByVal ia As Integer, ByRef b() As Double, ByVal ib As Integer)
        For k As Integer = 0 To n - 1
            b(ib + k) = a(ia + k)
        Next
    End Sub

    ''' <summary>pts(1..) の多角形を塗る。pts(0) と Nothing は飛ばす。</summary>
    Public Sub FilPolygn(ByVal br As Brush, ByVal pts() As Pnt3D)
        Dim l As New List(Of PointF)
        For i As Integer = 1 To UBound(pts)
            If pts(i) IsNot Nothing Then l.Add(ScrPt(pts(i).X, pts(i).Y, pts(i).Z))
        Next
        FillPts(br, l)
    End Sub

    ''' <summary>平面 z 上の円を塗る。</summary>
    Public Sub FilCircl(ByVal br As Brush, ByVal cir As Circle, ByVal z As Double)
        Dim l As New List(Of PointF)
        ' 48 vertices at steps of π/24 (7.5°).
        For k As Integer = 0 To 47
            l.Add(ScrPt(cir.Cpt.X + cir.R * Math.Cos(k * Math.PI / 24), cir.Cpt.Y + cir.R * Math.Sin(k * Math.PI / 24), z))
        Next
        FillPts(br, l)
    End Sub

    ''' <summary>File10 の 1014: 中心 v(1..3)、半径 v(4) の工具円。</summary>
    Public Sub dspCir(ByVal v() As Double)
        If v(4) > 0 Then CirLines(myPen, v(1), v(2), v(3), v(4))
    End Sub

    ''' <summary>
    ''' File10 の −9988（Arc.toArray3 の並び）: 中心 v(1), v(2)、半径 v(3)、方向 v(4)、
    ''' 始点 v(5), v(6), v(7)、終点 v(8), v(9), v(10)。掃引角は Arc.Leng と同じに決める。
    ''' </summary>
    Public Sub dspArc(ByVal v() As Double)
        ' a1 is the start angle about the centre; the raw sweep lies in (−2π, 2π).
        Dim a1 As Double = Math.Atan2(v(6) - v(2), v(5) - v(1))
        Dim sa As Double = Math.Atan2(v(9) - v(2), v(8) - v(1)) - a1
        ' When start and end coincide, a radius below 500 draws a full turn (code 2 clockwise, any
        ' other code counterclockwise); a larger radius keeps the nearly zero sweep.
        If v(3) < 500 And Math.Abs(sa) < 0.0005 Then
            sa = If(CInt(v(4)) = 2, -2 * Math.PI, 2 * Math.PI)
        ElseIf sa < 0 And CInt(v(4)) = 3 Then
            sa = sa + 2 * Math.PI
        ElseIf sa > 0 And CInt(v(4)) = 2 Then
            sa = sa - 2 * Math.PI
        End If
        ' Same density as CirLines, one segment per 4 pixels of arc, clamped to 8..720.
        Dim n As Integer = CInt(Math.Max(8, Math.Min(720, Math.Abs(sa) * v(3) * Math.Abs(Scal) / 4)))
        For k As Integer = 0 To n - 1
            Dim t1 As Double = k / n, t2 As Double = (k + 1) / n
            ' Z moves linearly from the start Z to the end Z, so an arc that changes height is
            ' drawn as a helix.
            Seg(myPen, v(1) + v(3) * Math.Cos(a1 + sa * t1), v(2) + v(3) * Math.Sin(a1 + sa * t1), v(7) + (v(10) - v(7)) * t1,
                v(1) + v(3) * Math.Cos(a1 + sa * t2), v(2) + v(3) * Math.Sin(a1 + sa * t2), v(7) + (v(10) - v(7)) * t2)
        Next
    End Sub

    ''' <summary>File10 の 1013: v(1..3) から v(4..6) への向きの矢じりを画面上の中点に描く。</summary>
    Public Sub pltArr(ByVal v() As Double)
        Dim ax, ay, bx, by As Double
        Proj(v(1), v(2), v(3), ax, ay)
        Proj(v(4), v(5), v(6), bx, by)
        Dim l As Double = Math.Sqrt((bx - ax) ^ 2 + (by - ay) ^ 2)
        ' Under one pixel long, the segment has no usable direction.
        If l < 1 Then Exit Sub
        Dim mx As Double = (ax + bx) / 2, my As Double = (ay + by) / 2
        ' A 10-pixel vector pointing back from b toward a; rotating it by ±25° gives the two
        ' barbs.
        Dim ux As Double = (ax - bx) / l * 10, uy As Double = (ay - by) / l * 10
        ' A separate pen is used so that myPenD's dash style does not apply; Using disposes it.
        Using pen As New Pen(myPenD.Color, myPenD.Width)
            For Each a As Double In {25.0, -25.0}
                Dim c As Double = Math.Cos(a * Math.PI / 180), s As Double = Math.Sin(a * Math.PI / 180)
                ScrSeg(pen, mx, my, mx + c * ux - s * uy, my + s * ux + c * uy)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' 間隔 pitch の格子。itype 1: z 0 の X-Y 面、2: y 0 の X-Z 面、3: x 0 の Y-Z 面。
    ''' 範囲は 0 を含めたモデルの箱を pitch の倍数に広げたもの。500 本を超えるときは間隔を 10 倍する。
    ''' </summary>
    Public Sub carln(ByVal itype As Integer, ByVal pitch As Double, ByVal pen As Pen)
        If grp Is Nothing OrElse pitch <= 0 Then Exit Sub
        ' u and w are the axis indices of the plane: itype 1 gives X and Y, itype 2 gives X and Z,
        ' and itype 3 gives Y and Z.
        Dim u As Integer = If(itype = 3, 2, 1), w As Integer = If(itype = 1, 2, 3)
        Dim lo(3), hi(3) As Double
        Do
            For Each k As Integer In {u, w}
                ' The range always includes 0 and is snapped outward to whole pitches; MdMin −37
                ' and MdMax 120 with pitch 50 give −50..150, which is 5 lines.
                lo(k) = Math.Floor(Math.Min(MdMin(k), 0) / pitch) * pitch
                hi(k) = Math.Ceiling(Math.Max(MdMax(k), 0) / pitch) * pitch
            Next
            ' With more than 500 intervals on either axis, the pitch grows tenfold and the range
            ' is recomputed.
            If (hi(u) - lo(u)) / pitch <= 500 And (hi(w) - lo(w)) / pitch <= 500 Then Exit Do
            pitch = pitch * 10
        Loop
        For Each k As Integer In {u, w}
            ' o is the other axis of the plane; each line holds axis k fixed and runs from lo(o)
            ' to hi(o), with the third axis left at 0.
            Dim o As Integer = u + w - k
            ' CInt rounds the count, which absorbs floating error from the division.
            For i As Integer = 0 To CInt((hi(k) - lo(k)) / pitch)
                Dim a(3), b(3) As Double
                a(k) = lo(k) + i * pitch : b(k) = a(k)
                a(o) = lo(o) : b(o) = hi(o)
                Seg(pen, a(1), a(2), a(3), b(1), b(2), b(3))
            Next
        Next
    End Sub

    ''' <summary>原点を通る X, Y, Z 軸を一点鎖線で描く（渡されたペンは変えない）。</summary>
    Public Sub cenln(ByVal pen As Pen)
        If grp Is Nothing Then Exit Sub
        Dim ext As Double = 0
        For k As Integer = 1 To 3
            ' ext is the largest extent of the box once the origin is included.
            ext = Math.Max(ext, Math.Max(MdMax(k), 0) - Math.Min(MdMin(k), 0))
        Next
        ' Each axis overhangs by 5% of ext, and by at least 10 model units.
        Dim m As Double = Math.Max(0.05 * ext, 10)
        ' The clone carries the dash-dot style, so the caller's pen keeps its own.
        Using p As Pen = CType(pen.Clone(), Pen)
            p.DashStyle = DashStyle.DashDot
            For k As Integer = 1 To 3
                Dim a(3), b(3) As Double
                a(k) = Math.Min(MdMin(k), 0) - m : b(k) = Math.Max(MdMax(k), 0) + m
                Seg(p, a(1), a(2), a(3), b(1), b(2), b(3))
            Next
        End Using
    End Sub

    ''' <summary>原点の座標軸（画面に平行なとき 60 画素）と X, Y, Z の文字。</summary>
    Public Sub zahyokei(ByVal pen As Pen)
        ' A zero Scal would divide by zero in the axis length below.
        If grp Is Nothing OrElse Scal = 0 Then Exit Sub
        Dim names() As String = {"", "X", "Y", "Z"}
        Using f As New Font(FontFamily.GenericSansSerif, 9), br As New SolidBrush(pen.Color)
            For k As Integer = 1 To 3
                Dim b(3), sx, sy As Double
                ' The model length that projects to 60 pixels when an axis is parallel to the
                ' screen; tilted axes come out shorter.
                b(k) = 60 / Math.Abs(Scal)
                Seg(pen, 0, 0, 0, b(1), b(2), b(3))
                Proj(b(1), b(2), b(3), sx, sy)
                ' Labels are drawn only at points within the same ±Lim range the clipping routines
                ' allow.
                If Math.Abs(sx) < Lim And Math.Abs(sy) < Lim Then grp.DrawString(names(k), f, br, CSng(sx), CSng(sy))
            Next
        End Using
    End Sub

    '---- NC データ → File10 ----

    Private Function Rec(ByVal ParamArray v() As Double) As String
        ' One record line: values rounded to 6 decimals and separated by spaces.
        Return String.Join(" ", v.Select(Function(d) CStr(Math.Round(d, 6))))
    End Function

    ''' <summary>
    ''' プログラムの各フォームが書く NC（G00/G01/G40/G41/G42/G90/G92, F, S, D, M02/M30、括弧のコメント）を読み、
    ''' Curdr\File10 に 1012（早送り）、1011（切削）、1013（矢印）、1014（工具円、半径 CutRR、G41 では進行方向の左に
    ''' ずらす）と −9999 を書き、Area1 に範囲を入れる。読めないときは 1、それ以外は 0。開始位置は (0, 0, RapidZ)。
    ''' 円弧 G02/G03 は描かない（位置だけ進める）。
    ''' </summary>
    Public Function ncplot1(ByVal FileName As String) As Integer
        Dim sr As StreamReader = Nothing, sw As StreamWriter = Nothing
        Try
            sr = New StreamReader(FileName)
            ' File10 is overwritten on each run.
            sw = New StreamWriter(Curdr & "\File10")
            Area1 = New Area()
            ' Index 0 is unused; the tool starts at (0, 0, RapidZ), and Area1 is seeded with that
            ' point.
            Dim pos() As Double = {0, 0, 0, RapidZ}
            ' Modal states: gm holds the motion code 0–3 (starting at G00), and comp holds the
            ' cutter compensation code 40–42 (starting at G40).
            Dim gm As Integer = 0, comp As Integer = 40
            ' Direction of the last cutting move with XY length; a pure Z move reuses it when
            ' offsetting the tool circle.
            Dim ux As Double = 0, uy As Double = 0
            ' Identical consecutive tool circles are written only once.
            Dim lastCir As String = ""
            Area1.Pnt(0, 0, RapidZ)
            Do
                Dim s As String = sr.ReadLine()
                If s Is Nothing Then Exit Do
                ' コメント（閉じ括弧がなければ行末まで）と空白を除く
                Dim i As Integer = s.IndexOf("("c)
                ' Each pass removes one comment; an unclosed "(" cuts off the rest of the line.
                Do While i >= 0
                    Dim j As Integer = s.IndexOf(")"c, i)
                    s = If(j < 0, s.Substring(0, i), s.Remove(i, j - i + 1))
                    i = s.IndexOf("("c)
                Loop
                s = s.Replace(" ", "").Replace(vbTab, "").ToUpper()
                If s = "" OrElse s.StartsWith("%") Then Continue Do
                ' The target starts as a copy of the position, so axes not named on the line keep
                ' their modal values.
                Dim tgt() As Double = CType(pos.Clone(), Double())
                Dim hasAxis As Boolean = False, g92set As Boolean = False, prgEnd As Boolean = False
                i = 0
                Do While i < s.Length
                    Dim c As Char = s(i)
                    ' Any character that is not A–Z where a word should start ends the run with 1.
                    If c < "A"c Or c > "Z"c Then Return 1
                    Dim j As Integer = i + 1
                    ' The number runs until the next letter, so "X1.5Y2" yields X with "1.5".
                    Do While j < s.Length AndAlso "0123456789.,+-".IndexOf(s(j)) >= 0
                        j = j + 1
                    Loop
                    If j = i + 1 Then Return 1
                    ' A comma is read as the decimal point; text such as "1-2" fails to parse, and
                    ' the Catch turns that into 1.
                    Dim v As Double = Double.Parse(s.Substring(i + 1, j - i - 1).Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture)
                    Select Case c
                        Case "G"c
                            ' CInt rounds, so G1.0 counts as G01; G codes other than 0–3, 40–42
                            ' and 92 are ignored.
                            Select Case CInt(v)
                                Case 0 To 3 : gm = CInt(v)
                                Case 40 To 42 : comp = CInt(v)
                                Case 92 : g92set = True
                            End Select
                        Case "X"c : tgt(1) = v : hasAxis = True
                        Case "Y"c : tgt(2) = v : hasAxis = True
                        Case "Z"c : tgt(3) = v : hasAxis = True
                        Case "M"c : If CInt(v) = 2 Or CInt(v) = 30 Then prgEnd = True
                    End Select
                    i = j
                Loop
                ' G92 and the arc modes G02/G03 only move the position; only G92 also widens
                ' Area1.
                If hasAxis And (g92set Or gm > 1) Then
                    If g92set Then Area1.Pnt(tgt(1), tgt(2), tgt(3))
                    pos = tgt
                ElseIf hasAxis AndAlso (tgt(1) <> pos(1) Or tgt(2) <> pos(2) Or tgt(3) <> pos(3)) Then
                    Dim mv As String = Rec(pos(1), pos(2), pos(3), tgt(1), tgt(2), tgt(3))
                    ' Only XY ends go to Area1 through Line here.
                    az = pos(3) : bz = tgt(3)
                    Area1.Line(New Line(New Pnt(pos(1), pos(2)), New Pnt(tgt(1), tgt(2))))
                    If gm = 0 Then
                        sw.WriteLine("1012") : sw.WriteLine(mv)
                    Else
                        sw.WriteLine("1011") : sw.WriteLine(mv)
                        ' XY length only: a pure Z plunge writes no arrow and keeps the previous
                        ' direction.
                        Dim l As Double = Math.Sqrt((tgt(1) - pos(1)) ^ 2 + (tgt(2) - pos(2)) ^ 2)
                        If l > 0 Then
                            sw.WriteLine("1013") : sw.WriteLine(mv)
                            ux = (tgt(1) - pos(1)) / l : uy = (tgt(2) - pos(2)) / l
                        End If
                        If CutRR > 0 Then
                            ' G41 は進行方向の左、G42 は右に工具半径だけずらす
                            Dim sd As Double = If(comp = 41, 1, If(comp = 42, -1, 0)) * CutRR
                            ' (−uy, ux) is the left normal; moving along +X under G41 with CutRR 5
                            ' puts the circle centre 5 above tgt in Y.
                            Dim cx As Double = tgt(1) - uy * sd, cy As Double = tgt(2) + ux * sd
                            Dim cr As String = Rec(cx, cy, tgt(3), CutRR)
                            If cr <> lastCir Then
                                sw.WriteLine("1014") : sw.WriteLine(cr)
                                lastCir = cr
                                ' The tool circle's bounding corners widen Area1.
                                Area1.Pnt(cx - CutRR, cy - CutRR, tgt(3))
                                Area1.Pnt(cx + CutRR, cy + CutRR, tgt(3))
                            End If
                        End If
                    End If
                    pos = tgt
                End If
                ' M02 or M30 stops reading only after the move on the same line has been written.
                If prgEnd Then Exit Do
            Loop
            ' End marker of the record list.
            sw.WriteLine("-9999")
            Return 0
        Catch
            Return 1
        Finally
            If sr IsNot Nothing Then sr.Close()
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Function
End Module
