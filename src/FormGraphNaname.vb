''' <summary>
''' Draws a three-dimensional view of diagonally cut shapes into PictureBox1, together with a grid,
''' center lines, axes and the records read from File10. It also lets the user change the view
''' direction, switch layers on and off, and zoom by dragging a box. Every redraw goes through
''' SlidePlot, which draws on whatever Graphics is held in the shared grp. Click handlers create
''' that Graphics from the picture box and dispose it afterwards, while the Paint handler passes the
''' event's own. View buttons set an axis-code sequence and refit the scale, and toggles only
''' redraw. rot3dps and gorots share the vmm matrix and the gxy pivot that plotNaname sets for each
''' shape.
''' </summary>
Public Class FormGraphNaname
    ''' <summary>
    ''' Layer switches read by SlidePlot: grid, center line, axes, circles from the file, and the
    ''' shapes drawn by plotNaname. Each is kept equal to its toolbar button's Checked state.
    ''' </summary>
    Dim icl, ictr, ixyz, icir, izukei As Boolean
    ''' <summary>
    ''' Axis codes for the view rotation passed to rot3dp, read from index 1, with angL holding the
    ''' matching angles. The view handlers write a 0 after the last code they use.
    ''' </summary>
    Dim ia(6) As Integer
    Dim angL(6) As Double
    ''' <summary>
    ''' A 3x3 matrix stored row by row in indices 1 to 9 (index 0 unused). rot3dps builds it and
    ''' gorots applies it.
    ''' </summary>
    Dim vmm(9) As Double
    ''' <summary>
    ''' Pivot (x, y, z) in indices 1 to 3 that gorots rotates about. plotNaname sets it to each
    ''' shape's reference point with z = 0.
    ''' </summary>
    Dim gxy(3) As Double
    ''' <summary>
    ''' Projection kind passed to carln: 1 for the XY and oblique views, 2 for XZ, 3 for YZ.
    ''' </summary>
    Dim type As Integer
    ''' <summary>
    ''' One pen is reused for the grid, center line and axes, and SlidePlot sets its color and width
    ''' before each layer.
    ''' </summary>
    Dim nxtPen As New Pen(Color.Silver, 1)
    Dim myBrush As New SolidBrush(Color.Red)
    ' マウスでズームに関する宣言
    Dim Pwidth, Pheight As Integer
    Dim isDrag As Boolean = False
    ''' <summary>
    ''' Rubber-band rectangle in screen coordinates. DrawReversibleFrame draws it by inversion, so
    ''' drawing the same rectangle again erases it.
    ''' </summary>
    Dim theRectangle As New Rectangle(New Point(0, 0), New _
Size(0, 0))
    ''' <summary>
    ''' Screen coordinates of the drag corners. (0,0) marks a point not yet set, which MouseUp
    ''' treats as no drag.
    ''' </summary>
    Dim startPoint, endPoint As Point
    ''' <summary>
    ''' Drag corners converted to PictureBox1 client coordinates for the zoom calculation.
    ''' </summary>
    Dim Pos1, Pos2 As Point

    ''' <summary>
    ''' Turns every layer on, sets the plain XY view, and fits the scale with MaxMinArea and
    ''' setscale (factor 0.9) before the first paint.
    ''' </summary>
    Private Sub FormGraphSlide_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        icl = True
        ictr = True
        ixyz = True
        icir = True
        izukei = True
        ToolBtnCarline.Checked = True
        ToolBtnCentLine.Checked = True
        ToolBtnAxis.Checked = True
        ToolBtnCir.Checked = True
        ToolBtnZukei.Checked = True
        type = 1
        ia(1) = 0
        rot3dp(ia, angL)
        MaxMinArea(Area1)
        Pwidth = PictureBox1.Width
        Pheight = PictureBox1.Height
        setscale(Pwidth, Pheight, 0.9)

        ' Captions are replaced only when English is set; otherwise the texts already on the
        ' controls stay.
        If CommonModule.English = True Then
            Me.Text = "Diagonal Cut Draw ( grid interval 10mm )"
            ToolDisplay.Text = "ReDraw"
            ToolBtnZukei.Text = "Slide"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolBtnCir.Text = "Circle"
            ToolEnd.Text = "Close"

        End If
    End Sub
    Private Sub ToolDisplay_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolDisplay.Click
        grp = PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub
    ''' <summary>
    ''' Clears to black and draws the enabled layers in a fixed order, grid first and file data
    ''' last, so later layers paint over earlier ones. reset = 1 refits the scale to the data first,
    ''' and 0 keeps the current scale, including any mouse zoom. Any exception, for example from
    ''' File10, is shown in a message box and stops the rest of the drawing.
    ''' </summary>
    Private Sub SlidePlot(ByVal reset As Integer)
        Try
            grp.Clear(Color.Black)
            If reset = 1 Then
                MaxMinArea(Area1)
                ' These locals hide the Pwidth and Pheight fields, so the fields are not updated
                ' here.
                Dim Pwidth, Pheight As Integer
                Pwidth = PictureBox1.Width
                Pheight = PictureBox1.Height
                setscale(Pwidth, Pheight, 0.9)
            End If
            Dim pitch As Double = 10
            If icl = True Then
                nxtPen.Color = Color.MediumBlue
                nxtPen.Width = 1
                carln(type, pitch, nxtPen)
            End If
            If ictr = True Then
                nxtPen.Color = Color.GreenYellow
                nxtPen.Width = 2
                cenln(nxtPen)
            End If
            If ixyz = True Then
                nxtPen.Color = Color.Red
                nxtPen.Width = 3
                zahyokei(nxtPen)
            End If
            If izukei = True Then
                plotNaname()
            End If
            ' File data is drawn on every redraw whatever izukei is; only its circles depend on
            ' icir.
            ncplotFile10()
            
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' For each shape i from 1 to Num, builds a rectangle in the plane Y = YA + W3A. It spans X
    ''' from XA + W1A to XA + W2A and Z from ZA down to ZA − L2A, and a cross line is added at ZA −
    ''' L1A. All of it is rotated about the Z axis through (XA, YA) by AngA, then filled and
    ''' outlined, and the reference point is marked with a yellow circle of radius 8.
    ''' </summary>
    Private Sub plotNaname()
        Dim Pnt(4), PntU(2) As Pnt3D
        Dim i As Integer
        Dim zmin, zmax1, zmax2 As Double
        Dim AXY1(3), AXY2(3), AXY3(3), AXY4(3), AXY5(3), AXY6(3) As Double
        Dim ian(6) As Integer
        Dim ang(6) As Double
        myPen.Color = Color.Magenta
        myPen.Width = 2
        Dim myBrsh As New SolidBrush(Color.Yellow)
        ' Code 1 followed by 0 makes rot3dps build only the rotation in the x-y plane by ang(1).
        ian(1) = 1
        ian(2) = 0
        For i = 1 To 4
            Pnt(i) = New Pnt3D()
        Next i
        PntU(1) = New Pnt3D()
        PntU(2) = New Pnt3D()


        For i = 1 To Num
            ang(1) = AngA(i)
            gxy(1) = XA(i)
            gxy(2) = YA(i)
            ' The pivot's z is 0, so gorots shifts only x and y, taking them relative to (XA, YA).
            gxy(3) = 0
            rot3dps(ian, ang)
            zmin = ZA(i)
            zmax1 = zmin - L1A(i)
            zmax2 = zmin - L2A(i)
            AXY1(1) = XA(i) + W1A(i)
            AXY1(2) = YA(i) + W3A(i)
            AXY1(3) = zmin
            AXY2(1) = XA(i) + W2A(i)
            AXY2(2) = YA(i) + W3A(i)
            AXY2(3) = zmin
            AXY3(1) = XA(i) + W2A(i)
            AXY3(2) = YA(i) + W3A(i)
            AXY3(3) = zmax2
            AXY4(1) = XA(i) + W1A(i)
            AXY4(2) = YA(i) + W3A(i)
            AXY4(3) = zmax2
            AXY5(1) = XA(i) + W1A(i)
            AXY5(2) = YA(i) + W3A(i)
            AXY5(3) = zmax1
            AXY6(1) = XA(i) + W2A(i)
            AXY6(2) = YA(i) + W3A(i)
            AXY6(3) = zmax1


            ' gorots subtracts the pivot and rotates, leaving points relative to (XA, YA). For
            ' example, at AngA = 90 an offset of (10, 0, z) becomes about (0, 10, z).
            gorots(AXY1)
            gorots(AXY2)
            gorots(AXY3)
            gorots(AXY4)
            gorots(AXY5)
            gorots(AXY6)

            ' Adding the pivot back to x and y returns the rotated corners to world coordinates; z
            ' needs nothing added because gxy(3) is 0.
            Pnt(1) = New Pnt3D(gxy(1) + AXY1(1), gxy(2) + AXY1(2), AXY1(3))
            Pnt(2) = New Pnt3D(gxy(1) + AXY2(1), gxy(2) + AXY2(2), AXY2(3))
            Pnt(3) = New Pnt3D(gxy(1) + AXY3(1), gxy(2) + AXY3(2), AXY3(3))
            Pnt(4) = New Pnt3D(gxy(1) + AXY4(1), gxy(2) + AXY4(2), AXY4(3))
            PntU(1) = New Pnt3D(gxy(1) + AXY5(1), gxy(2) + AXY5(2), AXY5(3))
            PntU(2) = New Pnt3D(gxy(1) + AXY6(1), gxy(2) + AXY6(2), AXY6(3))

            ' Pnt holds the corners in order 1, 2, 3, 4 around the rectangle, so the fill is a
            ' simple quadrilateral.
            FilPolygn(Brushes.Pink, Pnt)
            ' Copied back into arrays because the GoLine calls below take coordinate arrays.
            Pnt(1).toArray(AXY1)
            Pnt(2).toArray(AXY2)
            Pnt(3).toArray(AXY3)
            Pnt(4).toArray(AXY4)
            PntU(1).toArray(AXY5)
            PntU(2).toArray(AXY6)
            GoLine(AXY1, AXY2)
            GoLine(AXY2, AXY3)
            GoLine(AXY3, AXY4)
            GoLine(AXY4, AXY1)
            GoLine(AXY5, AXY6)

            Dim Circ As New Circle(XA(i), YA(i), 8)
            ' The circle sits at the reference point, which is the pivot and so is unchanged by
            ' the rotation.
            FilCircl(myBrsh, Circ, ZA(i))


        Next i
        myBrsh.Dispose()
    End Sub
    ''' <summary>
    ''' Reads File10 from the Curdr folder as pairs of lines, a numeric code and then a
    ''' space-separated data line. Each record is drawn by its code until end of file or code -9999.
    ''' Pen colors are set once before the loop: cyan for myPen and yellow for myPenD.
    ''' </summary>
    Private Sub ncplotFile10()
        'NCデータファイルからのデータを描画する
        Dim i, ia As Integer
        Dim strLine, strSpl() As String
        Dim StrPset As String
        Dim Adata(10), Bdata(3) As Double
        ' The reader is opened before Try, so a missing file raises before Finally and goes
        ' straight to SlidePlot's message box.
        Ssr = New System.IO.StreamReader(Curdr & "\" & "File10")
        Try

        myPen.color = Color.Cyan
        myPen.width = 1
        myPenD.color = Color.Yellow
        myPenD.width = 1
        Do
            'タイトル欄の読み込み
            strLine = Ssr.ReadLine
            If strLine Is Nothing Then
                Exit Do
            End If
            ' CInt throws on a non-numeric code line, which ends this redraw through SlidePlot's
            ' handler; Finally still closes the reader.
            ia = CInt(strLine)
            If ia = -9999 Then
                Exit Do
            End If
            'データの読込み
            strLine = Ssr.ReadLine
            ' Fields fill Adata from index 1, so a line may hold at most ten. Adata is not
            ' cleared, so fields past the current line keep values from earlier records.
            strSpl = strLine.Split(" ")
            i = 0
            For Each StrPset In strSpl
                i = i + 1
                Adata(i) = StrPset

            Next StrPset
            ' 1011 draws a segment with GoLine and 1012 with GoLineD, both from Adata to Bdata
            ' after movf2. 1013, 1014 and -9988 pass the record to pltArr, dspCir and dspArc, and
            ' other codes are read and skipped.
            If ia = 1011 Or ia = 1012 Then
                movf2(3, Adata, 4, Bdata, 1)
                If ia = 1011 Then
                    GoLine(Adata, Bdata)
                Else
                    GoLineD(Adata, Bdata)
                End If
            ElseIf ia = 1013 Then
                pltArr(Adata)
            ElseIf ia = 1014 And icir = True Then
                dspCir(Adata)
            ElseIf ia = -9988 Then
                dspArc(Adata)

            End If
        Loop While strLine IsNot Nothing
        Finally
        Ssr.Close()
        End Try

    End Sub
   
  
    ''' <summary>
    ''' View buttons share one pattern: set type and the axis-code and angle sequence, rebuild the
    ''' view with rot3dp, then redraw with reset 1 so the scale is refitted.
    ''' </summary>
    Private Sub ToolXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXY.Click
        type = 1
        ' A 0 in the first code leaves no rotation entries; codes left in later slots from a
        ' previous view come after this 0.
        ia(1) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolXZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolXZ.Click
        type = 2
        ia(1) = 3
        angL(1) = -90
        ' The 0 ends the sequence after one code.
        ia(2) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolYZ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolYZ.Click
        type = 3
        ia(1) = 1
        angL(1) = -90
        ia(2) = 3
        angL(2) = -90
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub


    ''' <summary>
    ''' The oblique views differ only in their two angles: 30/-60 here, 30/-30 in View1a, -30/-60 in
    ''' View2, -150/-60 in View3, -150/-30 in View3a and 150/-60 in View4.
    ''' </summary>
    Private Sub ToolView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView1.Click
        type = 1
        ia(1) = 1
        angL(1) = 30
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView1a_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView1a.Click
        type = 1
        ia(1) = 1
        angL(1) = 30
        ia(2) = 3
        angL(2) = -30
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub


    Private Sub ToolView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView2.Click
        type = 1
        ia(1) = 1
        angL(1) = -30
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView3.Click
        type = 1
        ia(1) = 1
        angL(1) = -150
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView3a_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView3a.Click
        type = 1
        ia(1) = 1
        angL(1) = -150
        ia(2) = 3
        angL(2) = -30
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolView4.Click
        type = 1
        ia(1) = 1
        angL(1) = 150
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics()
        SlidePlot(1)
        grp.Dispose()
    End Sub
    ''' <summary>
    ''' Layer toggles copy the button's Checked state into the flag and redraw with reset 0, keeping
    ''' the current scale and zoom.
    ''' </summary>
    Private Sub ToolBtnZukei_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnZukei.Click
        If ToolBtnZukei.Checked = True Then
            izukei = True
        Else
            izukei = False
        End If
        grp = Me.PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub
    Private Sub ToolBtnCarline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnCarline.Click
        If ToolBtnCarline.Checked = True Then
            icl = True
        Else
            icl = False
        End If
        grp = Me.PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub
    Private Sub ToolBtnCentLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnCentLine.Click
        If ToolBtnCentLine.Checked = True Then
            ictr = True
        Else
            ictr = False
        End If
        grp = Me.PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub
    Private Sub ToolBtnAxis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnAxis.Click
        If ToolBtnAxis.Checked = True Then
            ixyz = True
        Else
            ixyz = False
        End If
        grp = Me.PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' grp is set to the Graphics the Paint event supplies and is not disposed here, unlike in the
    ''' click handlers that create their own.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        '現在のpictureboxのグラフィックスオブジェクトを設定
        grp = e.Graphics
        SlidePlot(0)

    End Sub

    Private Sub ToolEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolEnd.Click
        Me.Close()
    End Sub

    Private Sub ToolBtnCir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnCir.Click
        If ToolBtnCir.Checked = True Then
            icir = True
        Else
            icir = False
        End If
        grp = Me.PictureBox1.CreateGraphics()
        SlidePlot(0)
        grp.Dispose()
    End Sub
    ''' <summary>
    ''' Only the left button starts a drag, but startPoint is recorded for any button. endPoint is
    ''' reset to (0,0) so MouseUp can recognise a press without a drag.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' マウスの左ボタンが押された場合という条件判定
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            isDrag = True
        End If
        ' 左上隅のスクリーン座標を取得
        Dim target As Control
        target = CType(sender, Control)
        startPoint = target.PointToScreen(New Point(e.X, e.Y))
        endPoint = New Point(0, 0)
    End Sub
    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If isDrag Then
            ' オブジェクトの描画を消去
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, System.Windows.Forms.FrameStyle.Dashed)
            ' 右下隅のスクリーン座標を取得
            Dim target As Control = CType(sender, Control)
            endPoint = target.PointToScreen(New Point(e.X, e.Y))
            ' 矩形の座標とサイズを計算
            Dim rectX As Integer = endPoint.X - startPoint.X
            Dim rectY As Integer = endPoint.Y - startPoint.Y

            theRectangle = New Rectangle(startPoint.X, _
                                         startPoint.Y, _
                                         rectX, _
                                         rectY)
            ' オブジェクトを画面に描画
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, System.Windows.Forms.FrameStyle.Dashed)

        End If
    End Sub
    ''' <summary>
    ''' Erases the frame and repaints controls it overlapped, then zooms so the dragged box fills
    ''' the picture box with its center moved to the picture center.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Try
            isDrag = False
            ' オブジェクトの描画を消去
            ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, System.Windows.Forms.FrameStyle.Dashed)
            ' 矩形と重なるコントロールをチェック
            Dim i As Integer
            For i = 0 To Controls.Count - 1

                ' コントロールのスクリーン領域を計算
                Dim controlRect As Rectangle = Controls(i).RectangleToScreen(Controls(i).ClientRectangle)
                ' コントロールの領域が矩形と交差する場合
                If controlRect.IntersectsWith(theRectangle) Then

                    ' コントロールを描き直す
                    Controls(i).Invalidate()

                End If

            Next i
            'マウスのドラッグ領域を設定
            theRectangle = New Rectangle(0, 0, 0, 0)
            ' A point still at (0,0) means no drag happened, for example a right-button press, for
            ' which MouseMove never sets endPoint.
            If Me.startPoint.X = 0 And Me.startPoint.Y = 0 Then
                Exit Sub
            End If
            If Me.endPoint.X = 0 And Me.endPoint.Y = 0 Then
                Exit Sub
            End If
            ' Drags under 10 pixels in width or height are ignored, checked first in screen and
            ' then in client coordinates.
            If Math.Abs(Me.startPoint.X - Me.endPoint.X) < 10 Or Math.Abs(Me.startPoint.Y - Me.endPoint.Y) < 10 Then
                Exit Sub
            End If
            Me.Pos1 = Me.PictureBox1.PointToClient(Me.startPoint)
            Me.Pos2 = Me.PictureBox1.PointToClient(Me.endPoint)

            If Math.Abs(Me.Pos1.X - Me.Pos2.X) < 10 Or Math.Abs(Me.Pos1.Y - Me.Pos2.Y) < 10 Then
                Exit Sub
            End If

            'ズームスケールを求める
            Dim Pcx, Pcy As Integer
            Dim dx, dy As Double
            Dim scale1 As Double
            Dim xWld, ycrd As Double
            Dim yWld As Integer
            Me.Pwidth = Me.PictureBox1.Width
            Me.Pheight = Me.PictureBox1.Height
            Pcx = Me.Pwidth / 2
            Pcy = Me.Pheight / 2
            ' dx and dy are the box size as a fraction of the picture box, and the larger is kept
            ' so the whole box stays visible. Example: a 600x400 box with a 150x50 drag gives dx
            ' 0.25 and dy 0.125, so scale1 is 0.25 and Scal grows fourfold.
            dx = Math.Abs(Pos2.X - Pos1.X) / Pwidth
            dy = Math.Abs(Pos2.Y - Pos1.Y) / Pheight
            If dx > dy Then ' スケールを大きい方にする
                scale1 = dx
            Else
                scale1 = dy
            End If
            '
            '引き続き画面の表示をなすときには，
            '前と同じ縮小あるいは拡大の度合いにしたい。
            '表示中心座標を求める。
            '
            xWld = (CInt((Pos1.X + Pos2.X) / 2) - xp) / Scal
            yWld = (Pos1.Y + Pos2.Y) / 2
            ycrd = (yp - yWld) / Scal
            '
            Scal = Scal / scale1
            '表示中心座標が中心にしてある
            xp = Pcx - xWld * Scal
            yp = Pcy + ycrd * Scal
            '表示する
            grp = PictureBox1.CreateGraphics()
            SlidePlot(0)
            grp.Dispose()
            ' Reset so a later click without dragging is rejected by the (0,0) checks.
            startPoint = New Point(0, 0)
            endPoint = New Point(0, 0)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' ３次元変換マトリックス作成
    ''' </summary>
    ''' <param name="ia"></param>
    ''' <param name="ang"></param>
    ''' <remarks></remarks>
    Overloads Sub rot3dps(ByVal ia() As Integer, ByVal ang() As Double)
        Dim i, j, k, n As Integer
        Dim ang1 As Double
        Dim vmmp(9) As Double
        Dim vm1(9), vm2(27) As Double
        '変換マトリックスの初期化
        For i = 1 To 9
            vmm(i) = 0.0
        Next i
        vmm(1) = 1.0
        vmm(5) = 1.0
        vmm(9) = 1.0
        'データの準備
        For i = 1 To 27
            vm2(i) = 0.0
        Next i
        '２つのマトリックスvmmとvm2の積がvmmに代入される。
        'この積をiaの数だけ繰り返す。
        For k = 1 To 6
            'iaはvmmの作成記号、値は、1から3 かつiaの数は１から６
            'この記号の数だけ繰り返し行われる。
            'ギャップがある場合は計算終了
            If ia(k) < 1 Or ia(k) > 3 Then
                Exit For
            End If
            ang1 = ang(k) * Math.PI / 180.0
            'マトリックスの作成
            If ia(k) = 1 Then
                vm2(1) = Math.Cos(ang1)
                vm2(2) = -Math.Sin(ang1)
                vm2(4) = Math.Sin(ang1)
                vm2(5) = Math.Cos(ang1)
                vm2(9) = 1.0
            ElseIf ia(k) = 2 Then
                vm2(10) = Math.Cos(ang1)
                vm2(12) = -Math.Sin(ang1)
                vm2(14) = 1.0
                vm2(16) = Math.Sin(ang1)
                vm2(18) = Math.Cos(ang1)
            Else
                vm2(19) = 1.0
                vm2(23) = Math.Cos(ang1)
                vm2(24) = -Math.Sin(ang1)
                vm2(26) = Math.Sin(ang1)
                vm2(27) = Math.Cos(ang1)
            End If
            'マトリックの積の計算
            n = ia(k) * 9 - 8
            'vm1にvm2の値が入る。
            j = 1
            For i = n To n + 8
                vm1(j) = vm2(i)
                j = j + 1
            Next i
            '積がvmmpに入る
            For i = 1 To 7 Step 3
                For j = 1 To 3
                    vmmp(i + j - 1) = vm1(i) * vmm(j) + vm1(i + 1) * vmm(j + 3) + vm1(i + 2) * vmm(j + 6)
                Next j
            Next i
            'vmmpの内容がvmmに入り、ia(k)の数だけ繰り返される。
            For i = 1 To 9
                vmm(i) = vmmp(i)
            Next i
        Next k
    End Sub
    ''' <summary>
    ''' ３次元回転
    ''' </summary>
    ''' <param name="axyz"></param>
    ''' <remarks></remarks>
    Overloads Sub gorots(ByRef axyz() As Double)
        Dim rxyz(3), bxyz(3) As Double
        Dim i, j As Integer
        For i = 1 To 3
            rxyz(i) = axyz(i) - gxy(i)
        Next i
        j = 1
        For i = 1 To 7 Step 3
            bxyz(j) = vmm(i) * rxyz(1) + vmm(i + 1) * rxyz(2) + vmm(i + 2) * rxyz(3)
            j = j + 1
        Next i
        For i = 1 To 3
            axyz(i) = bxyz(i)
        Next i
    End Sub

End Class
