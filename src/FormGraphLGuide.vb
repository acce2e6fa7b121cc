' Draws the L guides in a picture box under a chosen view rotation, layered with a grid, a center
' line, axes and the records read from File10 in Curdr. Toolbar toggles set the Boolean flags that
' SlidePlot reads. View buttons fill ia and angL, call rot3dp, and redraw with reset 1 so the
' extent and scale are recomputed. Each redraw path points the shared grp at a Graphics before
' SlidePlot and disposes it afterwards, except Paint, which uses the event's own Graphics. A
' left-button drag draws a rubber-band frame in screen coordinates; on release it sets new Scal,
' xp and yp so the boxed area fills the picture, then redraws without a reset.
Option Strict Off
Option Explicit On
Public Class FormGraphLGuide
    '*------------------------------------------------------------*
    '*                      FormGraphLGuide                       *
    '*------------------------------------------------------------*

    Dim icl, ictr, ixyz, icir, izukei As Boolean
    ''' <summary>
    ''' Rotation steps for rot3dp, filled from index 1 by the view handlers; each handler writes a 0
    ''' right after its last step, and angL holds the angle that goes with each step.
    ''' </summary>
    Dim ia(6) As Integer
    Dim angL(6) As Double
    Dim type As Integer
    ''' <summary>
    ''' Shared pen whose color and width SlidePlot resets before the grid, center line and axes, so
    ''' each layer sets its own style.
    ''' </summary>
    Dim nxtPen As New Pen(Color.Silver, 1) '黒色、太さ１の黒色のペンを作成
    Dim myBrush As New SolidBrush(Color.Red)
    ''' <summary>
    ''' Picture box size, taken at load and taken again in MouseUp before the zoom maths.
    ''' </summary>
    Dim Pwidth, Pheight As Integer
    ''' <summary>
    ''' Only a left-button press sets this, so MouseMove draws no frame for other buttons.
    ''' </summary>
    Private isDrag As Boolean = False '選択開始か否かを示す
    ''' <summary>
    ''' Screen-coordinate frame drawn with DrawReversibleFrame; it must be drawn again with the same
    ''' rectangle to erase it.
    ''' </summary>
    Private theRectangle As New Rectangle(New Point(0, 0), New Size(0, 0))
    ''' <summary>
    ''' Screen coordinates; (0,0) in startPoint or endPoint means "not set", and MouseUp then skips
    ''' the zoom.
    ''' </summary>
    Private startPoint As Point '選択開始の座標
    Private endPoint As Point   '選択終了の座標
    ''' <summary>
    ''' Drag corners turned back into picture box client coordinates for the zoom maths.
    ''' </summary>
    Private Pos1 As Point
    Private Pos2 As Point

    '*------------------------------------------------------------*
    '*                FormGraphLGuide_Load                        *
    '*------------------------------------------------------------*
    Private Sub FormGraphSlide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All layers start on, matching the checked toolbar buttons set just below.
        icl = True ' Slide Carline
        ictr = True ' Center Line
        ixyz = True ' XYZ Axis
        icir = True ' Circle
        izukei = True ' Slide Zukei
        ToolBtnCarline.Checked = True ' Slide Carline
        ToolBtnCentLine.Checked = True ' Center Line
        ToolBtnAxis.Checked = True ' XYZ Axis
        ToolBtnCir.Checked = True ' 円の描画
        ToolBtnZukei.Checked = True ' Slide Zukei

        ' Same view setup as ToolXY_Click, done before MaxMinArea and setscale run in the same
        ' order as SlidePlot's reset branch.
        type = 1 ' XY View
        ia(1) = 0 ' XY View
        Call rot3dp(ia, angL)
        Call MaxMinArea(Area1)

        Pwidth = PictureBox1.Width
        Pheight = PictureBox1.Height
        setscale(Pwidth, Pheight, 0.9)

        ' Only the captions change for English; the drawing is the same.
        If English = True Then
            Me.Text = "L Guide  Draw ( grid interval 10mm )"
            ToolDisplay.Text = "ReDraw"
            ToolBtnZukei.Text = "L Guide"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolBtnCir.Text = "Circle"
            ToolEnd.Text = "Close"
        End If
    End Sub
    '*------------------------------------------------------------*
    '*                    ToolDisplay_click                       *
    '*------------------------------------------------------------*
    Private Sub ToolDisplay_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolDisplay.Click
        ' A temporary Graphics for the shared grp; reset 0 keeps any zoom made by dragging.
        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(0)
        grp.Dispose()

    End Sub
    '*------------------------------------------------------------*
    '*                      SlidePlot                             *
    '*------------------------------------------------------------*
    Private Sub SlidePlot(ByVal reset As Integer)
        ' Any exception stops the drawing, so later layers are skipped, and its message is shown
        ' in a box.
        Try
            ' Clears to black first, so a redraw never mixes with the last frame.
            grp.Clear(Color.Black)
            ' Reset Scale and Axis
            If reset = 1 Then
                Call MaxMinArea(Area1)
                Dim width As Integer = PictureBox1.Width
                Dim height As Integer = PictureBox1.Height
                Call setscale(width, height, 0.9)
            End If

            ' Passed to carln as the grid pitch; the English caption states a 10 mm grid.
            Dim loadPitch As Double = 10
            ' Plot CarLine
            If icl = True Then
                nxtPen.Color = Color.MediumBlue
                nxtPen.Width = 1
                Call carln(type, loadPitch, nxtPen)

            End If

            ' Plot Center Line
            If ictr = True Then
                nxtPen.Color = Color.GreenYellow
                nxtPen.Width = 2
                Call cenln(nxtPen)
            End If

            'Plot XYZ Axis
            If ixyz = True Then
                nxtPen.Color = Color.Red
                nxtPen.Width = 3
                Call zahyokei(nxtPen)
            End If
            'Plot L Guide
            If izukei = True Then
                Call plotLGuide()
            End If
            ' Runs whatever the toggles are; icir is checked only for circle records, inside
            ' ncplotFile10.
            Call ncplotFile10()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' For each guide 1 to Num it builds two upright faces from the base point: one spanning dX
    ''' along X and one spanning dY0 along Y, each from height Za0 down to Za2, with a cross line at
    ''' Za1. Each face is filled pink and outlined with myPen, then a yellow filled circle is drawn
    ''' at the base point.
    ''' </summary>
    Private Sub plotLGuide()
        Dim Mpoint2(4), Mpoint3(4) As Pnt3D
        Dim Lpoint2(2), Lpoint3(2) As Pnt3D
        Dim nSlide As Integer
        Dim Za0, Za1, Za2 As Double
        Dim dX, dY0 As Double
        Dim xs1(3), ys1(3), zs1(3) As Double
        Dim xs2(3), ys2(3), zs2(3) As Double
        Dim xs3(3), ys3(3), zs3(3) As Double
        Dim xs4(3), ys4(3), zs4(3) As Double
        ' Sets the shared myPen, not nxtPen; ncplotFile10 sets it again for its own lines.
        myPen.Color = Color.Magenta
        myPen.Width = 2
        ' This local brush hides the form's red myBrush field and is disposed at the end of the
        ' method.
        Dim myBrush As New SolidBrush(Color.Yellow)
        Dim cir As Circle

        For i = 1 To 4
            Mpoint2(i) = New Pnt3D
            Mpoint3(i) = New Pnt3D
        Next

        For i = 1 To 2
            Lpoint2(i) = New Pnt3D
            Lpoint3(i) = New Pnt3D
        Next

        For nSlide = 1 To Num
            ' Example: Za0 = 100, L1A = 20 and L2A = 50 give Za1 = 80 and Za2 = 50, so each face
            ' spans 50 to 100 with a line at 80.
            Za0 = ZA(nSlide)
            Za1 = Za0 - L1A(nSlide)
            Za2 = Za0 - L2A(nSlide)
            ' DirCA picks the signs: A gives +X,+Y; B gives −X,+Y; C gives −X,−Y; D gives +X,−Y.
            ' So W1A = 30, W2A = 40 with "C" gives dX = −30 and dY0 = −40. Any other value leaves
            ' dX and dY0 as the previous guide set them, or 0 for the first.
            If DirCA(nSlide) = "A" Then
                dX = W1A(nSlide)
                dY0 = W2A(nSlide)
            ElseIf DirCA(nSlide) = "B" Then
                dX = -W1A(nSlide)
                dY0 = W2A(nSlide)
            ElseIf DirCA(nSlide) = "C" Then
                dX = -W1A(nSlide)
                dY0 = -W2A(nSlide)
            ElseIf DirCA(nSlide) = "D" Then
                dX = W1A(nSlide)
                dY0 = -W2A(nSlide)
            End If
            'Mpoint..
            Mpoint2(1) = New Pnt3D(XA(nSlide), YA(nSlide), Za0)
            ' Corners run base, down, across, up, so the four points walk the rectangle's outline
            ' in order for the fill.
            Mpoint2(2) = New Pnt3D(XA(nSlide), YA(nSlide), Za2)
            Mpoint2(3) = New Pnt3D(XA(nSlide) + dX, YA(nSlide), Za2)
            Mpoint2(4) = New Pnt3D(XA(nSlide) + dX, YA(nSlide), Za0)

            ' The two ends of the cross line at height Za1 on the X face.
            Lpoint2(1) = New Pnt3D(XA(nSlide), YA(nSlide), Za1)
            Lpoint2(2) = New Pnt3D(XA(nSlide) + dX, YA(nSlide), Za1)

            ' Same walk for the Y face, across by dY0 instead of dX.
            Mpoint3(1) = New Pnt3D(XA(nSlide), YA(nSlide), Za0)
            Mpoint3(2) = New Pnt3D(XA(nSlide), YA(nSlide), Za2)
            Mpoint3(3) = New Pnt3D(XA(nSlide), YA(nSlide) + dY0, Za2)
            Mpoint3(4) = New Pnt3D(XA(nSlide), YA(nSlide) + dY0, Za0)

            Lpoint3(1) = New Pnt3D(XA(nSlide), YA(nSlide), Za1)
            Lpoint3(2) = New Pnt3D(XA(nSlide), YA(nSlide) + dY0, Za1)

            ' Fills come before outlines, so the magenta edges stay visible on top.
            FilPolygn(Brushes.Pink, Mpoint2)
            FilPolygn(Brushes.Pink, Mpoint3)

            ' Each array holds one whole point's coordinates from toArray; the xs, ys and zs names
            ' do not match axes here.
            Mpoint2(1).toArray(xs1)
            Mpoint2(2).toArray(ys1)
            Mpoint2(3).toArray(zs1)
            Mpoint2(4).toArray(xs2)
            Lpoint2(1).toArray(ys2)
            Lpoint2(2).toArray(zs2)

            ' The four edges of the X face, then its cross line.
            GoLine(xs1, ys1)
            GoLine(ys1, zs1)
            GoLine(zs1, xs2)
            GoLine(xs2, xs1)

            GoLine(ys2, zs2)

            Mpoint3(1).toArray(xs3)
            Mpoint3(2).toArray(ys3)
            Mpoint3(3).toArray(zs3)
            Mpoint3(4).toArray(xs4)
            Lpoint3(1).toArray(ys4)
            Lpoint3(2).toArray(zs4)

            ' Only three edges of the Y face are drawn; its first edge, base to Za2, has the same
            ' ends as the X face's first edge, which is already drawn.
            GoLine(ys3, zs3)
            GoLine(zs3, xs4)
            GoLine(xs4, xs3)

            GoLine(ys4, zs4)

            ' The circle is drawn last, so it sits on top of both faces at the guide's base height
            ' ZA.
            cir = New Circle(XA(nSlide), YA(nSlide), 8)
            FilCircl(myBrush, cir, ZA(nSlide))
        Next
        myBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Reads File10 as pairs of lines: a numeric code, then space-separated values. Code 1011 draws
    ''' with GoLine, 1012 with GoLineD, 1013 with pltArr, 1014 with dspCir only when icir is on, and
    ''' −9988 with dspArc. Any other code's values are read and ignored, and −9999 or end of file
    ''' stops the loop.
    ''' </summary>
    Private Sub ncplotFile10()
        Dim inline As String
        Dim ncod, j As Integer
        Dim cwork As String
        ' Values go into Apoint5 from index 1; more than 10 on one line throws, and SlidePlot's
        ' Catch shows the error.
        Dim Apoint5(10), Apoint1(3) As Double

        ' Opened before the Try, so if the open fails, no Close is attempted and the error goes to
        ' SlidePlot's Catch.
        Ssr = New System.IO.StreamReader(Curdr + "\File10")
        Try
        myPen.color = Color.Cyan
        myPen.width = 1
        myPenD.color = Color.Yellow
        myPenD.width = 1
        Do
            inline = Ssr.ReadLine
            If inline Is Nothing Then
                Exit Do
            End If

            ' Option Strict Off lets the string convert to Integer here; a line that is not a
            ' number throws InvalidCastException.
            ncod = inline
            If ncod = -9999 Then
                Exit Do
            End If
            ' If the file ends right after a code line, inline is Nothing and the Split throws.
            inline = Ssr.ReadLine
            Dim sp() As String
            ' Splits on single spaces, so doubled or trailing spaces give empty items and CDbl
            ' throws.
            sp = inline.Split(" "c)
            j = 0
            For Each cwork In sp
                j = j + 1
                ' Slots past this record's count keep the values of the last longer record.
                Apoint5(j) = CDbl(cwork)
            Next cwork

            If ncod = 1011 Or ncod = 1012 Then
                ' movf2 fills Apoint1 from Apoint5 first; the line then goes from Apoint5 to
                ' Apoint1, solid for 1011 and through GoLineD for 1012.
                movf2(3, Apoint5, 4, Apoint1, 1)
                If ncod = 1011 Then
                    GoLine(Apoint5, Apoint1)
                Else
                    GoLineD(Apoint5, Apoint1)
                End If
            ElseIf ncod = 1013 Then
                pltArr(Apoint5)
            ElseIf ncod = 1014 And icir = True Then
                dspCir(Apoint5)
            ElseIf ncod = -9988 Then
                dspArc(Apoint5)
            End If
        Loop While Not inline Is Nothing

        Finally
            ' Closes the reader even when a record throws, before the exception reaches SlidePlot.
            Ssr.Close()
        End Try

    End Sub

    '*------------------------------------------------------------*
    '*                      ToolXY_Click                         *
    '*------------------------------------------------------------*
    Private Sub ToolXY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolXY.Click
        ' Each view button sets type and the rotation steps, then redraws with reset 1, which
        ' drops any zoom.
        type = 1 ' XY View
        ia(1) = 0 ' XY View
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(1)
        grp.Dispose()

    End Sub
    '*------------------------------------------------------------*
    '*                      ToolXZ_Click                         *
    '*------------------------------------------------------------*
    Private Sub ToolXZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolXZ.Click
        type = 2 ' XZ View
        ' One rotation step (axis 3 by −90), ended by the 0 in slot 2.
        ia(1) = 3 ' Z
        angL(1) = -90 ' view dir to -Y
        ia(2) = 0 ' XY View
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(1)
        grp.Dispose()

    End Sub
    '*------------------------------------------------------------*
    '*                      ToolYZ_Click                         *
    '*------------------------------------------------------------*
    Private Sub ToolYZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolYZ.Click
        ' Two steps, Y by −90 then Z by −90, ended in slot 3.
        type = 3 ' YZ View
        ia(1) = 1 ' Y
        angL(1) = -90 ' view dir to -X
        ia(2) = 3 ' Z
        angL(2) = -90 ' view dir to -Y
        ia(3) = 0 '
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(1)
        grp.Dispose()

    End Sub
    '*------------------------------------------------------------*
    '*                      ToolView1_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1.Click
        ' The oblique views keep type 1 and differ only in the angles: View1 (30, −60), View1a
        ' (30, −30), View2 (−30, −60), View3 (−150, −60), View3a (−150, −30), View4 (150, −60).
        type = 1
        ia(1) = 1 ' Y
        angL(1) = 30.0 ' view dir to -X
        ia(2) = 3 ' Z
        angL(2) = -60.0 ' view dir to -Y
        ia(3) = 0 '
        Call rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(1)
        grp.Dispose()
    End Sub
    '*------------------------------------------------------------*
    '*                      ToolView1a_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolView1a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1a.Click
        type = 1
        ia(1) = 1 ' Y
        angL(1) = 30.0 ' view dir to -X
        ia(2) = 3 ' Z
        angL(2) = -30.0 ' view dir to -Y
        ia(3) = 0 '
        Call rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(1)
        grp.Dispose()
    End Sub
    '*------------------------------------------------------------*
    '*                      ToolView2_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView2.Click
        type = 1
        ia(1) = 1
        angL(1) = -30.0
        ia(2) = 3
        angL(2) = -60.0
        ia(3) = 0
        Call rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(1)
        grp.Dispose()
    End Sub
    '*------------------------------------------------------------*
    '*                      ToolView3_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3.Click
        type = 1
        ia(1) = 1 ' Y
        angL(1) = -150.0 ' view dir from -X
        ia(2) = 3 ' Z
        angL(2) = -60.0 ' view dir to -Y
        ia(3) = 0 '
        Call rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(1)
        grp.Dispose()
    End Sub
    '*------------------------------------------------------------*
    '*                      ToolView3a_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolView3a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3a.Click
        type = 1
        ia(1) = 1 ' Y
        angL(1) = -150.0 ' view dir from -X
        ia(2) = 3 ' Z
        angL(2) = -30.0 ' view dir to -Y
        ia(3) = 0 '
        Call rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(1)
        grp.Dispose()
    End Sub
    '*------------------------------------------------------------*
    '*                      ToolView4_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolView4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView4.Click
        type = 1
        ia(1) = 1
        angL(1) = 150.0
        ia(2) = 3
        angL(2) = -60.0
        ia(3) = 0
        Call rot3dp(ia, angL)

        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(1)
        grp.Dispose()
    End Sub
    '*------------------------------------------------------------*
    '*                      ToolBtnZukei_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolBtnZukei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnZukei.Click
        ' Each toggle copies its button's Checked state into its flag, then redraws with reset 0,
        ' so the zoom is kept.
        If ToolBtnZukei.Checked = True Then
            izukei = True
        Else
            izukei = False
        End If
        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(0)
        grp.Dispose()
    End Sub
    '*------------------------------------------------------------*
    '*                      ToolBtnCarline_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolBtnCarline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCarline.Click
        If ToolBtnCarline.Checked = True Then
            icl = True
        Else
            icl = False
        End If
        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(0)
        grp.Dispose()
    End Sub
    '*------------------------------------------------------------*
    '*                      ToolBtnCentLine_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolBtnCentLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCentLine.Click
        If ToolBtnCentLine.Checked = True Then
            ictr = True
        Else
            ictr = False
        End If
        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(0)
        grp.Dispose()
    End Sub
    '*------------------------------------------------------------*
    '*                      ToolBtnAxis_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolBtnAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnAxis.Click
        If ToolBtnAxis.Checked = True Then
            ixyz = True
        Else
            ixyz = False
        End If
        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(0)
        grp.Dispose()
    End Sub

    '*------------------------------------------------------------*
    '*                      PictureBox1_Paint                     *
    '*------------------------------------------------------------*
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Uses the Graphics that Paint supplies, which the handler does not dispose, unlike the
        ' click handlers.
        grp = e.Graphics
        Call SlidePlot(0)

    End Sub
    '*------------------------------------------------------------*
    '*                      ToolEnd_Click                         *
    '*------------------------------------------------------------*
    Private Sub ToolEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolEnd.Click
        Me.Close()

    End Sub
    '*------------------------------------------------------------*
    '*                      ToolBtnCir_Click                       *
    '*------------------------------------------------------------*
    Private Sub ToolBtnCir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCir.Click
        If ToolBtnCir.Checked = True Then
            icir = True ' 円の描画ＯＮ
        Else
            icir = False ' 円の描画ＯＦＦ
        End If
        grp = PictureBox1.CreateGraphics()
        Call SlidePlot(0)
        grp.Dispose()

    End Sub
    '*------------------------------------------------------------*
    '*                      PictureBox1_MouseDown                 *
    '*------------------------------------------------------------*
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.MouseEventArgs) _
               Handles PictureBox1.MouseDown
        ' startPoint is recorded for any button, but only a left drag moves endPoint away from
        ' (0,0), so other buttons end in MouseUp without a zoom.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isDrag = True '選択開始
        End If
        Dim con As Control = DirectCast(sender, Control)

        'マウスのクリック位置を記録
        startPoint = con.PointToScreen(New Point(e.X, e.Y))
        ' Cleared so that a click without movement fails the (0,0) check in MouseUp.
        endPoint = New Point(0, 0)
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.MouseEventArgs) _
               Handles PictureBox1.MouseMove
        ' Draws the old frame again to erase it, then draws the new one; dragging left or up gives
        ' a negative width or height.
        If isDrag Then
            '前回の四角を消す
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, _
                FrameStyle.Dashed)

            'マウス位置を記録
            endPoint = DirectCast(sender, Control).PointToScreen( _
                New Point(e.X, e.Y))

            '長方形を描く
            Dim sldx As Integer = endPoint.X - startPoint.X
            Dim sldy As Integer = endPoint.Y - startPoint.Y
            theRectangle = New Rectangle(startPoint.X, startPoint.Y, _
                sldx, sldy)

            '長方形を反転描画する
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, _
                FrameStyle.Dashed)
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.MouseEventArgs) _
               Handles PictureBox1.MouseUp
        Try
            ' The last erase, then a repaint of any control the frame crossed, to clear what the
            ' frame left behind.
            isDrag = False
            '長方形を消す
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, _
                FrameStyle.Dashed)

            Dim i As Integer
            '長方形の範囲にコントロールがあるか調べ、描き直す
            For i = 0 To Me.Controls.Count - 1
                Dim r As Rectangle = Me.Controls(i).RectangleToScreen( _
                    Me.Controls(i).ClientRectangle)
                If r.IntersectsWith(theRectangle) Then _
                    Me.Controls(i).Invalidate()
            Next


            Dim DLGx As Double
            Dim DLGy As Double
            Dim DL As Double

            ' Emptied so the next drag's first erase does not bring back this frame.
            theRectangle = New Rectangle(0, 0, 0, 0)
            If startPoint.X = 0 And startPoint.Y = 0 Then Exit Sub
            If endPoint.X = 0 And endPoint.Y = 0 Then Exit Sub

            ' Drags under 10 pixels in either direction are treated as clicks and do nothing; the
            ' check is repeated in client coordinates.
            If Math.Abs(startPoint.X - endPoint.X) < 10 Or _
               Math.Abs(startPoint.Y - endPoint.Y) < 10 Then Exit Sub

            Pos1 = PictureBox1.PointToClient(startPoint)
            Pos2 = PictureBox1.PointToClient(endPoint)

            If Math.Abs(Pos1.X - Pos2.X) < 10 Or Math.Abs(Pos1.Y - Pos2.Y) < 10 Then Exit Sub

            Pwidth = PictureBox1.Width
            Pheight = PictureBox1.Height
            ' Integer assignment rounds the half sizes; a width of 501 gives 250.5, which becomes
            ' 250 under banker's rounding.
            Dim xpp As Integer = Pwidth / 2
            Dim ypp As Integer = Pheight / 2

            ' DL is the larger share of the box, so the whole box still fits after the zoom.
            ' Example: an 800×600 box with a 200×100 drag gives 0.25 and 0.167, so DL = 0.25 and
            ' Scal is multiplied by 4.
            DLGx = Math.Abs(Pos2.X - Pos1.X) / Pwidth
            DLGy = Math.Abs(Pos2.Y - Pos1.Y) / Pheight
            If DLGx > DLGy Then
                DL = DLGx
            Else
                DL = DLGy
            End If
            Dim xCent As Double
            Dim yCent As Double
            ' Turns the box center from pixels into drawing units using pixel = xp + x·Scal and
            ' pixel = yp − y·Scal, the same relation set below.
            xCent = (CInt((Pos1.X + Pos2.X) / 2) - xp) / Scal
            Dim y As Integer
            y = (Pos1.Y + Pos2.Y) / 2
            yCent = (yp - y) / Scal

            ' Example: xp = 400, Scal = 2 and a box center at pixel 500 give xCent = 50; Scal
            ' becomes 8 and xp becomes 400 − 400 = 0, so 50 maps to pixel 400, the center of an
            ' 800-pixel-wide box.
            Scal = Scal / DL
            xp = xpp - xCent * Scal
            yp = ypp + yCent * Scal

            grp = PictureBox1.CreateGraphics()
            Call SlidePlot(0)
            grp.Dispose()

            ' Reset to the "not set" state so a later stray MouseUp does not zoom again.
            startPoint = New Point(0, 0)
            endPoint = New Point(0, 0)


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub 'PictureBox1_MouseUp

End Class
