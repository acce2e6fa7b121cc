' Shows heel-shaped solids and the records of a "File10" data file in a picture box, from a chosen
' 3D view, with drag-to-zoom. Each toolbar handler sets shared state (view rotation, layer flags
' or zoom), points the shared `grp` at a Graphics object and calls SlidePlot to repaint. SlidePlot
' clears the canvas and draws the enabled layers in a fixed order: grid, centre line, axes, heel
' solids, then the File10 records, so later layers overlap earlier ones. Scale and origin (`Scal`,
' `xp`, `yp`) are shared with the drawing routines; the view buttons recompute them, and a mouse
' drag rescales them around the selected box.
Option Explicit On

Imports System.Windows.Forms
Imports Slide_UserMath
Imports System.IO

Public Class FormGraphHeel

    ''' <summary>
    ''' Layer switches mirrored from the toolbar check buttons: grid, centre line, axes, File10
    ''' circles and heel solids. SlidePlot reads them on every redraw.
    ''' </summary>
    Dim icl, ictr, ixyz, icir, izukei As Boolean
    ''' <summary>
    ''' View rotation passed to rot3dp. Each view handler fills `ia`/`angL` from index 1 and ends
    ''' the list with a 0 entry in `ia`. `type` is passed to carln when drawing the grid.
    ''' </summary>
    Dim ia(6) As Integer, angL(6) As Double, type As Integer

    Dim nxtPen As Pen = New Pen(Color.Silver, 1), myBrush As SolidBrush = New SolidBrush(Color.Red)

    Dim Pwidth, Pheight As Integer
    Dim isDrag As Boolean = False       'ドラッグ中フラグ
    ''' <summary>
    ''' Last frame drawn by DrawReversibleFrame, in screen coordinates. It must be kept so the same
    ''' frame can be drawn again to erase it.
    ''' </summary>
    Dim theRectangle As Rectangle = New Rectangle(New Point(0, 0), New Size(0, 0))
    Dim startPoint As Point             '開始位置
    Dim endPoint As Point               '終了位置
    ''' <summary>
    ''' Drag corners converted to picture-box client coordinates in MouseUp.
    ''' </summary>
    Dim Pos1 As Point, Pos2 As Point    '四角座標

    '初期設定
    Private Sub FormGraphSlide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All layers start enabled, so the check buttons are set to match. The Click handlers
        ' later copy the Checked state back into these flags.
        icl = True : ictr = True : ixyz = True : icir = True : izukei = True
        ToolBtnCarline.Checked = True : ToolBtnCentLine.Checked = True : ToolBtnAxis.Checked = True : ToolBtnCir.Checked = True
        ToolBtnZukei.Checked = True
        '
        type = 1 : ia(1) = 0 : rot3dp(ia, angL)          'X-Y
        ' Extents and scale must be set before the first Paint, because Paint calls SlidePlot(0),
        ' which reuses the current scale.
        MaxMinArea(Area1)
        Pwidth = PictureBox1.Width : Pheight = PictureBox1.Height
        setscale(Pwidth, Pheight, 0.9)
        If English = True Then
            Me.Text = "Heel Guide  Draw ( grid interval 10mm )"
            ToolDisplay.Text = "ReDraw"
            ToolBtnZukei.Text = "Heel"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolBtnCir.Text = "Circle"
            ToolEnd.Text = "Close"
        End If
    End Sub

    '再描画
    Private Sub ToolDisplay_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolDisplay.Click
        ' SlidePlot draws through the shared `grp`, so a Graphics object must be assigned first.
        ' This one is created here, so it is disposed here too.
        grp = PictureBox1.CreateGraphics()
        ' A reset value of 0 keeps the current zoom and origin.
        SlidePlot(0)
        grp.Dispose()
    End Sub

    '描画
    Private Sub SlidePlot(ByVal reset As Integer)
        Try
            grp.Clear(Color.Black)

            If reset = 1 Then
                Call MaxMinArea(Area1)
                Dim wh As Integer = PictureBox1.Width, ht As Integer = PictureBox1.Height
                Call setscale(wh, ht, 0.9)
            End If

            ' Grid spacing, passed to carln. It matches the 10 mm interval named in the English
            ' caption.
            Dim Pitch As Double = 10.0       'カートリッジ ピッチ
            If icl = True Then
                nxtPen.Color = Color.MediumBlue
                nxtPen.Width = 1
                Call carln(type, Pitch, nxtPen)
            End If
            If ictr = True Then
                nxtPen.Color = Color.GreenYellow
                nxtPen.Width = 2
                Call cenln(nxtPen)
            End If
            If ixyz = True Then
                nxtPen.Color = Color.Red
                nxtPen.Width = 3
                Call zahyokei(nxtPen)
            End If

            If izukei = True Then
                Call plotHeel()
            End If

            ' File10 records are drawn on every redraw, whatever the layer flags. Only the circle
            ' records (code 1014) also check `icir`.
            Call ncplotFile10()                                      'File10

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For each of the `Num` records, builds one front face and two side faces as 3D quads and
    ''' fills them pink, then outlines them in magenta, with a yellow disc at the record's base
    ''' point. Arrays are 1-based, so index 0 is unused. Heights: hz is the top, hl2 = hz − L2A is
    ''' the bottom edge, and hl1 = hz − L1A is an extra horizontal line across each face. Example:
    ''' ZA=100, L1A=20, L2A=50 and W1A=30 give hz=100, hl1=80, hl2=50 and HWid=15.
    ''' </summary>
    Private Sub plotHeel()
        Dim lst(4) As Pnt3D, rst(4) As Pnt3D, cst(4) As Pnt3D
        Dim lbt(2) As Pnt3D, rbt(2) As Pnt3D, cbt(2) As Pnt3D
        Dim i As Integer
        Dim HWid, hz, hl1, hl2, ha As Double
        Dim lxp(3), lyp(3), rxp(3), ryp(3), cxp(3), cyp(3) As Double
        Dim lbxp(3), lbyp(3), rbxp(3), rbyp(3), cbxp(3), cbyp(3) As Double
        Dim c1p(3), c2p(3), c3p(3), c4p(3), cb1p(3), cb2p(3) As Double
        '
        myPen.Color = Color.Magenta
        myPen.Width = 2
        Dim cir As Circle
        Dim kBlush As SolidBrush = New SolidBrush(Color.Yellow)

        For i = 1 To 4
            lst(i) = New Pnt3D() : rst(i) = New Pnt3D()
            cst(i) = New Pnt3D()
        Next

        For i = 1 To 2
            lbt(i) = New Pnt3D() : rbt(i) = New Pnt3D()
            cbt(i) = New Pnt3D()
        Next

        ' Only the direction codes "L", "R", "T" and "B" build new geometry.
        For i = 1 To Num
            hz = ZA(i) : hl1 = hz - L1A(i) : hl2 = hz - L2A(i)
            HWid = W1A(i) / 2
            ' For "L"/"R" the front face lies in the plane x = XA(i), spanning y ± HWid. The two
            ' side faces run along x by `ha`: positive for "L" and negative for "R".
            If DirCA(i) = "L" Or DirCA(i) = "R" Then         'Left Right
                lst(1) = New Pnt3D(XA(i), YA(i) + HWid, hz)
                lst(2) = New Pnt3D(XA(i), YA(i) + HWid, hl2)
                lst(3) = New Pnt3D(XA(i), YA(i) - HWid, hl2)
                lst(4) = New Pnt3D(XA(i), YA(i) - HWid, hz)
                lbt(1) = New Pnt3D(XA(i), YA(i) + HWid, hl1)
                lbt(2) = New Pnt3D(XA(i), YA(i) - HWid, hl1)
                If DirCA(i) = "L" Then
                    ha = W2A(i)
                Else
                    ha = -W2A(i)
                End If
                rst(1) = New Pnt3D(XA(i), YA(i) + HWid, hz)
                rst(2) = New Pnt3D(XA(i), YA(i) + HWid, hl2)
                rst(3) = New Pnt3D(XA(i) + ha, YA(i) + HWid, hl2)
                rst(4) = New Pnt3D(XA(i) + ha, YA(i) + HWid, hz)
                cst(1) = New Pnt3D(XA(i), YA(i) - HWid, hz)
                cst(2) = New Pnt3D(XA(i), YA(i) - HWid, hl2)
                cst(3) = New Pnt3D(XA(i) + ha, YA(i) - HWid, hl2)
                cst(4) = New Pnt3D(XA(i) + ha, YA(i) - HWid, hz)

                rbt(1) = New Pnt3D(XA(i), YA(i) + HWid, hl1)
                rbt(2) = New Pnt3D(XA(i) + ha, YA(i) + HWid, hl1)
                cbt(1) = New Pnt3D(XA(i), YA(i) - HWid, hl1)
                cbt(2) = New Pnt3D(XA(i) + ha, YA(i) - HWid, hl1)

            ElseIf DirCA(i) = "T" Or DirCA(i) = "B" Then         'Top Bottom
                lst(1) = New Pnt3D(XA(i) + HWid, YA(i), hz)
                lst(2) = New Pnt3D(XA(i) + HWid, YA(i), hl2)
                lst(3) = New Pnt3D(XA(i) - HWid, YA(i), hl2)
                lst(4) = New Pnt3D(XA(i) - HWid, YA(i), hz)
                lbt(1) = New Pnt3D(XA(i) + HWid, YA(i), hl1)
                lbt(2) = New Pnt3D(XA(i) - HWid, YA(i), hl1)
                If DirCA(i) = "B" Then
                    ha = W2A(i)
                Else
                    ha = -W2A(i)
                End If
                rst(1) = New Pnt3D(XA(i) + HWid, YA(i), hz)
                rst(2) = New Pnt3D(XA(i) + HWid, YA(i), hl2)
                rst(3) = New Pnt3D(XA(i) + HWid, YA(i) + ha, hl2)
                rst(4) = New Pnt3D(XA(i) + HWid, YA(i) + ha, hz)
                cst(1) = New Pnt3D(XA(i) - HWid, YA(i), hz)
                cst(2) = New Pnt3D(XA(i) - HWid, YA(i), hl2)
                cst(3) = New Pnt3D(XA(i) - HWid, YA(i) + ha, hl2)
                cst(4) = New Pnt3D(XA(i) - HWid, YA(i) + ha, hz)

                rbt(1) = New Pnt3D(XA(i) + HWid, YA(i), hl1)
                rbt(2) = New Pnt3D(XA(i) + HWid, YA(i) + ha, hl1)
                cbt(1) = New Pnt3D(XA(i) - HWid, YA(i), hl1)
                cbt(2) = New Pnt3D(XA(i) - HWid, YA(i) + ha, hl1)
            End If

            ' Faces are filled before any outline is drawn, so the magenta edges stay visible on
            ' top of the pink fills.
            Call FilPolygn(Brushes.Pink, lst)
            Call FilPolygn(Brushes.Pink, rst)
            Call FilPolygn(Brushes.Pink, cst)

            lst(1).toArray(lxp) : lst(2).toArray(lyp) : lst(3).toArray(rxp) : lst(4).toArray(ryp)
            lbt(1).toArray(cxp) : lbt(2).toArray(cyp)
            ' The front face gets all four edges, and its hl1 cross-line is drawn as well.
            GoLine(lxp, lyp) : GoLine(lyp, rxp) : GoLine(rxp, ryp) : GoLine(ryp, lxp)
            GoLine(cxp, cyp)

            rst(1).toArray(lbxp) : rst(2).toArray(lbyp) : rst(3).toArray(rbxp) : rst(4).toArray(rbyp)
            rbt(1).toArray(cbxp) : rbt(2).toArray(cbyp)
            ' Only three edges are drawn for this side face. Its 1→2 edge is identical to the
            ' front face's 1→2 edge, which has already been drawn.
            GoLine(lbyp, rbxp) : GoLine(rbxp, rbyp) : GoLine(rbyp, lbxp)
            GoLine(cbxp, cbyp)

            cst(1).toArray(c1p) : cst(2).toArray(c2p) : cst(3).toArray(c3p) : cst(4).toArray(c4p)
            cbt(1).toArray(cb1p) : cbt(2).toArray(cb2p)
            ' Likewise, this face's 1→2 edge coincides with the front face's 4→3 edge, so it is
            ' skipped.
            GoLine(c2p, c3p) : GoLine(c3p, c4p) : GoLine(c4p, c1p)
            GoLine(cb1p, cb2p)

            ' A disc of radius 8 at the record's base point, filled at height ZA(i).
            cir = New Circle(XA(i), YA(i), 8)
            FilCircl(kBlush, cir, ZA(i))
        Next
        kBlush.Dispose()
    End Sub

    'データ（File10）の描画
    Private Sub ncplotFile10()
        Dim ss, n1 As String
        Dim nb, nl As Integer
        Dim cname As String
        Dim v(10), fp(3) As Double
        '
        Ssr = New StreamReader(Curdr + "\File10")
        Try
        ' Pen settings are made once, before the loop, and are shared by every record drawn from
        ' this file.
        myPen.color = Color.Cyan : myPen.width = 1                   'スイープ点
        myPenD.color = Color.Yellow : myPenD.width = 1               'スイープ配列
        '
        Do
            ss = Ssr.ReadLine()
            If ss Is Nothing Then Exit Do
            nb = CInt(ss)
            If nb = -9999 Then Exit Do

            ss = Ssr.ReadLine()
            Dim sArray() As String = ss.Split(" "c)
            nl = 0
            For Each cname In sArray
                nl = nl + 1
                ' `v` has slots 0 to 10, so a record can hold at most ten numbers. Slots beyond
                ' `nl` keep values from earlier records.
                v(nl) = CDbl(cname)              'v(1)  v(2)   v(nl)
            Next

            '/
            If nb = 1011 Or nb = 1012 Then         '点データ
                movf2(3, v, 4, fp, 1)
                If nb = 1011 Then
                    GoLine(v, fp)                  '通常ライン
                Else
                    GoLineD(v, fp)                 '点線ライン
                End If

            ElseIf nb = 1013 Then                  'スイープ配列
                pltArr(v)

            ElseIf nb = 1014 And icir = True Then  '円
                dspCir(v)

            ElseIf nb = -9988 Then                 '円弧
                dspArc(v)

            End If

        Loop While Not (ss Is Nothing)
        Finally
            ' The Finally block closes the reader whether the loop ends normally or a parse error
            ' such as CInt/CDbl is thrown. The error itself is reported by SlidePlot's Catch.
            Ssr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each view button sets a rotation list, then redraws with a reset value of 1, so extents and
    ''' scale are refitted to the new projection.
    ''' </summary>
    Private Sub ToolXY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolXY.Click
        type = 1                        'rot3d
        ia(1) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolXZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolXZ.Click
        type = 2                        'rot3d
        ' A single rotation: axis code 3 by −90.
        ia(1) = 3 : angL(1) = -90
        ia(2) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolYZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolYZ.Click
        type = 3                        'rot3d
        ' Two rotations are applied in list order: axis code 1 by −90, then axis code 3 by −90.
        ' The trailing 0 ends the list.
        ia(1) = 1 : angL(1) = -90
        ia(2) = 3 : angL(2) = -90
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView1.Click
        type = 1                        'rot3d
        ' The oblique views below differ only in the two angles: the first is ±30 or ±150, and the
        ' second is −60 or −30.
        ia(1) = 1 : angL(1) = 30
        ia(2) = 3 : angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView1a_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView1a.Click
        type = 1                        'rot3d
        ia(1) = 1 : angL(1) = 30
        ia(2) = 3 : angL(2) = -30
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView2.Click
        type = 1                        'rot3d
        ia(1) = 1 : angL(1) = -30
        ia(2) = 3 : angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView3.click
        type = 1                        'rot3d
        ia(1) = 1 : angL(1) = -150
        ia(2) = 3 : angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView3a_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView3a.Click
        type = 1                        'rot3d
        ia(1) = 1 : angL(1) = -150
        ia(2) = 3 : angL(2) = -30
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView4.Click
        type = 1                        'rot3d
        ia(1) = 1 : angL(1) = 150
        ia(2) = 3 : angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' The layer toggles redraw with a reset value of 0, so the current zoom is kept.
    ''' </summary>
    Private Sub ToolBtnZukei_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnZukei.click
        If ToolBtnZukei.Checked = True Then
            izukei = True
        Else
            izukei = False
        End If
        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub

    Private Sub ToolBtnCarline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnCarline.click
        If ToolBtnCarline.Checked = True Then
            icl = True
        Else
            icl = False
        End If
        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub

    Private Sub ToolBtnCentLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnCentLine.click
        If ToolBtnCentLine.Checked = True Then
            ictr = True
        Else
            ictr = False
        End If
        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub

    Private Sub ToolBtnAxis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnAxis.click
        If ToolBtnAxis.Checked = True Then
            ixyz = True
        Else
            ixyz = False
        End If
        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub

    '再描画
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        ' Paint supplies its own Graphics object, which is owned by the event, so it is not
        ' disposed here, unlike the button handlers.
        grp = e.Graphics
        SlidePlot(0)
    End Sub

    '終了ボタン
    Private Sub ToolEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolEnd.Click
        Me.Close()
    End Sub

    Private Sub ToolBtnCir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnCir.click
        If ToolBtnCir.Checked = True Then
            icir = True
        Else
            icir = False
        End If
        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub

    '描画エリアの指定
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Only the left button starts a drag, but the start point is recorded for any button.
        If e.Button = Windows.Forms.MouseButtons.Left Then            '左ボタンクリック
            isDrag = True                                               'ドラッグ開始
        End If
        Dim p As Control = CType(sender, Control)
        ' Drag points are kept in screen coordinates, because DrawReversibleFrame works in screen
        ' space.
        startPoint = p.PointToScreen(New Point(e.X, e.Y))
        endPoint = startPoint
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If isDrag = True Then
            ' Drawing the same reversible frame a second time erases it, so the old frame is
            ' removed before the new one is drawn.
            ControlPaint.DrawReversibleFrame(Me.theRectangle, BackColor, System.Windows.Forms.FrameStyle.Dashed)
            Dim p As Control = CType(sender, Control)
            endPoint = p.PointToScreen(New Point(e.X, e.Y))
            Dim w As Integer = endPoint.X - startPoint.X
            Dim H As Integer = endPoint.Y - startPoint.Y
            theRectangle = New Rectangle(startPoint.X, startPoint.Y, _
                                         w, H)
            ControlPaint.DrawReversibleFrame(Me.theRectangle, BackColor, System.Windows.Forms.FrameStyle.Dashed)
        End If
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Try
            isDrag = False                                                              'ドラッグの終了
            ' Erases the last frame. Controls under it are then invalidated to repaint any traces
            ' left behind.
            ControlPaint.DrawReversibleFrame(Me.theRectangle, BackColor, System.Windows.Forms.FrameStyle.Dashed)
            Dim i As Integer
            Dim Recg As Rectangle
            For i = 0 To Me.Controls.Count - 1
                Recg = Me.Controls.Item(i).RectangleToScreen(Me.Controls.Item(i).ClientRectangle)   ' 変換して、Rectangleオブジェクトへ代入
                If Recg.IntersectsWith(theRectangle) Then
                    Me.Controls.Item(i).Invalidate()
                End If
            Next
            theRectangle = New Rectangle(0, 0, 0, 0)
            ' A point of (0,0) is the value set after a completed zoom, so a mouse-up without a
            ' fresh drag start does nothing.
            If startPoint.X = 0 And startPoint.Y = 0 Then Exit Sub
            If endPoint.X = 0 And endPoint.Y = 0 Then Exit Sub
            ' A drag smaller than 10 pixels in either direction counts as a click and does not
            ' zoom.
            If Math.Abs(startPoint.X - endPoint.X) < 10 Or Math.Abs(startPoint.Y - endPoint.Y) < 10 Then Exit Sub

            Pos1 = PictureBox1.PointToClient(startPoint)                'クライアント座標に変換
            Pos2 = PictureBox1.PointToClient(endPoint)                  'クライアント座標に変換
            If Math.Abs(Pos1.X - Pos2.X) < 10 Or Math.Abs(Pos1.Y - Pos2.Y) < 10 Then Exit Sub

            Pwidth = PictureBox1.Width : Pheight = PictureBox1.Height
            Dim hw As Integer = CInt(Pwidth / 2), hh As Integer = CInt(Pheight / 2)
            Dim xr, yr As Double, xp1, xp2 As Integer, zr, xs, ys As Double

            ' The zoom factor is the larger of the box's width and height fractions, so the whole
            ' box fits. Example: on a 400×300 box, a drag from (100,50) to (200,150) gives
            ' xr=0.25, yr≈0.333 and zr≈0.333, so Scal grows about three times.
            xr = Math.Abs(CDbl(Pos2.X - Pos1.X)) / CDbl(Pwidth)
            yr = Math.Abs(CDbl(Pos2.Y - Pos1.Y)) / CDbl(Pheight)
            If xr > yr Then zr = xr Else zr = yr

            ' Converts the box centre to model units with the old scale and origin. This must
            ' happen before Scal changes.
            xp1 = CInt((Pos1.X + Pos2.X) / 2) : xs = (xp1 - xp) / Scal
            xp2 = CInt((Pos1.Y + Pos2.Y) / 2) : ys = (yp - xp2) / Scal

            Scal = Scal / zr
            ' Moves the origin so that the model point under the box centre lands at the picture
            ' centre (hw, hh) under the new scale. The Y sign is reversed because screen Y grows
            ' downward.
            xp = hw - xs * Scal : yp = hh + ys * Scal

            grp = PictureBox1.CreateGraphics()
            Call SlidePlot(0)
            grp.Dispose()
            ' Resets to the (0,0) values checked above, so the next mouse-up needs a new drag.
            startPoint = New Point(0, 0) : endPoint = New Point(0, 0)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
