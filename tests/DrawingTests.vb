Imports Slide
Imports System.Reflection

''' <summary>Tool-path drawing: ncplot1's File10 through the tool forms, the drawing window, and the geometry under it.</summary>
Public Class DrawingTests
    Inherits FormTests

    ''' <summary>Presses a drawing button; returns the type of the modal drawing window, which is closed.</summary>
    Private Shared Function PressDrawing(b As Button) As String
        ' WithDialog skips message boxes, so seen stays Nothing when the button only shows a
        ' message; DrawingButtonBeforeStartGivesMessage checks that with Assert.Null.
        Dim seen As String = Nothing
        WithDialog(Of Form)(Sub() b.PerformClick(), Sub(g) seen = g.GetType().Name)
        Return seen
    End Function

    ''' <summary>File10 as (code, values) pairs.</summary>
    Private Function Records() As List(Of String)
        Dim l = File.ReadAllLines(Path.Combine(Dir, "File10"))
        ' File10 alternates a code line and a values line. Integer division drops an unpaired last
        ' line, such as the -9999 that ToolCentreFormDrawsCutterOnThePath finds at the end of the
        ' file.
        Return Enumerable.Range(0, l.Length \ 2).Select(Function(i) l(2 * i) & " / " & l(2 * i + 1)).ToList()
    End Function

    <Fact>
    Public Sub OffsetFormDrawsRoughingWithCutterLeftOfTravel()
        Using f = Tool(New FormHeel, "", "L 100 50 0 40 30 5 5"), boxes As New MessageBoxWatch
            f.btnExe.PerformClick()
            ' One message reports the single grid row and one reports the end.
            Assert.Equal({"Data is 1 Lines.", "finished!"}, boxes.Texts)
            Dim nc = File.ReadAllLines(Path.Combine(Out, "R.NC"))
            Assert.Contains("G00X130.000Y50.000", nc)
            Assert.Contains("G01G41X130.000Y70.000D11", nc)
            ' Records is read after the drawing window has opened, so it sees the File10 written
            ' for this program.
            Assert.Equal("FormGraphHeel", PressDrawing(f.BtnDisp))
            Dim r = Records()
            ' from the start (0, 0, RapidZ): G90G00Z50 and G00X0Y0 do not move
            Assert.Equal("1012 / 0 0 50 130 50 50", r(0))
            ' The code 1011 marks a cutting move. The test finds the G41 feed from (130, 50) to
            ' (130, 70) at Z-2 to locate the records that follow it.
            Dim k = r.IndexOf("1011 / 130 50 -2 130 70 -2")
            ' The move runs in +Y, so the left of travel is -X. The drawn cutter, record 1014 with
            ' a radius of 5, sits at 130 − 5 = 125, following the 1013 copy of the move.
            Assert.Equal({"1013 / 130 50 -2 130 70 -2", "1014 / 125 70 -2 5"}, r.Skip(k + 1).Take(2))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ToolCentreFormDrawsCutterOnThePath()
        Using f = Tool(New FormLGuideC, "txtD=0.2 txtD2=0", "A 100 50 0 30 25 5 5"), boxes As New MessageBoxWatch
            f.btnExe.PerformClick()
            Assert.Contains("G01X105.200Y75.000", File.ReadAllLines(Path.Combine(Out, "R.NC")))
            Assert.Equal("FormGraphLGuide", PressDrawing(f.BtnDisp))
            Dim r = Records()
            Assert.Equal("1012 / 0 0 50 120 75 50", r(0))
            Dim k = r.IndexOf("1011 / 120 75 -2 105.2 75 -2")
            ' Here the 1014 cutter centre lies on the end point (105.2, 75) itself, with no
            ' sideways offset.
            Assert.Equal("1014 / 105.2 75 -2 5", r(k + 2))
            Assert.Equal("-9999", File.ReadAllLines(Path.Combine(Dir, "File10")).Last())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DrawingButtonBeforeStartGivesMessage()
        Using f = Tool(New FormHeel, "", "L 100 50 0 40 30 5 5"), boxes As New MessageBoxWatch
            ' No finish check file exists before START, so the button shows a message and opens no
            ' drawing window.
            Assert.Null(PressDrawing(f.BtnDisp4))
            Assert.Equal({"There is no Finish Check NC file."}, boxes.Texts)
            f.Close()
        End Using
    End Sub

    ''' <summary>ncplot1 on a small program, then the drawing window opened as the tool forms do, without the dialog.</summary>
    Private Function OpenDrawing() As FormGraphHeel
        Dim nc = Path.Combine(Out, "T.NC")
        File.WriteAllLines(nc, {"G90G92X0Y0Z50.000", "G00X100.000Y50.000", "G01Z-30.000", "M02"})
        ' ncplot1 reads this shared state. RapidZ is the start height and CutRR the radius drawn
        ' in 1014 records, so they are reset to keep earlier tests from leaking in.
        Num = 0 : RapidZ = 50 : CutRR = 0
        ' ncplot1 returns 0 when the program was read, and 1 on a bad line or a missing file
        ' (Ncplot1ReadsTheProgramsDialect).
        Assert.Equal(0, ncplot1(nc))
        Dim g As New FormGraphHeel
        g.Show()
        ' Lets the messages queued by Show run before the shared scale and origin are read.
        Application.DoEvents()
        Return g
    End Function

    <Fact>
    Public Sub XZButtonRefitsTheXZExtent()
        Using g = OpenDrawing()
            Dim w = g.PictureBox1.Width, h = g.PictureBox1.Height
            g.ToolXZ.PerformClick()
            ' box X 0..100 across, Z -30..50 up, centre (50, 10)
            Dim s = Math.Min(0.9 * w / 100, 0.9 * h / 80)
            Assert.Equal(s, Scal, 9)
            ' The screen maps as x = xp + X·Scal and y = yp − Z·Scal. Putting the centre (50, 10)
            ' at the picture centre gives these xp and yp.
            Assert.Equal(w / 2 - 50 * s, xp, 9)
            Assert.Equal(h / 2 + 10 * s, yp, 9)
            g.Close()
        End Using
    End Sub

    <Fact>
    Public Sub BoxZoomMagnifiesAroundTheBoxCentre()
        Using g = OpenDrawing()
            Dim pb = g.PictureBox1, w = pb.Width, h = pb.Height
            ' The model point under screen (300, 200) is found by inverting the same mapping, so
            ' it can be followed after the zoom.
            Dim s0 = Scal, mx = (300 - xp) / Scal, my = (yp - 200) / Scal
            Mouse(g, "MouseDown", 200, 100) : Mouse(g, "MouseMove", 400, 300) : Mouse(g, "MouseUp", 400, 300)
            ' The scale is divided by the larger fraction of the picture that the 200×200 box
            ' covers. For example, in an 800×600 picture, 200/600 beats 200/800, so the scale
            ' triples.
            Assert.Equal(s0 / Math.Max(200 / w, 200 / h), Scal, 9)
            ' the model point under the box centre (300, 200) is now at the picture centre
            Assert.InRange(xp + mx * Scal - w / 2, -1, 1)
            ' One pixel either way allows for rounding of the new origin.
            Assert.InRange(yp - my * Scal - h / 2, -1, 1)
            ' the same box dragged up and to the left zooms alike
            Dim s1 = Scal
            ' The corners are given in reverse order; the zoom must not depend on the drag
            ' direction.
            Mouse(g, "MouseDown", 400, 300) : Mouse(g, "MouseMove", 200, 100) : Mouse(g, "MouseUp", 200, 100)
            Assert.Equal(s1 / Math.Max(200 / w, 200 / h), Scal, 9)
            ' a drag too short to zoom, then a plain click elsewhere, leaves the scale
            Dim s2 = Scal
            ' A 5-pixel drag and then a click with no move must both leave the scale unchanged.
            Mouse(g, "MouseDown", 100, 100) : Mouse(g, "MouseMove", 105, 105) : Mouse(g, "MouseUp", 105, 105)
            Mouse(g, "MouseDown", 300, 300) : Mouse(g, "MouseUp", 300, 300)
            Assert.Equal(s2, Scal)
            g.Close()
        End Using
    End Sub

    Private Shared Sub Mouse(g As FormGraphHeel, ev As String, x As Integer, y As Integer)
        ' The picture box handlers are private, so they are invoked by reflection with left-button
        ' arguments and the picture box as sender.
        GetType(FormGraphHeel).GetMethod("PictureBox1_" & ev, BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(g, {g.PictureBox1, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    <Fact>
    Public Sub Ncplot1ReadsTheProgramsDialect()
        Dim nc = Path.Combine(Out, "W.NC")
        ' The program holds a % line, a "(" comment, a comma decimal point (Z5,000), a bare F and
        ' a line after M02. The records show G00X99. is never read, so M02 ends the program.
        File.WriteAllLines(nc, {"%", "(WORKED EXAMPLE", "G90G92X0Y0Z50.000", "G00X10.000Y0.000", "G00Z5,000", "G01Z0.000", "F300",
                                "G01G41X20.000Y0.000D1", "G01G40X0Y0", "G00Z50.000", "M02", "G00X99."})
        ' RapidZ is 0, yet the first record starts at Z50: the G92 line sets the start position.
        RapidZ = 0 : CutRR = 3
        Assert.Equal(0, ncplot1(nc))
        ' A Z-only feed gives 1011 and 1014 but no 1013. Under G41 the +X move puts the cutter at
        ' Y +3 (CutRR). After G40 the cutter sits on the end point again.
        Assert.Equal({"1012 / 0 0 50 10 0 50", "1012 / 10 0 50 10 0 5", "1011 / 10 0 5 10 0 0", "1014 / 10 0 0 3",
                      "1011 / 10 0 0 20 0 0", "1013 / 10 0 0 20 0 0", "1014 / 20 3 0 3",
                      "1011 / 20 0 0 0 0 0", "1013 / 20 0 0 0 0 0", "1014 / 0 0 0 3", "1012 / 0 0 0 0 0 50"}, Records())
        ' X −3..23 and Y −3..6 are the path (X 0..20, Y 0..3 including the offset cutter) widened
        ' by CutRR 3. Z is not widened.
        Assert.Equal({-3.0, 23, -3, 6, 0, 50}, {Area1.Xmin, Area1.Xmax, Area1.Ymin, Area1.Ymax, Area1.Zmin, Area1.Zmax})
        ' Both a number with two points and a missing value make ncplot1 return 1.
        For Each bad In {"G01X1.2.3", "G01X"}
            File.WriteAllText(nc, bad)
            Assert.Equal(1, ncplot1(nc))
        Next
        Assert.Equal(1, ncplot1(Path.Combine(Out, "none.NC")))
    End Sub

    Private Shared Function Turn(code As Integer, deg As Double, x As Double, y As Double, z As Double) As Double()
        ' Index 0 of each array is unused; the rotation slots and the point's coordinates start at
        ' 1.
        Dim ia(6) As Integer, ag(6) As Double
        ia(1) = code : ag(1) = deg
        rot3dp(ia, ag)
        Dim p() As Double = {0, x, y, z}
        gorot(p)
        ' Rounding removes floating residue such as cos 90° ≠ 0, so exact arrays can be compared.
        Return p.Select(Function(v) Math.Round(v, 9)).ToArray()
    End Function

    <Fact>
    Public Sub Rot3dpTurnsAboutZYAndXAndMatchesNanameCopy()
        bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0
        ' Code 1 turns (1,0,0) to (0,1,0), code 2 turns it to (0,0,1), code 3 turns (0,1,0) to
        ' (0,0,1), and code 0 leaves it alone.
        Assert.Equal({0.0, 0, 1, 0}, Turn(1, 90, 1, 0, 0))
        Assert.Equal({0.0, 0, 0, 1}, Turn(2, 90, 1, 0, 0))
        Assert.Equal({0.0, 0, 0, 1}, Turn(3, 90, 0, 1, 0))
        Assert.Equal({0.0, 1, 0, 0}, Turn(0, 90, 1, 0, 0))
        ' bxy shifts the pivot. (20,0,5) is 10 to the right of (10,0), and 90° puts it 10 above
        ' the pivot: (10,10,5).
        bxy(1) = 10
        Assert.Equal({0.0, 0, 10, 5}, Turn(1, 90, 20, 0, 5))
        bxy(1) = 0
        ' A chain of several turns is checked against FormGraphNaname's private copy of the
        ' matrix, element by element to 12 places.
        Dim ia() As Integer = {0, 1, 2, 3, 0, 2, 0, 0}, ag() As Double = {0, 30, -45, -60, 0, 10, 0, 0}
        rot3dp(ia, ag)
        Dim g As New FormGraphNaname
        g.rot3dps(ia, ag)
        Dim own = CType(GetType(FormGraphNaname).GetField("vmm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(g), Double())
        For i = 1 To 9
            Assert.Equal(own(i), vmm(i), 12)
        Next
        g.Dispose()
    End Sub

    <Fact>
    Public Sub SetscaleFitsTheRotatedBox()
        Dim ia(6) As Integer, ag(6) As Double
        rot3dp(ia, ag)
        Dim a As New Area(0, 0, 0)
        a.Pnt(100, 50, 0)
        MaxMinArea(a)
        setscale(1000, 700, 0.9)
        ' With no rotation the box is 100×0. The width fits 0.9·1000/100 = 9. Centring X 50 gives
        ' xp = 500 − 50·9 = 50, and Y 25 gives yp = 350 + 25·9 = 575.
        Assert.Equal({9.0, 50, 575}, {Scal, xp, yp})
        MaxMinArea(New Area())   ' empty: ±100
        setscale(1000, 700, 0.9)
        ' The 200×200 default box fits min(900/200, 630/200) = 3.15, centred on the origin at the
        ' screen middle.
        Assert.Equal({3.15, 500, 350}, {Math.Round(Scal, 9), xp, yp})
        ia(1) = 3 : ag(1) = -90  ' X-Z view of the flat box: no height, the width alone fits
        rot3dp(ia, ag)
        MaxMinArea(a)
        setscale(1000, 700, 0.9)
        Assert.Equal(9.0, Scal, 9)
    End Sub

    <Fact>
    Public Sub ArcIntersectionsAndDistanceUseLineAndCircle()
        Dim up As New Arc(0, 0, 10, 3, 10, 0, -10, 0)        ' upper half, counterclockwise
        Dim b As New Arc(10, 0, 10, 3, 20, 0, 0, 0)          ' upper half of the circle about (10, 0)
        Dim low As New Arc(10, 0, 10, 2, 20, 0, 0, 0)        ' its lower half, clockwise
        Dim p1 As New Pnt, p2 As New Pnt
        ' the circles cross at (5, ±8.66); only (5, 8.66) lies on both upper halves, returned in p1 either way round
        Assert.Equal(4, up.intAA(b, p1, p2))
        Assert.Equal({5.0, 8.660254}, {Math.Round(p1.X, 6), Math.Round(p1.Y, 6)})
        Assert.Equal(4, b.intAA(up, p1, p2))
        Assert.Equal({5.0, 8.660254}, {Math.Round(p1.X, 6), Math.Round(p1.Y, 6)})
        Assert.Equal(2, up.intAA(low, p1, p2))
        Assert.Equal(5, New Arc(0, 0, 10, 3, 10, 0, 10, 0).intAA(New Arc(10, 0, 10, 3, 20, 0, 20, 0), p1, p2))
        Assert.Equal(0, up.intAA(New Arc(30, 0, 5, 3, 35, 0, 25, 0), p1, p2))
        ' tangent at both start points: a point on both arcs counts as in range (1)
        Assert.Equal(1, up.intAA(New Arc(20, 0, 10, 2, 10, 0, 30, 0), p1, p2))
        Assert.Equal({10.0, 0}, {Math.Round(p1.X, 9), Math.Round(p2.Y, 9)})
        Dim d As Double
        ' The nearest point of the upper half to (0, 20) is (0, 10), at distance 20 − 10 = 10.
        up.MinDist(New Pnt(0, 20), d)
        Assert.Equal(10.0, d, 9)
        ' The arc runs counterclockwise from (10, 0) to (0, −10) and so covers (−10, 0), which is
        ' 10 from (−20, 0).
        Call New Arc(0, 0, 10, 3, 10, 0, 0, -10).MinDist(New Pnt(-20, 0), d)   ' 270° arc: both crossings on it
        Assert.Equal(10.0, d, 9)
        ' offset moves the start away from the centre: Vect is p − Me
        Dim o = New Arc(0, 0, 10, 2, 0, 10, 10, 0).offset(41, 2)
        ' Offsetting the clockwise radius-10 arc by 2 with code 41 gives radius 12 and moves the
        ' start (0, 10) to (0, 12).
        Assert.Equal({12.0, 0, 12}, {o.R, o.Spt.X, o.Spt.Y})
    End Sub
End Class
