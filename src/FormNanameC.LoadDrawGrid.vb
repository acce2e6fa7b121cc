' Keeps the diagonal tool-center cutting form's settings and point grid across sessions, and runs
' the form's buttons. On load it reads two text files from the startup folder. The settings file
' holds one field per line, and the data file holds one grid row per line as ten space-separated
' numbers. When English is set, it then relabels the controls. On closing it writes both files
' back in the same order. Other handlers fill the grid from a file or from bulk-entry boxes, open
' the four output files in an external editor, and plot one of them in a modal graph form once
' analysis(0) succeeds.
Option Strict Off
Option Explicit On
Partial Public Class FormNanameC
    Inherits System.Windows.Forms.Form
#Region "Var."


#End Region

#Region "BUTTON!"
    ''' <summary>
    ''' Writes the settings file line by line, and FormNanameC_Load reads the lines back by
    ''' position, so any field added, removed or reordered here must change there too. The three
    ''' radio groups are stored as codes: back feed is 1 or 0, unit is 1, 2 or 3, and data source is
    ''' 1 or 0.
    ''' </summary>
    Private Sub FormNanameC_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The settings file is overwritten from scratch on every close.
            Dim ss As System.IO.StreamWriter = New System.IO.StreamWriter(Curdr & "\NanameC.ini")
            ss.WriteLine(txtDia.Text)
            ss.WriteLine(txtD.Text)
            ss.WriteLine(txtPitch.Text)
            ss.WriteLine(txtFeed.Text)
            ss.WriteLine(txtSpeed.Text)
            ss.WriteLine(txtDia2.Text)
            ss.WriteLine(txtD2.Text)
            ss.WriteLine(txtKaisu.Text)
            ss.WriteLine(txtFeed2.Text)
            ss.WriteLine(txtSpeed2.Text)
            ss.WriteLine(txtFeed3.Text)
            ss.WriteLine(txtZrapid.Text)
            ss.WriteLine(txtZFchange.Text)
            ss.WriteLine(txtZFchange2.Text)
            If RdoBtnYes.Checked = True Then
                ss.WriteLine("1")
            Else
                ss.WriteLine("0")
            End If
            ' Unit code 3 is written whenever neither rbnUnit1 nor rbnUnit1000 is checked. The
            ' loader maps 3, or any value other than 1 and 2, back to rbnUnit100.
            If rbnUnit1.Checked = True Then
                ss.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                ss.WriteLine("2")
            Else
                ss.WriteLine("3")
            End If
            If rbnNC.Checked = True Then
                ss.WriteLine("1")
            Else
                ss.WriteLine("0")
            End If
            ss.WriteLine(txtDir.Text)
            ss.WriteLine(txtFile.Text)
            ss.WriteLine(txtFile2.Text)
            ss.WriteLine(txtFileC.Text)
            ss.WriteLine(txtFileC2.Text)
            ss.Close()

            ' Each grid row becomes one line of ten space-separated values in column order Ang, X,
            ' Y, Z, W1, W2, W3, AP, L1, L2, which is the layout the loader splits on single
            ' spaces.
            Using ss2 As System.IO.StreamWriter = New System.IO.StreamWriter(Curdr & "\NanameDataC.ini")
            Dim i As Integer
            ' Num2 is a shared count, overwritten here with the grid's current row count.
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                AngV = DataGridView1.Item(0, i).Value
                Xv = DataGridView1.Item(1, i).Value
                Yv = DataGridView1.Item(2, i).Value
                Zv = DataGridView1.Item(3, i).Value
                W1v = DataGridView1.Item(4, i).Value
                W2v = DataGridView1.Item(5, i).Value
                W3v = DataGridView1.Item(6, i).Value
                APv = DataGridView1.Item(7, i).Value
                L1v = DataGridView1.Item(8, i).Value
                L2v = DataGridView1.Item(9, i).Value
                ' The first row whose X through AP are all zero ends the saved list, and no row
                ' after it is written. Angle and the two lengths are not part of this test. For
                ' example, with rows 0 and 1 filled and row 2 all zeros, only two lines are
                ' written.
                If Xv = 0 And Yv = 0 And Zv = 0 And W1v = 0 And W2v = 0 And W3v = 0 And APv = 0 Then
                    Exit For
                End If
                ss2.WriteLine(AngV & " " & Xv & " " & Yv & " " & Zv & " " & W1v & " " & W2v & " " & W3v & " " & APv & " " & L1v & " " & L2v)
            Next i
            ss2.Close()
            End Using
        Catch ex As Exception
            ' Any failure while writing either file lands here. The settings file may already be
            ' complete when the data file fails.
            If English = True Then
                MsgBox(Curdr & "NanameC.ini or NanameDataC.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "NanameC.ini または、NanameDataC.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Curdr is set first because both file paths and the error messages are built from it.
    ''' </summary>
    Private Sub FormNanameC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Curdr = Application.StartupPath
        Try
            Dim astr As String
            Dim cnt As Integer
            Dim ss3() As String
            ' If the settings file is missing, the designer defaults stay in the text boxes and
            ' none of the radio buttons is set here.
            If System.IO.File.Exists(Curdr & "\NanameC.ini") = True Then
                Dim ss As System.IO.StreamReader = New System.IO.StreamReader(Curdr & "\NanameC.ini")
                txtDia.Text = ss.ReadLine
                txtD.Text = ss.ReadLine
                txtPitch.Text = ss.ReadLine
                txtFeed.Text = ss.ReadLine
                txtSpeed.Text = ss.ReadLine
                txtDia2.Text = ss.ReadLine
                txtD2.Text = ss.ReadLine
                txtKaisu.Text = ss.ReadLine
                txtFeed2.Text = ss.ReadLine
                txtSpeed2.Text = ss.ReadLine
                txtFeed3.Text = ss.ReadLine
                txtZrapid.Text = ss.ReadLine
                txtZFchange.Text = ss.ReadLine
                txtZFchange2.Text = ss.ReadLine
                ' These three lines are the radio codes written on closing. Only 1 selects Yes for
                ' back feed, unit 1000 needs exactly 2, and any other value picks the fallback
                ' button.
                G92 = ss.ReadLine
                DataUnit = ss.ReadLine
                NCflag = ss.ReadLine
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                If DataUnit = 1 Then
                    rbnUnit1.Checked = True
                ElseIf DataUnit = 2 Then
                    rbnUnit1000.Checked = True
                Else
                    rbnUnit100.Checked = True
                End If
                If NCflag = 1 Then
                    rbnNC.Checked = True
                Else
                    rbnNoNC.Checked = True
                End If
                ' The five path fields follow the codes, in the order FormNanameC_FormClosing
                ' writes them.
                txtDir.Text = ss.ReadLine
                txtFile.Text = ss.ReadLine
                txtFile2.Text = ss.ReadLine
                txtFileC.Text = ss.ReadLine
                txtFileC2.Text = ss.ReadLine
                ss.Close()
            End If
            ' Rows are appended to the grid, and cnt counts from zero as the index of the row just
            ' added.
            If System.IO.File.Exists(Curdr & "\NanameDataC.ini") = True Then
                Using ss2 As System.IO.StreamReader = New System.IO.StreamReader(Curdr & "\NanameDataC.ini")
                cnt = 0
                Do
                    astr = ss2.ReadLine
                    If astr Is Nothing Then
                        Exit Do
                    End If
                    ' Each line must hold at least ten space-separated numbers. A shorter line or
                    ' non-numeric text throws, and the outer Catch reports it. The rows already
                    ' added stay, but the English relabelling below is skipped for this load.
                    ss3 = astr.Split(" ")
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, cnt).Value = CDbl(ss3(0))
                    DataGridView1.Item(1, cnt).Value = CDbl(ss3(1))
                    DataGridView1.Item(2, cnt).Value = CDbl(ss3(2))
                    DataGridView1.Item(3, cnt).Value = CDbl(ss3(3))
                    DataGridView1.Item(4, cnt).Value = CDbl(ss3(4))
                    DataGridView1.Item(5, cnt).Value = CDbl(ss3(5))
                    DataGridView1.Item(6, cnt).Value = CDbl(ss3(6))
                    DataGridView1.Item(7, cnt).Value = CDbl(ss3(7))
                    DataGridView1.Item(8, cnt).Value = CDbl(ss3(8))
                    DataGridView1.Item(9, cnt).Value = CDbl(ss3(9))
                    cnt = cnt + 1
                Loop
                ss2.Close()
                End Using
            End If

            ' Labels change only when English is set; otherwise the form keeps its built-in texts.
            If English = True Then
                Me.Text = "Diagonal Cut  TOOL CENTER"
                Label1.Text = "DIAGONAL(TOOL CENTER)"
                Label19.Text = "Height of Rapid Move"
                Label6.Text = "Rough G01 Mode"
                Label3.Text = "above"
                Label40.Text = "Finish G01 Mode"
                Label41.Text = "above"
                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Remainder :"
                Label39.Text = "Cut Deep Rate :"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"
                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :"
                Label26.Text = "Remainder :"
                Label25.Text = "Cut Times :"
                Label24.Text = "Times"
                Label32.Text = "Feed Rate :"
                Label28.Text = "Spindle Speed :"
                Label78.Text = "Back Feed"
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
                Label4.Text = "When No D Point"
                rbnNC.Text = "NC Data"
                rbnNoNC.Text = "Others"
                btnRead.Text = "Add Read Data"
                btnClear.Text = "Clear Data"
                btnInsert.Text = "Insert Data"
                btnInputZ.Text = "Input Same"
                btnWrite.Text = "Write Data"
                btnHint.Text = "Hint"
                btnSelect.Text = "SELECT"
                Label17.Text = "Write Folder:"
                Label16.Text = "Roughing Data:"
                Label11.Text = "Rough Check:"
                Label15.Text = "Finish Data:"
                Label9.Text = "Finish Check:"
                btnEditR.Text = "EDIT"
                btnEditF.Text = "EDIT"
                btnEditRC.Text = "EDIT"
                btnEditFC.Text = "EDIT"
                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
                BtnDisp.Text = "ROUGHING"
                BtnDisp2.Text = "FINISH"
                BtnDisp3.Text = "R CHECK"
                BtnDisp4.Text = "F CHECK"

                ' Only the angle, W, AP and length columns are renamed. The X, Y and Z headers in
                ' columns 1 to 3 keep their built-in text.
                DataGridView1.Columns(0).HeaderText = "Ang(A)"
                DataGridView1.Columns(4).HeaderText = "W1"
                DataGridView1.Columns(5).HeaderText = "W2"
                DataGridView1.Columns(6).HeaderText = "W3"
                DataGridView1.Columns(7).HeaderText = "AP"
                DataGridView1.Columns(8).HeaderText = "Rough Len(L1)"
                DataGridView1.Columns(9).HeaderText = "Finish Len(L2)"
            End If

        Catch ex As Exception
            ' Covers any failure in either file read, as well as a bad value in a data line.
            If English = True Then
                MsgBox(Curdr & "\NanameC.ini or \NanameDataC.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\NanameC.iniまたは、\NanameDataC.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Plots the roughing NC file. analysis(0) must return True, FilePath must exist, and ncplot1
    ''' must not return 1 before the graph form is shown modally. The form is disposed after
    ''' ShowDialog returns, because a form shown with ShowDialog is not disposed when the user
    ''' closes it.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Dim ss As FormGraphNaname
        Dim kk As Boolean
        ss = New FormGraphNaname
        kk = analysis(0)
        If kk = True Then
            If System.IO.File.Exists(FilePath) = False Then
                If English = True Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            ' CutRR takes the roughing tool value CutR, and SNo is 2 for a machining file. The
            ' check buttons use 3, and the finish buttons use CutR2. The four display handlers
            ' differ only in these two values, the path and the messages.
            CutRR = CutR
            SNo = 2
            If ncplot1(FilePath) = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            ss.ShowDialog()
            ss.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as BtnDisp_Click, applied to the finish file FilePath2 with the finish tool
    ''' value CutR2.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim ss As FormGraphNaname
        Dim kk As Boolean
        ss = New FormGraphNaname
        kk = analysis(0)
        If kk = True Then
            If System.IO.File.Exists(FilePath2) = False Then
                If English = True Then
                    MessageBox.Show("There is no Finish NC file.", "Confirmation")
                Else
                    MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            CutRR = CutR2
            SNo = 2
            If ncplot1(FilePath2) = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            ss.ShowDialog()
            ss.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Same sequence for the roughing check file FilePath3, pairing CutR with SNo 3.
    ''' </summary>
    Private Sub BtnDisp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp3.Click
        Dim ss As FormGraphNaname
        Dim kk As Boolean
        ss = New FormGraphNaname
        kk = analysis(0)
        If kk = True Then
            If System.IO.File.Exists(FilePath3) = False Then
                If English = True Then
                    MessageBox.Show("There is no Roughing Check NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            CutRR = CutR
            SNo = 3
            If ncplot1(FilePath3) = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            ss.ShowDialog()
            ss.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same sequence for the finish check file FilePath4, pairing CutR2 with SNo 3.
    ''' </summary>
    Private Sub BtnDisp4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp4.Click
        Dim ss As FormGraphNaname
        Dim kk As Boolean
        ss = New FormGraphNaname
        kk = analysis(0)
        If kk = True Then
            If System.IO.File.Exists(FilePath4) = False Then
                If English = True Then
                    MessageBox.Show("There is no Finish Check NC file.", "Confirmation")
                Else
                    MessageBox.Show("仕上チェックＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            CutRR = CutR2
            SNo = 3
            If ncplot1(FilePath4) = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            ss.ShowDialog()
            ss.Dispose()
        End If
    End Sub


    ''' <summary>
    ''' Copies each non-empty bulk-entry box into its column for every counted data row, so a value
    ''' typed once applies to all those rows.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim i As Integer
        Dim s1 As Double

        ' Num counts rows from the top until the first row whose X through AP are all zero, the
        ' same end marker the save code uses. With three filled rows followed by a zero row, Num
        ' is 3 and only rows 0 to 2 are updated.
        Num = 0
        Num2 = DataGridView1.RowCount
        For i = 0 To Num2 - 1
            Xv = DataGridView1.Item(1, i).Value
            Yv = DataGridView1.Item(2, i).Value
            Zv = DataGridView1.Item(3, i).Value
            W1v = DataGridView1.Item(4, i).Value
            W2v = DataGridView1.Item(5, i).Value
            W3v = DataGridView1.Item(6, i).Value
            APv = DataGridView1.Item(7, i).Value
            If Xv = 0 And Yv = 0 And Zv = 0 And W1v = 0 And W2v = 0 And W3v = 0 And APv = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next i
        ' With no data rows nothing is filled. Otherwise the row count is shown before any column
        ' changes.
        If Num = 0 Then
            If English = True Then
                MsgBox("There is no Cutting data.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Exit Sub
        Else
            If English = True Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If
        Try
        ' s1 is a Double, so each box's text is converted on assignment. Text that does not
        ' convert throws and the Catch shows the message; columns filled from earlier boxes keep
        ' their new values.
        If txtZ.Text <> "" Then
            s1 = txtZ.Text
            For i = 0 To Num - 1
                DataGridView1.Item(3, i).Value = s1
            Next i
        End If
        If txtW1.Text <> "" Then
            s1 = txtW1.Text
            For i = 0 To Num - 1
                DataGridView1.Item(4, i).Value = s1
            Next i
        End If
        If txtW2.Text <> "" Then
            s1 = txtW2.Text
            For i = 0 To Num - 1
                DataGridView1.Item(5, i).Value = s1
            Next i
        End If
        If txtW3.Text <> "" Then
            s1 = txtW3.Text
            For i = 0 To Num - 1
                DataGridView1.Item(6, i).Value = s1
            Next i
        End If
        If txtAP.Text <> "" Then
            s1 = txtAP.Text
            For i = 0 To Num - 1
                DataGridView1.Item(7, i).Value = s1
            Next i
        End If
        If txtL1.Text <> "" Then
            s1 = txtL1.Text
            For i = 0 To Num - 1
                DataGridView1.Item(8, i).Value = s1
            Next i
        End If
        If txtL2.Text <> "" Then
            s1 = txtL2.Text
            For i = 0 To Num - 1
                DataGridView1.Item(9, i).Value = s1
            Next i
        End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Appends rows read from a chosen file to the grid, one row for each line that GetData or
    ''' GetData2 accepts.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim ret As String
        Dim astr As String
        Dim A(10) As Double
        Dim Unit As Double
        Dim cnt, cnt0, cmd As Integer
        Try
            ' DataUnit and NCflag are taken from the radio buttons at click time, so the read
            ' follows the current choice rather than the one loaded at startup.
            If rbnUnit1.Checked = True Then
                DataUnit = 1
            ElseIf rbnUnit1000.Checked = True Then
                DataUnit = 2
            Else
                DataUnit = 3
            End If
            If rbnNC.Checked = True Then
                NCflag = 1
            Else
                NCflag = 0
            End If


            Dim Result As DialogResult = OpenFileDialog1.ShowDialog()
            If Result = DialogResult.Cancel Then
                Exit Sub
            Else
                ret = OpenFileDialog1.FileName
            End If


            ' Unit is the scale passed to the parsers: 0.001 for code 2, 0.01 for code 3, and 1.0
            ' otherwise.
            If DataUnit = 2 Then
                Unit = 0.001
            ElseIf DataUnit = 3 Then
                Unit = 0.01
            Else
                Unit = 1.0
            End If

            ' Ssr is a shared reader; it is closed after the loop and again in the Catch.
            Ssr = New System.IO.StreamReader(ret)

            ' cnt starts at RowCount - 1, and each new row's cells are written at index cnt right
            ' after Rows.Add, so the code relies on the added row taking that index. cnt - cnt0 is
            ' the number of rows added, which is reported at the end.
            cnt = DataGridView1.RowCount - 1
            cnt0 = cnt
            Do
                astr = Ssr.ReadLine
                If astr Is Nothing Then
                    Exit Do
                End If
                ' For NC data, three values go to X, Y and Z. A line giving all three as zero is
                ' skipped, which keeps the zero end marker out of the list.
                If NCflag = 1 Then
                    If GetData(Unit, NCflag, astr, 3, A) = True Then
                        If A(1) = 0 And A(2) = 0 And A(3) = 0 Then
                        Else
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(1, cnt).Value = A(1)
                            DataGridView1.Item(2, cnt).Value = A(2)
                            DataGridView1.Item(3, cnt).Value = A(3)
                            cnt = cnt + 1
                        End If
                    End If
                Else
                    ' Other files pass 10 as the value count. cmd 0 fills all ten columns starting
                    ' with the angle; any other cmd fills only X, Y and Z.
                    If GetData2(Unit, NCflag, astr, 10, A, cmd) = True Then
                        DataGridView1.Rows.Add()
                        If cmd = 0 Then
                            DataGridView1.Item(0, cnt).Value = A(1)
                            DataGridView1.Item(1, cnt).Value = A(2)
                            DataGridView1.Item(2, cnt).Value = A(3)
                            DataGridView1.Item(3, cnt).Value = A(4)
                            DataGridView1.Item(4, cnt).Value = A(5)
                            DataGridView1.Item(5, cnt).Value = A(6)
                            DataGridView1.Item(6, cnt).Value = A(7)
                            DataGridView1.Item(7, cnt).Value = A(8)
                            DataGridView1.Item(8, cnt).Value = A(9)
                            DataGridView1.Item(9, cnt).Value = A(10)
                        Else
                            DataGridView1.Item(1, cnt).Value = A(1)
                            DataGridView1.Item(2, cnt).Value = A(2)
                            DataGridView1.Item(3, cnt).Value = A(3)
                        End If
                        cnt = cnt + 1
                    End If
                End If
            Loop While astr IsNot Nothing
            Ssr.Close()
            If English = True Then
                MsgBox((cnt - cnt0) & " lines are read.")
            Else
                MsgBox((cnt - cnt0) & " 件読み込みました。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Ssr.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Empties the grid and the bulk-entry boxes; the settings and path fields are kept.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
        txtZ.Text = ""
        txtW1.Text = ""
        txtW2.Text = ""
        txtW3.Text = ""
        txtAP.Text = ""
        txtL1.Text = ""
        txtL2.Text = ""
    End Sub

    ''' <summary>
    ''' Highlights the cell being edited and saves its colors in OrgColorB and OrgColorF so
    ''' CellEndEdit can restore them. Both handlers locate the cell through CurrentCellAddress
    ''' rather than the event arguments, so they rely on the current cell being the one edited.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim cx, cy As Integer

        cx = DataGridView1.CurrentCellAddress.X
        cy = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1.Item(cx, cy).Style.BackColor
        OrgColorF = DataGridView1.Item(cx, cy).Style.ForeColor

        DataGridView1.Item(cx, cy).Style.BackColor = Color.Aqua
        DataGridView1.Item(cx, cy).Style.ForeColor = Color.DarkBlue

    End Sub

    ''' <summary>
    ''' Puts back the colors saved in DataGridView1_CellBeginEdit for the current cell.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim cx, cy As Integer

        cx = DataGridView1.CurrentCellAddress.X
        cy = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(cx, cy).Style.BackColor = OrgColorB
        DataGridView1.Item(cx, cy).Style.ForeColor = OrgColorF

    End Sub

    ''' <summary>
    ''' Inserts a row above the current cell's row, with 0 in the angle column, and shifts later
    ''' rows down. The other cells of the new row are given no value.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim stp As Integer
        Dim dat As Object = "0"

        stp = DataGridView1.CurrentCell.RowIndex

        DataGridView1.Rows.Insert(stp, New Object() {dat})

    End Sub

    ''' <summary>
    ''' Builds FilePath from the folder and roughing name, then opens it in the external program
    ''' UseEditor; BtnDisp_Click later checks and plots that same path. The path is quoted so that
    ''' names with spaces reach the editor as one argument.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        Else
            FilePath = txtDir.Text & "\" & txtFile.Text
        End If
        Shell(UseEditor & " " & """" & FilePath & """" & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Same as btnEditR_Click for the roughing check name, storing the path in FilePath3 for
    ''' BtnDisp3_Click.
    ''' </summary>
    Private Sub btnEditRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRC.Click
        If txtDir.Text = "" Or txtFileC.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        Else
            FilePath3 = txtDir.Text & "\" & txtFileC.Text
        End If
        Shell(UseEditor & " " & """" & FilePath3 & """" & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Same as btnEditR_Click for the finish name, storing the path in FilePath2 for
    ''' BtnDisp2_Click.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        Else
            FilePath2 = txtDir.Text & "\" & txtFile2.Text
        End If
        Shell(UseEditor & " " & """" & FilePath2 & """" & " ", AppWinStyle.NormalFocus)
    End Sub
    ''' <summary>
    ''' Same as btnEditR_Click for the finish check name, storing the path in FilePath4 for
    ''' BtnDisp4_Click.
    ''' </summary>
    Private Sub btnEditFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFC.Click
        If txtDir.Text = "" Or txtFileC2.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        Else
            FilePath4 = txtDir.Text & "\" & txtFileC2.Text
        End If
        Shell(UseEditor & " " & """" & FilePath4 & """" & " ", AppWinStyle.NormalFocus)
    End Sub

#End Region

End Class
