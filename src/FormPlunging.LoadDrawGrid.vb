' Keeps the plunging form's settings and cut-data grid between sessions, lets the user build and
' edit that grid, and opens or plots the NC files named on the form. Loading fills the text boxes,
' radio buttons and seven grid columns (direction letter, X, Y, Z, W, L1, L2) from two files in
' the startup folder, and closing writes the same items back in the same order. btnRead_Click
' parses an external text file line by line through GetData or GetDataS and appends rows. The edit
' handlers build FilePath, FilePath2 and FilePath3, which the display handlers test before
' plotting. Saving and btnInputZ_Click both treat the first row whose X, Y, Z and W are all zero
' as the end of the data.
Imports System.IO

Partial Public Class FormPlunging
    Inherits System.Windows.Forms.Form

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        ' Seeding the dialog with the current folder makes it open there; cancelling leaves txtDir
        ' unchanged.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, so leaving through this button still saves the settings and
        ' the grid.
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, however the form is left. A write error only shows a message, because
    ''' e.Cancel is never set, so the form still closes.
    ''' </summary>
    Private Sub FormPlunging_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer
        Dim strData As String
        Try
            ' Plunging.ini is one value per line in a fixed order. FormPlunging_Load reads it back
            ' by position, so any added, removed or reordered line must change in both places.
            Dim wfile As New System.IO.StreamWriter(Curdr & "\" & "Plunging.ini")
            wfile.WriteLine(txtDia.Text)
            wfile.WriteLine(txtD.Text)
            wfile.WriteLine(txtPitch.Text)
            wfile.WriteLine(txtFeed.Text)
            wfile.WriteLine(txtSpeed.Text)
            wfile.WriteLine(txtDia2.Text)
            wfile.WriteLine(txtD2.Text)
            wfile.WriteLine(txtPitch2.Text)
            wfile.WriteLine(txtFeed2.Text)
            wfile.WriteLine(txtSpeed2.Text)
            wfile.WriteLine(txtFeed3.Text)
            wfile.WriteLine(txtZrapid.Text)
            wfile.WriteLine(txtZFchange.Text)
            ' Each radio pair is stored as 1 or 0 for its first button only; on load any other
            ' value checks the other button of the pair.
            If rdbTwo.Checked = True Then
                wfile.WriteLine("1")
            Else
                wfile.WriteLine("0")
            End If
            If RdoBtnYes.Checked = True Then
                wfile.WriteLine("1")
            Else
                wfile.WriteLine("0")
            End If
            ' Unit codes: 1 for rbnUnit1, 2 for rbnUnit1000 and 3 for rbnUnit100. FormPlunging_Load
            ' and btnRead_Click depend on the same mapping.
            If rbnUnit1.Checked = True Then
                wfile.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                wfile.WriteLine("2")
            Else
                wfile.WriteLine("3")
            End If
            If rbnNC.Checked = True Then
                wfile.WriteLine("1")
            Else
                wfile.WriteLine("0")
            End If
            wfile.WriteLine(txtDir.Text)
            wfile.WriteLine(txtFile.Text)
            wfile.WriteLine(txtFile2.Text)
            wfile.WriteLine(txtFileC.Text)
            wfile.WriteLine(txtFileC2.Text)

            wfile.Close()


            'データ１
            Using swfile As New System.IO.StreamWriter(Curdr & "\" & "PlungingData.ini")
            ' Rows are saved in grid order up to the first row whose X, Y, Z and W are all zero;
            ' that row and all later rows are not written. L1 and L2 play no part in the test.
            ' Example: rows (R,10,5,0,3), (0,0,0,0), (L,4,4,1,2) save only the first row.
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                strc1 = (DataGridView1(0, i).Value)
                Xv = (DataGridView1(1, i).Value)
                Yv = (DataGridView1(2, i).Value)
                Zv = (DataGridView1(3, i).Value)
                Wv = (DataGridView1(4, i).Value)
                L1v = (DataGridView1(5, i).Value)
                L2v = (DataGridView1(6, i).Value)
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 Then
                    Exit For
                End If
                ' Upper-casing means a direction typed as "r" is saved and reloaded as "R".
                ch1 = strc1.ToUpper
                ' One space-separated line per row: the direction letter, then X, Y, Z, W, L1 and
                ' L2. FormPlunging_Load splits on a single space, so a value must not contain a
                ' space.
                strData = ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & L1v & " " & L2v
                swfile.WriteLine(strData)
            Next
            swfile.Close()
            End Using

        Catch ex As System.Exception
            ' Both files are written inside one Try, so a failure on either shows the same message
            ' naming both files.
            If English Then
                MsgBox(Curdr & "Plunging.ini or PlungingData.ini file is can't Write." & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "Plunging.ini または、PlungingData.iniファイルが書き込めません。" & vbNewLine & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    Private Sub FormPlunging_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Curdr must be set before the ini files are looked up here, and FormPlunging_FormClosing
        ' writes to the same folder.
        Curdr = Application.StartupPath
        Try
            ' A missing file leaves every control with its designer value. The reads follow the
            ' write order in FormClosing exactly: 13 text boxes, four codes, then five paths.
            If System.IO.File.Exists(Curdr & "\" & "Plunging.ini") = True Then
                Dim rfile As New System.IO.StreamReader(Curdr & "\" & "Plunging.ini")
                txtDia.Text = rfile.ReadLine
                txtD.Text = rfile.ReadLine
                txtPitch.Text = rfile.ReadLine
                txtFeed.Text = rfile.ReadLine
                txtSpeed.Text = rfile.ReadLine
                txtDia2.Text = rfile.ReadLine
                txtD2.Text = rfile.ReadLine
                txtPitch2.Text = rfile.ReadLine
                txtFeed2.Text = rfile.ReadLine
                txtSpeed2.Text = rfile.ReadLine
                txtFeed3.Text = rfile.ReadLine
                txtZrapid.Text = rfile.ReadLine
                txtZFchange.Text = rfile.ReadLine
                ' The four codes sit between the text boxes and the paths; each is tested against
                ' 1 (and DataUnit also against 2) to choose which radio button is checked.
                Way2 = rfile.ReadLine()
                G92 = rfile.ReadLine()
                DataUnit = rfile.ReadLine()
                NCflag = rfile.ReadLine
                If Way2 = 1 Then
                    rdbTwo.Checked = True
                Else
                    rdbOne.Checked = True
                End If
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

                ' The folder and the four file names come last, after the codes.
                txtDir.Text = rfile.ReadLine
                txtFile.Text = rfile.ReadLine
                txtFile2.Text = rfile.ReadLine
                txtFileC.Text = rfile.ReadLine
                txtFileC2.Text = rfile.ReadLine
                rfile.Close()
            End If


            ' Each line is split on single spaces and must give at least seven fields with numbers
            ' in fields 1 to 6. A bad line throws into the Catch: rows already added stay, and the
            ' English captions below are not applied.
            If System.IO.File.Exists(Curdr & "\" & "PlungingData.ini") = True Then
                Using rfile As New System.IO.StreamReader(Curdr & "\" & "PlungingData.ini")
                Dim str As String
                Dim data() As String
                Dim rno As Integer
                rno = 0
                Do
                    str = rfile.ReadLine()
                    If str Is Nothing Then Exit Do
                    data = str.Split(" "c)
                    DataGridView1.Rows.Add()
                    ' CChar keeps only the first character of the direction field.
                    DataGridView1(0, rno).Value = CChar(data(0))
                    DataGridView1(1, rno).Value = CDbl(data(1))
                    DataGridView1(2, rno).Value = CDbl(data(2))
                    DataGridView1(3, rno).Value = CDbl(data(3))
                    DataGridView1(4, rno).Value = CDbl(data(4))
                    DataGridView1(5, rno).Value = CDbl(data(5))
                    DataGridView1(6, rno).Value = CDbl(data(6))
                    ' rno is the index of the row just added, so it counts lines read starting at
                    ' 0.
                    rno = rno + 1
                Loop
                rfile.Close()
                End Using
            End If


            ' Captions change only when English is True; otherwise the designer's captions stay.
            If English = True Then
                Me.Text = "Plunging Cutter milling  TOOL CENTER"

                Label1.Text = "PLUNGING (CENTER)"
                Label19.Text = "Height of Rapid Move"
                Label40.Text = "Distance of Check(CH)"

                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Remainder :"
                Label39.Text = "Pitch Rate :"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"

                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :"
                Label26.Text = "Remainder :"
                Label25.Text = "Pitch Rate :"
                Label32.Text = "Feed Rate :"
                Label28.Text = "Spindle Speed :"


                Label78.Text = "Back Feed"
                rdbOne.Text = "1 Way"
                rdbTwo.Text = "2 Way"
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

                ' Only columns 0, 4, 5 and 6 get new headers; X, Y and Z keep theirs.
                DataGridView1.Columns(0).HeaderText = "Cut Direction"
                DataGridView1.Columns(4).HeaderText = "Width (W)"
                DataGridView1.Columns(5).HeaderText = "Rough Leng(L1)"
                DataGridView1.Columns(6).HeaderText = "Finish Leng(L2)"

            End If
        Catch ex As System.Exception
            If English Then
                MsgBox(Curdr & "\" & "Plunging.ini or " & "\" & "PlungingData.ini can't read." & vbNewLine & ex.Message)
            Else
                MsgBox(Curdr & "\" & "Plunging.iniまたは、" & "\" & "PlungingData.iniファイルが読めません。" & vbNewLine & ex.Message)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' The four display handlers share one pattern: analysis(0) must return True, the file must
    ''' exist, CutRR is set, ncplot1 must not return 1, then the graph form is shown. They differ
    ''' only in the path, in CutR or CutR2 and in the messages.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Dim fs1 As New FormGraphSokumen()

        If analysis(0) = False Then
            Exit Sub
        End If

        ' FilePath is assigned in btnEditR_Click in this file; the existence test stops here when
        ' it does not name a file.
        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' CutRR is set before ncplot1 is called; the roughing and rough-check handlers use CutR,
        ' the two finish handlers CutR2.
        CutRR = CutR

        Dim ret As Integer = ncplot1(FilePath)
        ' Only a return of 1 counts as an error; any other value goes on to the graph.
        If ret = 1 Then
            If English Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so Dispose follows.
        fs1.ShowDialog()
        fs1.Dispose()

    End Sub

    ''' <summary>
    ''' Same steps as BtnDisp_Click with FilePath2, set in btnEditF_Click, and CutR2.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim fs1 As New FormGraphSokumen()

        If analysis(0) = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        CutRR = CutR2
        Dim ret As Integer = ncplot1(FilePath2)
        If ret = 1 Then
            If English Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        fs1.ShowDialog()
        fs1.Dispose()

    End Sub

    ''' <summary>
    ''' Same steps as BtnDisp_Click with FilePath3, set in btnEditRC_Click, and CutR.
    ''' </summary>
    Private Sub BtnDisp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp3.Click
        Dim fs1 As New FormGraphSokumen()

        If analysis(0) = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Roughing Check NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        CutRR = CutR
        Dim ret As Integer = ncplot1(FilePath3)
        If ret = 1 Then
            If English Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        fs1.ShowDialog()
        fs1.Dispose()

    End Sub

    ''' <summary>
    ''' Same steps as BtnDisp_Click with FilePath4 and CutR2.
    ''' </summary>
    Private Sub BtnDisp4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp4.Click
        Dim fs1 As New FormGraphSokumen()

        If analysis(0) = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(FilePath4) = False Then
            If English Then
                MessageBox.Show("There is no Finish Check NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上チェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        CutRR = CutR2
        Dim ret As Integer = ncplot1(FilePath4)
        If ret = 1 Then
            If English Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        fs1.ShowDialog()
        fs1.Dispose()

    End Sub


    ''' <summary>
    ''' Counts the filled rows with the same all-zero stop test as FormClosing, then copies each
    ''' non-blank box into that column of every counted row. Example: three filled rows then a zero
    ''' row, txtZ "-5": Z of rows 0 to 2 becomes -5 and later rows are untouched.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim i As Integer
        Dim v As Double

        ' Num and Num2 are shared fields reset here; Num then limits every fill loop below.
        Num = 0
        Num2 = DataGridView1.RowCount

        For i = 0 To Num2 - 1
            Xv = (DataGridView1(1, i).Value)
            Yv = (DataGridView1(2, i).Value)
            Zv = (DataGridView1(3, i).Value)
            Wv = (DataGridView1(4, i).Value)
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next

        ' With no filled rows nothing is changed; otherwise the count is shown before any column
        ' is filled.
        If Num = 0 Then
            If English Then
                MsgBox("There is no Cutting data.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        Else
            If English Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If

        ' A blank box leaves its column unchanged. A non-blank box must parse as a number; CDbl
        ' throws otherwise, and the Catch shows its message.
        Try
        If txtZ.Text <> "" Then
            v = CDbl(txtZ.Text)
            For i = 0 To Num - 1
                DataGridView1(3, i).Value = v
            Next
        End If

        If txtW.Text <> "" Then
            v = CDbl(txtW.Text)
            For i = 0 To Num - 1
                DataGridView1(4, i).Value = v
            Next
        End If

        If txtL1.Text <> "" Then
            v = CDbl(txtL1.Text)
            For i = 0 To Num - 1
                DataGridView1(5, i).Value = v
            Next
        End If

        If txtL2.Text <> "" Then
            v = CDbl(txtL2.Text)
            For i = 0 To Num - 1
                DataGridView1(6, i).Value = v
            Next
        End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        Dim filename, str As String
        Dim Backdt(7) As Double
        Dim tani As Double
        Dim i, i0 As Integer
        Dim isstat As Integer
        Try

            ' The unit and NC choices are read from the radio buttons at click time, so they
            ' override the values loaded at start.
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


            If Me.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            filename = Me.OpenFileDialog1.FileName

            ' tani is handed to both parsers: 0.001 for rbnUnit1000, 0.01 for rbnUnit100 and 1 for
            ' rbnUnit1.
            If DataUnit = 2 Then
                tani = 0.001
            ElseIf DataUnit = 3 Then
                tani = 0.01
            Else
                tani = 1
            End If

            ' Ssr is a shared field; it is closed after the loop and again in the Catch.
            Ssr = New StreamReader(filename)
            ' Rows.Add is expected to put each new row at index i, so i starts one below RowCount.
            ' i counts every filled row, including rows already in the grid; the message below
            ' shows only the rows added, i - i0.
            i = DataGridView1.RowCount - 1
            i0 = i
            Do
                str = Ssr.ReadLine()
                If str Is Nothing Then Exit Do

                ' NC mode asks GetData for three values, and a row gets only X, Y and Z;
                ' direction, W, L1 and L2 stay empty.
                If NCflag = 1 Then
                    If GetData(tani, NCflag, str, 3, Backdt) Then
                        ' Lines whose X, Y and Z are all zero are skipped. Such a row would
                        ' otherwise end the data in FormClosing and btnInputZ_Click.
                        If Backdt(1) <> 0 Or Backdt(2) <> 0 Or Backdt(3) <> 0 Then
                            DataGridView1.Rows.Add()
                            DataGridView1(1, i).Value = Backdt(1)
                            DataGridView1(2, i).Value = Backdt(2)
                            DataGridView1(3, i).Value = Backdt(3)
                            i = i + 1
                        End If
                    End If
                Else
                    ' Other files use GetDataS with room for six values. isstat 1 means the line
                    ' held an X or Y letter and gives coordinates only; isstat 0 means a
                    ' direction-letter line whose numbers fill columns 1 to 6.
                    If GetDataS(tani, str, ch1, 6, Backdt, isstat) Then
                        If isstat = 1 Then
                            If Backdt(1) <> 0 Or Backdt(2) <> 0 Or Backdt(3) <> 0 Then
                                DataGridView1.Rows.Add()
                                DataGridView1(1, i).Value = Backdt(1)
                                DataGridView1(2, i).Value = Backdt(2)
                                DataGridView1(3, i).Value = Backdt(3)
                                i = i + 1
                            End If
                        Else
                            ' Direction-letter rows are added even when all their numbers are
                            ' zero, and ch1 holds the letter GetDataS normalised.
                            DataGridView1.Rows.Add()
                            DataGridView1(0, i).Value = ch1

                            DataGridView1(1, i).Value = Backdt(1)
                            DataGridView1(2, i).Value = Backdt(2)
                            DataGridView1(3, i).Value = Backdt(3)
                            DataGridView1(4, i).Value = Backdt(4)

                            DataGridView1(5, i).Value = Backdt(5)
                            DataGridView1(6, i).Value = Backdt(6)
                            i = i + 1
                        End If

                    End If
                End If
            Loop While str IsNot Nothing
            Ssr.Close()   'close file
            If English Then
                ' i also counts the rows that were already present, so i - i0 is the number added
                ' by this read.
                MsgBox(CStr(i - i0) & " lines are read.")
            Else
                MsgBox(CStr(i - i0) & " 件読み込みました。")
            End If
        Catch ex As System.Exception
            ' Rows added before an error stay in the grid.
            MsgBox(ex.Message)
            Ssr.Close()   'close file
        End Try
    End Sub

    ''' <summary>
    ''' Only the grid and the four fill boxes are cleared; nothing is written to disk until the form
    ''' closes.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
        txtZ.Text = ""
        txtW.Text = ""
        txtL1.Text = ""
        txtL2.Text = ""
    End Sub

    ''' <summary>
    ''' Parses one text line into Out(1) to Out(Nb) and returns True when at least one number was
    ''' counted in n. A line holding "X" or "Y" is read by axis letter (istat 1); any other line
    ''' must start with L, R, T or B in either case, stored upper-case in CH1, and its numbers fill
    ''' Out in order (istat 0). Out must have at least Nb + 1 elements, since index 0 also receives
    ''' values.
    ''' </summary>
    Public Function GetDataS(ByVal tani As Double, ByVal StrLine As String, _
                             ByRef CH1 As Char, ByVal Nb As Integer, _
                             ByRef Out() As Double, ByRef istat As Integer) As Boolean

        Dim i, n, j, k As Integer
        Dim c As Integer

        n = 0
        i = 0

        ' An empty line, or one starting with "(", returns False and leaves Out untouched.
        If StrLine.Length = 0 OrElse StrLine.Substring(i, 1) = "(" Then
            GoTo L0
        End If

        ' Zeroing first means axes missing from the line read as 0: "X10" leaves Out(2) and Out(3)
        ' at 0, which btnRead_Click's all-zero test relies on.
        For j = 1 To Nb
            Out(j) = 0.0
        Next

        k = StrLine.Length

        Dim Xn As Integer = 0
        Dim Yn As Integer = 0
        ' InStr is 1-based and returns 0 when the letter is absent, so istat is 0 only when
        ' neither X nor Y appears.
        Xn = InStr(StrLine, "X")
        Yn = InStr(StrLine, "Y")
        If Xn = 0 And Yn = 0 Then
            istat = 0
        Else
            istat = 1
        End If


        If istat = 0 Then
            ' CH1 is overwritten with the first character even when it then proves not to be a
            ' direction letter.
            CH1 = StrLine.Substring(i, 1)
            Select Case CH1
                Case "L", "l"
                    CH1 = "L"
                    c = 1
                Case "R", "r"
                    CH1 = "R"
                    c = 1
                Case "T", "t"
                    CH1 = "T"
                    c = 1
                Case "B", "b"
                    CH1 = "B"
                    c = 1
            End Select

            ' A line with no X or Y and another first character returns False here, with Out(1) to
            ' Out(Nb) already zeroed.
            If c = 0 Then
                GoTo L0
            End If
            ' Scanning starts after the direction letter.
            i = 1
        End If


        Dim nmem As Integer
        Dim chg As Integer = 0
        ' Stops at the end of the line or once Nb numbers are counted; other characters, such as
        ' spaces or "G", are passed over by the i += 1 below.
        Do While (i < k) And (n < Nb)

            nmem = Asc(StrLine.Substring(i, 1))

            Select Case nmem
                Case Asc("X")    ' X axis---
                    chg = 1

                Case Asc("Y")    ' Y axis---
                    chg = 2

                Case Asc("Z")    ' Z axis---
                    chg = 3

                ' These codes are "+", "-", "." and the digits "0" to "9", i.e. the characters
                ' that can start a number.
                Case 43, 45, 46, 48 To 57
                    ' In letter mode each number takes the next slot: for "R 10 5 -2 3 20 18",
                    ' "10" goes to Out(1) and "18" to Out(6), and n reaches 6.
                    If istat = 0 Then
                        chg = chg + 1
                        n += 1
                    End If
                    Call GetNumeric(StrLine, k, i, Out(chg), (tani))
                    ' In axis mode only a number after X, Y or Z is counted, and chg returns to 0.
                    ' For "G01 X10 Y5", "01" is read into Out(0) and not counted, then Out(1) and
                    ' Out(2) are filled and n is 2.
                    If istat = 1 Then
                        If chg > 0 Then
                            chg = 0
                            n = n + 1
                        End If

                    End If
                    ' Continue Do skips i += 1, so the loop depends on GetNumeric moving i past
                    ' the number it read.
                    Continue Do

            End Select
            i += 1
        Loop

L0:
        ' The GoTo jumps arrive here with n still 0, so they always return False.
        If (n = 0) Then
            GetDataS = False
        Else
            GetDataS = True
        End If

    End Function

    ''' <summary>
    ''' Highlights the cell being edited, keeping its old colours in the shared OrgColorB and
    ''' OrgColorF for CellEndEdit to restore. Both handlers find the cell through CurrentCellAddress
    ''' rather than e, so they must keep using the same lookup.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim rowNo, colNo As Integer
        colNo = DataGridView1.CurrentCellAddress.X
        rowNo = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1(colNo, rowNo).Style.BackColor
        OrgColorF = DataGridView1(colNo, rowNo).Style.ForeColor
        DataGridView1(colNo, rowNo).Style.BackColor = Color.Aqua
        DataGridView1(colNo, rowNo).Style.ForeColor = Color.DarkBlue

    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim rowNo, colNo As Integer
        colNo = DataGridView1.CurrentCellAddress.X
        rowNo = DataGridView1.CurrentCellAddress.Y
        DataGridView1(colNo, rowNo).Style.BackColor = OrgColorB
        DataGridView1(colNo, rowNo).Style.ForeColor = OrgColorF

    End Sub

    ''' <summary>
    ''' Inserts a row above the current cell, with "0" in its first column and the other cells
    ''' empty.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim rowNo As Integer
        Dim inContent As Object
        rowNo = DataGridView1.CurrentCell.RowIndex
        inContent = "0"
        DataGridView1.Rows.Insert(rowNo, inContent)
    End Sub

    ''' <summary>
    ''' Each edit button needs both the folder and its file name, joins them with a backslash into a
    ''' shared path that the display handlers also read, and opens that file with UseEditor.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        FilePath = txtDir.Text & "\" & txtFile.Text

        ' The quotes keep a path with spaces as one argument; Shell starts the editor and returns
        ' without waiting for it.
        Shell(UseEditor & " " & """" & FilePath & """" & " ", vbNormalFocus)

    End Sub

    Private Sub btnEditRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRC.Click

        If txtDir.Text = "" Or txtFileC.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        ' FilePath3 is the path BtnDisp3_Click checks and plots.
        FilePath3 = txtDir.Text & "\" & txtFileC.Text

        Shell(UseEditor & " " & """" & FilePath3 & """" & " ", vbNormalFocus)
    End Sub

    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Exit Sub
        End If

        ' FilePath2 is the path BtnDisp2_Click checks and plots.
        FilePath2 = txtDir.Text & "\" & txtFile2.Text

        Shell(UseEditor & " " & """" & FilePath2 & """" & " ", vbNormalFocus)
    End Sub

End Class
