' Draws slides as flat rectangles in 3D, together with grid, center line, axes and records from
' the text file File10, into PictureBox1 through drawing helpers that share the variable grp as
' their Graphics and the scale Scal and origin xp, yp. View buttons put rotation pairs into ia and
' angL, pass them to rot3dp, and redraw with the scale recomputed. Toggle buttons switch single
' layers on or off and redraw at the current scale. A left-button drag selects a rectangle, and on
' release Scal, xp and yp are changed so that this region fills the picture. Every caller must
' assign grp before SlidePlot; handlers that get it from CreateGraphics dispose it afterwards,
' while Paint uses e.Graphics.
Imports System.IO
Imports Slide_UserMath
Public Class FormGraphSokumen
    ''' <summary>
    ''' Each of these five flags gates one layer in SlidePlot (icir only filters circle records from
    ''' File10); they start True and copy the Checked state of their toolbar button.
    ''' </summary>
    Dim icl As Boolean  'carline
    Dim ictr As Boolean  'center
    Dim ixyz As Boolean  'axis
    Dim icir As Boolean  'circle
    Dim izukei As Boolean 'drawing
    ''' <summary>
    ''' ia and angL are filled as pairs from index 1 by the view handlers and passed together to
    ''' rot3dp; the slot after the last pair gets ia = 0.
    ''' </summary>
    Dim ia(6) As Integer
    Private angL(6) As Double
    ''' <summary>
    ''' 1 for the XY and oblique views, 2 for XZ, 3 for YZ; used only as the first argument of
    ''' carln.
    ''' </summary>
    Private type As Integer
    ''' <summary>
    ''' One pen shared by grid, center line and axes; SlidePlot sets its color and width again
    ''' before each layer.
    ''' </summary>
    Private nxtPen As New Pen(Color.Silver, 1)
    Private myBrush As New SolidBrush(Color.Red)
    ''' <summary>
    ''' Picture size, read at load and read again in MouseUp before the zoom is computed.
    ''' </summary>
    Private Pwidth As Integer
    Private Pheight As Integer

    Private isDrag As Boolean = False   '領域選択がされているか
    ''' <summary>
    ''' Held in screen coordinates. DrawReversibleFrame inverts pixels, so drawing the same
    ''' rectangle a second time removes it. Width and height are negative when dragging up or left.
    ''' </summary>
    Private theRectangle As Rectangle = New Rectangle(New Point(0, 0), New Size(0, 0)) '通過した長方形
    Private startPoint As Point
    Private endPoint As Point
    ''' <summary>
    ''' The drag corners turned back into PictureBox1 client coordinates for the zoom arithmetic.
    ''' </summary>
    Private Pos1 As Point
    Private Pos2 As Point
    '-------------------------------------------------------------------------
    Private Sub FormGraphSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All layers start visible, matching the checked buttons.
        icl = True : ictr = True : ixyz = True : icir = True : izukei = True
        ToolBtnCarline.Checked = True
        ToolBtnCentLine.Checked = True
        ToolBtnAxis.Checked = True
        ToolBtnCir.Checked = True
        ToolBtnZukei.Checked = True
        ' Same starting view as ToolXY_Click. Area1 is processed before setscale sizes the drawing
        ' to 0.9 of the picture.
        type = 1
        ia(1) = 0
        rot3dp(ia, angL)
        MaxMinArea(Area1)
        Pwidth = PictureBox1.Width
        Pheight = PictureBox1.Height
        setscale(Pwidth, Pheight, 0.9)
        If English = True Then
            Me.Text = "Slide,  Plunging Draw ( grid interval 10mm )"
            ToolDisplay.Text = "ReDraw"
            ToolBtnZukei.Text = "Slide"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolBtnCir.Text = "Circle"
            ToolEnd.Text = "Close"
        End If
    End Sub
    '-------------------------------------------------------------------
    Private Sub ToolDisplay_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolDisplay.Click
        ' Redraws with reset 0, so any zoom from a mouse drag is kept.
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()
    End Sub
    ''' <summary>
    ''' reset = 1 rebuilds area and scale from the current picture size and drops any drag zoom; 0
    ''' keeps Scal, xp and yp. Layers are drawn in a fixed order, so later ones cover earlier ones:
    ''' grid, center line, axes, slides, File10. Any exception, such as a missing or malformed
    ''' File10, is shown in a message box and leaves the layers already drawn on screen.
    ''' </summary>
    Private Sub SlidePlot(ByVal reset As Integer)
        Try
            grp.Clear(Color.Black)
            Dim g1 As Double
            If reset = 1 Then
                MaxMinArea(Area1)
                Dim picW As Integer = PictureBox1.Width
                Dim picH As Integer = PictureBox1.Height
                setscale(picW, picH, 0.9)
            End If
            ' Grid spacing handed to carln; the English title calls it 10 mm.
            g1 = 10
            If icl = True Then 'carline
                nxtPen.Color = Color.MediumBlue
                nxtPen.Width = 1
                carln(type, g1, nxtPen)
            End If
            If ictr = True Then 'center-line
                nxtPen.Color = Color.GreenYellow
                nxtPen.Width = 2
                cenln(nxtPen)
            End If
            If ixyz = True Then 'axis
                nxtPen.Color = Color.Red
                nxtPen.Width = 3
                zahyokei(nxtPen)
            End If
            If izukei = True Then
                plotSokumen()
            End If
            ' Runs whatever the toggles are set to; inside it only circle records depend on icir.
            ncplotFile10()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '-------------------------------------------------------------------

    Private Sub plotSokumen()

        ' Both arrays are used from index 1 only.
        Dim Pm(4) As Pnt3D  '３次元座標の保持配列
        Dim Ptr(2) As Pnt3D '３次元座標の保持配列
        Dim i As Integer
        Dim Zt, Zt1, Zt2, Rsoku As Double
        Dim Pxyz1(3), Pxyz2(3), Pxyz3(3), Pxyz4(3), PtrL(3), PtrR(3) As Double
        myPen.Color = Color.Magenta
        myPen.Width = 2
        Dim cr As Circle
        Dim sb1 As SolidBrush = New SolidBrush(Color.Yellow)    '壁面
        For i = 1 To 4
            Pm(i) = New Pnt3D
        Next
        Ptr(1) = New Pnt3D : Ptr(2) = New Pnt3D
        ' Worked example for DirCA "L" with XA=0, YA=0, ZA=100, L1A=20, L2A=50, WA=40: Rsoku=20,
        ' corners (0,20,100), (0,20,50), (0,-20,50), (0,-20,100), cross line at Z=80 from Y=20 to
        ' Y=-20.
        For i = 1 To Num
            Zt = ZA(i) : Zt1 = Zt - L1A(i) : Zt2 = Zt - L2A(i)
            Rsoku = WA(i) / 2
            ' L/R puts the rectangle in the plane X = XA, spread along Y; T/B puts it in Y = YA,
            ' spread along X. Any other DirCA value keeps the points of the previous slide, or the
            ' initial empty Pnt3D objects for the first one.
            If DirCA(i) = "L" Or DirCA(i) = "R" Then
                Pm(1) = New Pnt3D(XA(i), YA(i) + Rsoku, Zt)
                Pm(2) = New Pnt3D(XA(i), YA(i) + Rsoku, Zt2)
                Pm(3) = New Pnt3D(XA(i), YA(i) - Rsoku, Zt2)
                Pm(4) = New Pnt3D(XA(i), YA(i) - Rsoku, Zt)
                Ptr(1) = New Pnt3D(XA(i), YA(i) + Rsoku, Zt1)
                Ptr(2) = New Pnt3D(XA(i), YA(i) - Rsoku, Zt1)
            ElseIf DirCA(i) = "T" Or DirCA(i) = "B" Then
                Pm(1) = New Pnt3D(XA(i) + Rsoku, YA(i), Zt)
                Pm(2) = New Pnt3D(XA(i) + Rsoku, YA(i), Zt2)
                Pm(3) = New Pnt3D(XA(i) - Rsoku, YA(i), Zt2)
                Pm(4) = New Pnt3D(XA(i) - Rsoku, YA(i), Zt)
                Ptr(1) = New Pnt3D(XA(i) + Rsoku, YA(i), Zt1)
                Ptr(2) = New Pnt3D(XA(i) - Rsoku, YA(i), Zt1)
            End If
            ' Pink fill first, then the magenta outline with myPen, so the edges stay visible over
            ' the fill.
            FilPolygn(Brushes.Pink, Pm)
            Pm(1).toArray(Pxyz1)
            Pm(2).toArray(Pxyz2)
            Pm(3).toArray(Pxyz3)
            Pm(4).toArray(Pxyz4)
            Ptr(1).toArray(PtrL)
            Ptr(2).toArray(PtrR)
            GoLine(Pxyz1, Pxyz2)
            GoLine(Pxyz2, Pxyz3)
            GoLine(Pxyz3, Pxyz4)
            GoLine(Pxyz4, Pxyz1)
            GoLine(PtrL, PtrR)
            ' Marks the slide position in yellow at its top height ZA(i).
            cr = New Circle(XA(i), YA(i), 8)
            FilCircl(sb1, cr, ZA(i))
        Next
        sb1.Dispose()
    End Sub
    '-------------------------------------------------------------------
    Private Sub ncplotFile10()
        Dim txt As String
        Dim cd As Integer
        Dim cc As Integer
        Dim vl As String
        Dim a(10) As Double
        Dim f(3) As Double
        ' Opened before the Try, so a failed open leaves nothing to close; the Finally closes the
        ' reader even when parsing fails.
        Ssr = New StreamReader(Curdr + "\File10")
        Try
        myPen.color = Color.Cyan
        myPen.width = 1
        myPenD.color = Color.Yellow
        myPenD.width = 1
        ' Records are line pairs: an integer code, then values separated by single spaces that
        ' fill a from index 1. Reading stops at end of file or at code -9999.
        Do
            txt = Ssr.ReadLine
            If txt Is Nothing Then Exit Do
            ' A code that is not an integer throws here, and the error reaches the message box in
            ' SlidePlot.
            cd = CInt(txt)
            If cd = -9999 Then Exit Do
            txt = Ssr.ReadLine
            ' Double spaces give empty tokens that CDbl rejects, and more than 10 values overrun
            ' a(10). Values are not cleared between records, so a short record keeps later entries
            ' from earlier ones.
            Dim words As String() = txt.Split(New Char() {" "c})
            cc = 0
            For Each vl In words
                cc = cc + 1
                a(cc) = CDbl(vl)
            Next vl
            ' 1011 and 1012 both fill f with movf2 and draw from a to f; 1011 uses GoLine and 1012
            ' uses GoLineD. Codes that have no branch are read and skipped.
            If cd = 1011 Or cd = 1012 Then
                movf2(3, a, 4, f, 1)
                If cd = 1011 Then  '直線の描画
                    GoLine(a, f)
                Else
                    GoLineD(a, f)
                End If
            ElseIf cd = 1013 Then  '矢印の描画
                pltArr(a)
            ElseIf cd = 1014 And icir = True Then  '円の描画
                dspCir(a)
            ElseIf cd = -9988 Then '円弧の描画
                dspArc(a)
            End If
        Loop Until txt Is Nothing
        Finally
            Ssr.Close()
        End Try
    End Sub
    '-----------------------------------------------------------------------
    Private Sub ToolXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXY.Click
        ' Each view handler sets type, writes its rotation pairs, ends them with ia = 0, calls
        ' rot3dp, then redraws with reset 1 so the scale fits the new projection.
        type = 1
        ia(1) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolXZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXZ.Click
        type = 2
        ia(1) = 3 : angL(1) = -90.0
        ia(2) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolYZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolYZ.Click
        type = 3
        ia(1) = 1 : angL(1) = -90.0
        ia(2) = 3 : angL(2) = -90.0
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' The oblique views differ only in the two angles: the first angle is 30, -30, -150 or 150 (1,
    ''' 2, 3, 4) and the second is -60, or -30 for the "a" variants.
    ''' </summary>
    Private Sub ToolView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1.Click
        type = 1
        ia(1) = 1 : angL(1) = 30.0
        ia(2) = 3 : angL(2) = -60.0
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView1a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1a.Click
        type = 1
        ia(1) = 1 : angL(1) = 30.0
        ia(2) = 3 : angL(2) = -30.0
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView2.Click
        type = 1
        ia(1) = 1 : angL(1) = -30.0
        ia(2) = 3 : angL(2) = -60.0
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3.Click
        type = 1
        ia(1) = 1 : angL(1) = -150.0
        ia(2) = 3 : angL(2) = -60.0
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView3a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3a.Click
        type = 1
        ia(1) = 1 : angL(1) = -150.0
        ia(2) = 3 : angL(2) = -30.0
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView4.Click
        type = 1
        ia(1) = 1 : angL(1) = 150.0
        ia(2) = 3 : angL(2) = -60.0
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics
        SlidePlot(1)
        grp.Dispose()
    End Sub
    '-----------------------------------------------------------------------
    Private Sub ToolBtnZukei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnZukei.Click
        ' Each toggle copies its button's Checked state into the flag and redraws at the current
        ' zoom.
        If ToolBtnZukei.Checked Then
            izukei = True
        Else
            izukei = False
        End If
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()
    End Sub
    Private Sub ToolBtnCarline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCarline.Click
        If ToolBtnCarline.Checked Then
            icl = True
        Else
            icl = False
        End If
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()
    End Sub

    Private Sub ToolBtnCentLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCentLine.Click
        If ToolBtnCentLine.Checked Then
            ictr = True
        Else
            ictr = False
        End If
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()
    End Sub

    Private Sub ToolBtnAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnAxis.Click
        If ToolBtnAxis.Checked Then
            ixyz = True
        Else
            ixyz = False
        End If
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' The framework owns e.Graphics, so it is not disposed here. This handler also runs for
        ' the Invalidate calls in MouseUp.
        grp = e.Graphics
        SlidePlot(0)
    End Sub

    Private Sub ToolEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolEnd.Click
        Me.Close()
    End Sub

    Private Sub ToolBtnCir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCir.Click
        If ToolBtnCir.Checked Then
            icir = True
        Else
            icir = False
        End If
        grp = PictureBox1.CreateGraphics
        SlidePlot(0)
        grp.Dispose()
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' startPoint is recorded for any button, but only the left button starts a drag. endPoint
        ' reset to (0,0) lets MouseUp tell a click from a drag.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isDrag = True
        End If
        Dim myControl As Control = CType(sender, Control)
        startPoint = myControl.PointToScreen(New Point(e.X, e.Y))
        endPoint = New Point(0, 0)
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If isDrag = True Then
            ' Erases the previous frame by drawing it again, then draws the new one.
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, FrameStyle.Dashed)
            Dim myControl As Control = CType(sender, Control)
            endPoint = myControl.PointToScreen(New Point(e.X, e.Y))

            Dim theWidth As Integer = endPoint.X - startPoint.X
            Dim theHeight As Integer = endPoint.Y - startPoint.Y

            theRectangle = New Rectangle(startPoint.X, startPoint.Y, theWidth, theHeight)
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, FrameStyle.Dashed)
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Try
            isDrag = False

            ' Erases the last frame. Controls under it are invalidated so any marks left behind
            ' are repainted.
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, FrameStyle.Dashed)

            '領域が選択されている場合はその範囲を表示
            For i As Integer = 0 To Me.Controls.Count - 1
                Dim controlRect As Rectangle = Me.Controls(i).RectangleToScreen(Me.Controls(i).ClientRectangle)
                If controlRect.IntersectsWith(theRectangle) Then
                    Me.Controls(i).Invalidate()
                End If
            Next

            ' Emptied so the first erase of the next drag does not invert an old frame.
            theRectangle = New Rectangle(0, 0, 0, 0)

            ' Leaves when nothing was dragged, for example after a click or a right-button press,
            ' since endPoint then stays (0,0). Selections under 10 pixels in either direction are
            ' ignored too.
            If startPoint.X = 0 And startPoint.Y = 0 Then Exit Sub
            If endPoint.X = 0 And endPoint.Y = 0 Then Exit Sub
            If Math.Abs(startPoint.X - endPoint.X) < 10 Or Math.Abs(startPoint.Y - endPoint.Y) < 10 Then Exit Sub

            Pos1 = PictureBox1.PointToClient(startPoint)
            Pos2 = PictureBox1.PointToClient(endPoint)

            If Math.Abs(Pos1.X - Pos2.X) < 10 Or Math.Abs(Pos1.Y - Pos2.Y) < 10 Then Exit Sub   '四角が小さければ終了

            Dim Pw As Double
            Dim Ph As Double
            Dim Pscal As Double
            Dim cnt As Integer
            Dim dx As Double
            Dim dy As Integer
            Dim dh As Double

            Pwidth = PictureBox1.Width
            Pheight = PictureBox1.Height
            ' Picture center, the point where the middle of the selection will be drawn.
            cnt = Pwidth / 2
            Dim pp As Integer = Pheight / 2

            ' The larger ratio sets the zoom so that the whole selection fits. Example: picture
            ' 800x600 and selection 200x100 give Pw 0.25, Ph about 0.167, Pscal 0.25, so Scal
            ' grows 4 times.
            Pw = Math.Abs(Pos2.X - Pos1.X) / Pwidth
            Ph = Math.Abs(Pos2.Y - Pos1.Y) / Pheight
            If Pw > Ph Then Pscal = Pw Else Pscal = Ph

            ' Model coordinates of the selection center relative to the origin; Y is flipped
            ' because screen Y grows downward.
            dx = (CInt((Pos1.X + Pos2.X) / 2) - xp) / Scal    '座標計算
            dy = (Pos1.Y + Pos2.Y) / 2
            dh = (yp - dy) / Scal

            Scal = Scal / Pscal '拡大率設定
            ' Moves the origin so that this model point lands on the center. Example: xp=400,
            ' Scal=2, center x=500 give dx=50; Scal becomes 8 and xp = 400 - 400 = 0, so 0 + 50*8
            ' = 400, the center.
            xp = cnt - dx * Scal     '座標設定
            yp = pp + dh * Scal

            ' Redraws with reset 0 so the new scale and origin are kept.
            grp = PictureBox1.CreateGraphics
            SlidePlot(0)
            grp.Dispose()

            'Rectangleの初期化
            startPoint = New Point(0, 0)
            ' Cleared so that a later MouseUp without a drag exits at the checks above.
            endPoint = New Point(0, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
