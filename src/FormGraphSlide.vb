' Draws up to eight slide panels, a 50 mm grid, centre lines, axes and overlay geometry read from
' File10 into PictureBox1, under a chosen view rotation. Load and each view button fill ia and
' angL, call rot3dp, then redraw through SlidePlot, which clears the box, optionally refits the
' scale, and draws panels, then overlays, then the file records. Every drawing call goes through
' the shared grp, which handlers point at a Graphics from CreateGraphics (disposed afterwards) or
' at the Paint event's Graphics. A left-button drag rectangle zooms by changing Scal, xp and yp
' around the rectangle's centre.
Imports System.IO
Imports System.Math

Public Class FormGraphSlide

    ''' <summary>
    ''' Toggled by the toolbar buttons; SlidePlot draws the grid only when icl is set, centre lines
    ''' only when ictr is set, and axes only when ixyz is set.
    ''' </summary>
    Dim icl As Boolean
    Dim ictr As Boolean
    Dim ixyz As Boolean

    Private Sub FormGraphSlide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' All four overlays start on, matching the toolbar buttons checked just below.
        icl = True : ictr = True : ixyz = True : icir = True

        ToolBtnCarline.Checked = True
        ToolBtnCentLine.Checked = True

        ToolBtnAxis.Checked = True
        ToolBtnCir.Checked = True

        type = 1

        ' A zero in ia ends the rotation list, as in the view handlers, so no rotation step comes
        ' before it and the view is the same one ToolXY gives.
        ia(1) = 0

        rot3dp(ia, angL)

        ' Same extent, size and setscale sequence that SlidePlot repeats when called with reset =
        ' 1.
        MaxMinArea(Area1)

        Pwidth = PictureBox1.Width
        Pheight = PictureBox1.Height

        setscale(Pwidth, Pheight, 0.9)

        If English Then

            Me.Text = "Slide  Draw ( grid interval 50mm )"

            ToolDisplay.Text = "ReDraw"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolBtnCir.Text = "Circle"
            ToolEnd.Text = "Close"

        End If

    End Sub

    ''' <summary>
    ''' Redraws with reset 0, so the current zoom from a drag is kept.
    ''' </summary>
    Private Sub ToolDisplay_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolDisplay.Click

        grp = PictureBox1.CreateGraphics()

        SlidePlot(0)
        grp.Dispose()

    End Sub

    ''' <summary>
    ''' reset = 1 refits the scale to Area1 and drops any zoom; 0 keeps Scal and the origin. Panels
    ''' are drawn first so grid, lines, axes and file records land on top of them.
    ''' </summary>
    Private Sub SlidePlot(ByVal reset As Integer)

        ' These locals shadow the form fields of the same names, so a refit here leaves the fields
        ' unchanged.
        Dim Pwidth As Integer, Pheight As Integer
        Dim carpitch As Double

        Try

            ' CreateGraphics draws over whatever is already shown, so the box is cleared before
            ' each full redraw.
            grp.Clear(Color.Black)

            If reset = 1 Then
                MaxMinArea(Area1)
                Pwidth = PictureBox1.Width
                Pheight = PictureBox1.Height
                setscale(Pwidth, Pheight, 0.9)
            End If

            plotSlide()

            ' Grid pitch in mm, matching the 50 mm interval in the English title.
            carpitch = 50.0#

            If icl Then
                nxtPen.Color = Color.MediumBlue
                nxtPen.Width = 1
                carln(type, carpitch, nxtPen)
            End If

            If ictr Then
                nxtPen.Color = Color.GreenYellow
                nxtPen.Width = 2
                cenln(nxtPen)
            End If

            If ixyz Then
                nxtPen.Color = Color.Red
                nxtPen.Width = 3
                zahyokei(nxtPen)
            End If

            ncplotFile10()

        Catch ex As Exception

            Dim s1 As String

            s1 = ex.Message

            ' Any failure, for example File10 missing, skips the remaining drawing steps and only
            ' shows the message.
            MsgBox(s1)

        End Try

    End Sub

    ''' <summary>
    ''' Shared by the overlay steps; colour and width are set again before each use.
    ''' </summary>
    Private nxtPen As New Pen(Color.Silver, 1)
    Private myBrush As New SolidBrush(Color.Red)

    ''' <summary>
    ''' For each of the eight slots whose Sstat is 1, builds an upright rectangle centred on (Sx,
    ''' Sy), Sl wide, from z = 0 up to Sz, fills it pink and outlines it with GoLine.
    ''' </summary>
    Private Sub plotSlide()

        Dim i As Integer, x As Double, y As Double, z As Double, l As Double, a As Double
        Dim ws1 As Pnt3D(), ws(3) As Double, wg(3) As Double, wb(3) As Double, wh(3) As Double

        myPen.Color = Color.Magenta
        myPen.Width = 2

        ' Indices 1 to 4 hold the corners; index 0 is unused.
        ReDim ws1(4)
        For i = 1 To 4
            ws1(i) = New Pnt3D
        Next

        For i = 1 To 8
            If Sstat(i) <> 1 Then Continue For
            x = Sx(i) : y = Sy(i) : z = Sz(i) : l = Sl(i) / 2.0# : a = Sa(i)
            ' Slots 1, 2, 5 and 6 run along x and slots 3, 4, 7 and 8 along y, each pair with the
            ' opposite corner order. Example: Sx = 100 and Sl = 40 give l = 20, so the corners sit
            ' at x = 120 and x = 80.
            If i = 1 Or i = 2 Then
                ws1(1) = New Pnt3D(x + l, y, 0)
                ws1(2) = New Pnt3D(x - l, y, 0)
                ws1(3) = New Pnt3D(x - l, y, z)
                ws1(4) = New Pnt3D(x + l, y, z)
            ElseIf i = 3 Or i = 4 Then
                ws1(1) = New Pnt3D(x, y - l, 0)
                ws1(2) = New Pnt3D(x, y + l, 0)
                ws1(3) = New Pnt3D(x, y + l, z)
                ws1(4) = New Pnt3D(x, y - l, z)
            ElseIf i = 5 Or i = 6 Then
                ws1(1) = New Pnt3D(x - l, y, 0)
                ws1(2) = New Pnt3D(x + l, y, 0)
                ws1(3) = New Pnt3D(x + l, y, z)
                ws1(4) = New Pnt3D(x - l, y, z)
            Else
                ws1(1) = New Pnt3D(x, y + l, 0)
                ws1(2) = New Pnt3D(x, y - l, 0)
                ws1(3) = New Pnt3D(x, y - l, z)
                ws1(4) = New Pnt3D(x, y + l, z)
            End If
            FilPolygn(Brushes.Pink, ws1)

            ' GoLine takes arrays, so each corner is turned into array form before the four edges
            ' are drawn.
            ws1(1).toArray(ws) : ws1(2).toArray(wg) : ws1(3).toArray(wb) : ws1(4).toArray(wh)

            GoLine(ws, wg) : GoLine(wg, wb) : GoLine(wb, wh) : GoLine(wh, ws)
        Next

    End Sub

    'Group PLOT
    Private Sub ncplotFile10()

        ' Reads File10 as pairs of lines, a kind code followed by space-separated numbers, until
        ' end of file or kind -9999. Each record is drawn according to its code.
        Dim ss As String, kind As Integer, k As Integer
        Dim ss1() As String, s As String, v(10) As Double, w(3) As Double

        ' Opened before the Try, so a failed open skips the Finally and is caught by SlidePlot.
        Ssr = New System.IO.StreamReader(Curdr & "\File10")
        Try

        myPen.color = Color.Cyan
        myPen.width = 1

        myPenD.color = Color.Yellow
        myPenD.width = 1

        Do
            ss = Ssr.ReadLine

            If ss Is Nothing Then Exit Do

            kind = CInt(ss)
            If kind = -9999 Then Exit Do
            ss = Ssr.ReadLine

            'phraze to item
            ss1 = ss.Split(" ")
            ' Values land in v starting at index 1.
            k = 0
            For Each s In ss1
                k = k + 1
                v(k) = CDbl(s)
            Next

            ' Kind 1011 draws a solid cyan segment and 1012 a dashed yellow one. In both cases
            ' movf2 builds the far end w from v, and the segment runs from v to w.
            If kind = 1011 Or kind = 1012 Then

                'modify to original coordinate

                movf2(3, v, 4, w, 1)

                If kind = 1011 Then
                    GoLine(v, w)
                Else
                    GoLineD(v, w)
                End If

            ElseIf kind = 1013 Then

                pltArr(v)

            ElseIf kind = 1014 Then

                ' Circle records are skipped while the Circle button is off; kind 1013 and arcs
                ' (-9988) are always drawn, and any other code is ignored.
                If icir Then

                    dspCir(v)

                End If

            ElseIf kind = -9988 Then

                dspArc(v)

            End If

        Loop While ss IsNot Nothing

        Finally
            ' Closes the reader even when a parse or draw step throws.
            Ssr.Close()
        End Try

    End Sub

    Private Sub ToolXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXY.Click

        ' type goes to carln with the grid pitch. The plan view and the oblique views all use type
        ' 1, the XZ view uses 2 and the YZ view uses 3.
        type = 1

        ia(1) = 0
        rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()

        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolXZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolXZ.Click

        type = 2

        ' One rotation step with code 3 and -90 degrees, then the terminating zero.
        ia(1) = 3 : angL(1) = -90.0#
        ia(2) = 0
        rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()

        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolYZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolYZ.Click

        type = 3

        ' Two steps, code 1 then code 3, both by -90 degrees, applied in list order.
        ia(1) = 1 : angL(1) = -90.0#
        ia(2) = 3 : angL(2) = -90.0#
        ia(3) = 0
        rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()

        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1.Click

        type = 1

        ' The oblique views share this pattern: code 1 by ±30 or ±150 degrees, then code 3 by -60
        ' or -30 degrees. Each one redraws with reset = 1, which discards any zoom.
        ia(1) = 1 : angL(1) = 30.0#
        ia(2) = 3 : angL(2) = -60.0#
        ia(3) = 0
        rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()

        SlidePlot(1)
        grp.Dispose()

    End Sub


    Private Sub ToolView1a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1a.Click

        type = 1

        ia(1) = 1 : angL(1) = 30.0#
        ia(2) = 3 : angL(2) = -30.0#
        ia(3) = 0
        rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()

        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView2.Click

        type = 1

        ia(1) = 1 : angL(1) = -30.0#
        ia(2) = 3 : angL(2) = -60.0#
        ia(3) = 0
        rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()

        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3.Click

        type = 1

        ia(1) = 1 : angL(1) = -150.0#
        ia(2) = 3 : angL(2) = -60.0#
        ia(3) = 0
        rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()

        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolView3a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3a.Click

        type = 1

        ia(1) = 1 : angL(1) = -150.0#
        ia(2) = 3 : angL(2) = -30.0#
        ia(3) = 0
        rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()

        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolView4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView4.Click

        type = 1

        ia(1) = 1 : angL(1) = 150.0#
        ia(2) = 3 : angL(2) = -60.0#
        ia(3) = 0
        rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()

        SlidePlot(1)
        grp.Dispose()

    End Sub

    Private Sub ToolBtnCarline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCarline.Click

        ' The flag mirrors the button's checked state after the click, and the redraw keeps the
        ' current zoom.
        If ToolBtnCarline.Checked Then
            icl = True
        Else
            icl = False
        End If

        grp = PictureBox1.CreateGraphics()

        SlidePlot(0)
        grp.Dispose()

    End Sub

    Private Sub ToolBtnCentLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCentLine.Click

        If ToolBtnCentLine.Checked Then
            ictr = True
        Else
            ictr = False
        End If

        grp = PictureBox1.CreateGraphics()

        SlidePlot(0)
        grp.Dispose()

    End Sub

    Private Sub ToolBtnAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnAxis.Click

        If ToolBtnAxis.Checked Then
            ixyz = True
        Else
            ixyz = False
        End If

        grp = PictureBox1.CreateGraphics()

        SlidePlot(0)
        grp.Dispose()

    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        ' The Paint event owns this Graphics, so it is not disposed here.
        grp = e.Graphics

        SlidePlot(0)

    End Sub

    Private Sub ToolEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolEnd.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Gates kind 1014 circle records in ncplotFile10.
    ''' </summary>
    Dim icir As Boolean

    Private Sub ToolBtnCir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCir.Click

        If ToolBtnCir.Checked Then
            icir = True
        Else
            icir = False
        End If

        grp = PictureBox1.CreateGraphics()

        SlidePlot(0)
        grp.Dispose()

    End Sub

#Region "変数宣言"
    ' コントロールをドラッグ中ならTrue、違うならFalseにする。
    Private isDrag As Boolean = False

    ''' <summary>
    ''' ia holds rotation step codes and angL their angles in degrees, used from index 1 up to the
    ''' first zero code.
    ''' </summary>
    Private ia(6) As Integer, angL(6) As Double
    Private type As Integer

    ' ドラッグ中のコントロールを囲む四角形
    Private theRectangle As New Rectangle(New Point(0, 0), New Size(0, 0))
    ' ドラッグの開始時の座標
    Private startPoint As Point
    ' ドラッグの終了時の座標
    Private endPoint As Point

    ''' <summary>
    ''' Client coordinates of the drag corners, taken in MouseUp.
    ''' </summary>
    Private Pos1 As Point
    Private Pos2 As Point
    Private Pwidth As Integer
    Private Pheight As Integer
#End Region

#Region "MouseDown・Move・Upイベント"
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' ドラッグ中にする。
            isDrag = True
        End If
        ' ドラッグの開始時の座標をスクリーン座標に変換して保存する。
        Dim targetControl As Control = CType(sender, Control)
        ' Recorded for any button. endPoint is zeroed so a click without a drag ends early in
        ' MouseUp.
        startPoint = targetControl.PointToScreen(New Point(e.X, e.Y))
        endPoint = New Point(0, 0)
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If isDrag Then
            'theRectangleを描き直す。（消去）
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, FrameStyle.Dashed)
            'ドラッグ中のマウスの座標をスクリーン座標に変換する。
            Dim targetControl As Control = CType(sender, Control)
            endPoint = targetControl.PointToScreen(New Point(e.X, e.Y))
            '四角形を更新する。
            Dim x As Integer = endPoint.X - startPoint.X
            Dim y As Integer = endPoint.Y - startPoint.Y
            ' Width or height goes negative when the drag runs up or left.
            theRectangle = New Rectangle(startPoint.X, startPoint.Y, x, y)
            'theRectangleを描き直す。 
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, FrameStyle.Dashed)
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Try

            isDrag = False
            'theRectangleを描き直す。（消去）
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, FrameStyle.Dashed)
            '囲んでいるコントロールを描き直す。
            Dim c1 As Integer
            ' Repaints each control the frame crossed to remove any leftover traces.
            For c1 = 0 To Me.Controls.Count - 1
                Dim targetRect As Rectangle = Me.Controls(c1).RectangleToScreen(Me.Controls(c1).ClientRectangle)
                If targetRect.IntersectsWith(theRectangle) Then
                    Me.Controls(c1).Invalidate()
                End If
            Next

            '四角形の座標をリセットする。
            theRectangle = New Rectangle(0, 0, 0, 0)

            ' A zero point marks "no drag", so a plain click changes nothing.
            If startPoint.X = 0 And startPoint.Y = 0 Then Exit Sub
            If endPoint.X = 0 And endPoint.Y = 0 Then Exit Sub

            ' Drags under 10 pixels in either direction are ignored. Example: a 200 by 5 box does
            ' nothing.
            If Abs(startPoint.X - endPoint.X) < 10 Or Abs(startPoint.Y - endPoint.Y) < 10 Then Exit Sub

            Pos1 = PictureBox1.PointToClient(startPoint)
            Pos2 = PictureBox1.PointToClient(endPoint)

            If Abs(Pos1.X - Pos2.X) < 10 Or Abs(Pos1.Y - Pos2.Y) < 10 Then Exit Sub

            Pwidth = PictureBox1.Width
            Pheight = PictureBox1.Height

            ' 四角形の中心を求める
            Dim xc As Integer, yc As Integer

            Dim xw As Double, yw As Double
            Dim xss As Double, yss As Double, rate As Double
            Dim xsc As Double, ysc As Double

            xc = CInt(Pwidth / 2.0#) : yc = CInt(Pheight / 2.0#)

            ' Takes the larger fraction so the whole box fits after zooming. Example: a 200 by 300
            ' box in an 800 by 600 picture gives 0.25 and 0.5, so rate is 0.5 and Scal doubles.
            xss = Abs(CDbl(Pos2.X - Pos1.X)) / Pwidth
            yss = Abs(CDbl(Pos2.Y - Pos1.Y)) / Pheight
            If xss > yss Then rate = xss Else rate = yss

            ' World coordinates of the box centre under the old scale and origin; y is flipped
            ' because screen y grows downward.
            xsc = CInt((Pos1.X + Pos2.X) / 2.0#) : xw = (xsc - xp) / Scal
            ysc = CInt((Pos1.Y + Pos2.Y) / 2.0#) : yw = (yp - ysc) / Scal

            Scal = Scal / rate

            ' Moves the origin so that centre lands at the picture centre. Example: xw = 10, new
            ' Scal = 4 and xc = 400 give xp = 360.
            xp = xc - xw * Scal
            yp = yc + yw * Scal

            grp = PictureBox1.CreateGraphics()

            SlidePlot(0)
            grp.Dispose()

            ' Clears the markers so the next click without a drag is ignored.
            startPoint = New Point(0, 0)
            endPoint = New Point(0, 0)

        Catch ex As Exception

            Dim s1 As String

            s1 = ex.Message

            MsgBox(s1)

        End Try

    End Sub
#End Region

End Class
