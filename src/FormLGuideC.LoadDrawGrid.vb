' Runs a Windows Forms dialog that holds a table of cut points, each a direction letter followed
' by X, Y, Z, two widths and two lengths, together with tool, feed and output-file settings. Load
' restores the settings and the table from two text files in the startup folder, and FormClosing
' writes them back in the same fixed line order, so the two routines must always change together.
' The table is filled by typing, by importing a file through GetDataS or GetData, or by copying
' one value down a column. The edit and display buttons pass file paths and the CutRR and SNo
' flags through shared variables to ncplot1 and the graph form.
Option Explicit On

Imports System.IO

Partial Public Class FormLGuideC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the folder browser on the folder already typed in, so the user starts from the current
    ''' choice. On Cancel the text box is left unchanged.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The settings file is a fixed sequence of lines. It holds 15 text values, then the G92, unit
    ''' and NC flags as digits, then the folder and four file names. FormLGuideC_Load reads it back
    ''' by position, so a line added or moved here must be added or moved there as well.
    ''' </summary>
    Private Sub FormLGuideC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        '終了時の処理

        Try
            Dim i As Integer

            Dim sw As New StreamWriter(Curdr & "\LGuideC.ini")
            sw.WriteLine(txtDia.Text)
            sw.WriteLine(txtD.Text)
            sw.WriteLine(txtPitch.Text)
            sw.WriteLine(txtFeed.Text)
            sw.WriteLine(txtSpeed.Text)
            sw.WriteLine(txtDia2.Text)
            sw.WriteLine(txtD2.Text)
            sw.WriteLine(txtKaisu.Text)
            sw.WriteLine(txtFeed2.Text)
            sw.WriteLine(txtSpeed2.Text)
            sw.WriteLine(txtFeed3.Text)
            sw.WriteLine(txtZrapid.Text)
            sw.WriteLine(txtApproach.Text)
            sw.WriteLine(txtZFchange.Text)
            sw.WriteLine(txtZFchange2.Text)
            ' Each radio group is stored as a digit. The unit group uses 1, 2 or 3, which Load
            ' maps back to rbnUnit1, rbnUnit1000 and rbnUnit100.
            If RdoBtnYes.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            If rbnUnit1.Checked = True Then
                sw.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                sw.WriteLine("2")
            Else
                sw.WriteLine("3")
            End If
            If rbnNC.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            sw.WriteLine(txtDir.Text)
            sw.WriteLine(txtFile.Text)
            sw.WriteLine(txtFile2.Text)
            sw.WriteLine(txtFileC.Text)
            sw.WriteLine(txtFileC2.Text)
            sw.Close()

            ' Writes each grid row as eight space-separated fields: the direction letter and then
            ' seven numbers. Load splits on single spaces, so a field must not itself contain a
            ' space.
            Using sw1 As New StreamWriter(Curdr & "\LGuideDataC.ini")
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                strc1 = DataGridView1.Item(0, i).Value
                ' An empty direction cell is saved as "0". This matches the placeholder that
                ' btnInsert_Click puts in new rows.
                If strc1 Is Nothing Then strc1 = "0"
                Xv = DataGridView1.Item(1, i).Value
                Yv = DataGridView1.Item(2, i).Value
                Zv = DataGridView1.Item(3, i).Value
                Wv = DataGridView1.Item(4, i).Value
                W2v = DataGridView1.Item(5, i).Value
                L1v = DataGridView1.Item(6, i).Value
                L2v = DataGridView1.Item(7, i).Value
                ' Saving stops at the first row whose X, Y, Z, W1 and W2 are all zero. Any rows
                ' after such a row are not written. btnInputZ_Click uses the same test to count
                ' rows.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then Exit For

                ch1 = strc1.ToUpper

                sw1.WriteLine(ch1 & " " & Xv & " " & Yv & " " & Zv & " " & _
                              Wv & " " & W2v & " " & L1v & " " & L2v)
            Next

            sw1.Close()
            End Using

        Catch ex As Exception
            If English = True Then
                ' Any write failure lands here. Because e.Cancel is not set, the form still
                ' closes, and values not yet written are lost.
                MsgBox(Curdr & "LGuideC.ini or LGuideDataC.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "LGuideC.ini または、LGuideDataC.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Settings are read from the executable's folder (Curdr). Each file is read only if it exists,
    ''' so a first run starts with the designer defaults.
    ''' </summary>
    Private Sub FormLGuideC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '起動時処理

        Curdr = Application.StartupPath

        Try

            Dim ss1 As String
            Dim ss() As String
            Dim i As Integer

            If File.Exists(Curdr & "\LGuideC.ini") = True Then
                Dim sr As New StreamReader(Curdr & "\LGuideC.ini")

                txtDia.Text = sr.ReadLine
                txtD.Text = sr.ReadLine
                txtPitch.Text = sr.ReadLine
                txtFeed.Text = sr.ReadLine
                txtSpeed.Text = sr.ReadLine
                txtDia2.Text = sr.ReadLine
                txtD2.Text = sr.ReadLine
                txtKaisu.Text = sr.ReadLine
                txtFeed2.Text = sr.ReadLine
                txtSpeed2.Text = sr.ReadLine
                txtFeed3.Text = sr.ReadLine
                txtZrapid.Text = sr.ReadLine
                txtApproach.Text = sr.ReadLine
                txtZFchange.Text = sr.ReadLine
                txtZFchange2.Text = sr.ReadLine
                ' These three lines are the digit flags written by FormClosing. CInt throws on a
                ' missing or non-numeric line, which jumps to the Catch below and skips everything
                ' after it, including the English labels.
                G92 = CInt(sr.ReadLine)
                DataUnit = CInt(sr.ReadLine)
                NCflag = CInt(sr.ReadLine)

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
                    ' Any unit value other than 1 or 2 selects rbnUnit100. This mirrors the "3"
                    ' that the save code writes for that button.
                    rbnUnit100.Checked = True
                End If
                If NCflag = 1 Then
                    rbnNC.Checked = True
                Else
                    rbnNoNC.Checked = True
                End If
                txtDir.Text = sr.ReadLine
                txtFile.Text = sr.ReadLine
                txtFile2.Text = sr.ReadLine
                txtFileC.Text = sr.ReadLine
                txtFileC2.Text = sr.ReadLine

                sr.Close()
            End If

            ' Each line must have at least eight space-separated fields. Fewer fields, or a field
            ' that CDbl cannot parse, raises an exception that ends loading at that row. Rows
            ' already added stay in the grid.
            If File.Exists(Curdr & "\LGuideDataC.ini") = True Then
                Using sr As New StreamReader(Curdr & "\LGuideDataC.ini")

                i = 0
                Do
                    ss1 = sr.ReadLine
                    If ss1 Is Nothing Then Exit Do
                    ss = ss1.Split(" "c)
                    DataGridView1.Rows.Add()
                    ' CChar keeps only the first character of the first field, which is the
                    ' cut-direction letter.
                    DataGridView1.Item(0, i).Value = CChar(ss(0))
                    DataGridView1.Item(1, i).Value = CDbl(ss(1))
                    DataGridView1.Item(2, i).Value = CDbl(ss(2))
                    DataGridView1.Item(3, i).Value = CDbl(ss(3))
                    DataGridView1.Item(4, i).Value = CDbl(ss(4))
                    DataGridView1.Item(5, i).Value = CDbl(ss(5))
                    DataGridView1.Item(6, i).Value = CDbl(ss(6))
                    DataGridView1.Item(7, i).Value = CDbl(ss(7))
                    i = i + 1
                Loop
                sr.Close()
                End Using
            End If

            ' Label text is replaced only when English is set. Otherwise the designer text is
            ' kept. Label11 is assigned twice, and the second value is the one shown.
            If English = True Then
                Me.Text = "L GUIDE  TOOL CENTER"
                Label1.Text = "L GUIDE (TOOL CENTER)"
                Label19.Text = "Rapid Move H"
                Label12.Text = "Approach Length"
                Label6.Text = "Rough G01 Mode"
                Label3.Text = "above"
                Label40.Text = "Finish G01 Mode"
                Label41.Text = "above"
                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Remaiander :"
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
                Label76.Text = "Back Feed Rate"
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
                Label11.Text = "Cutting Method"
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
                DataGridView1.Columns(0).HeaderText = "Cut Direction"
                DataGridView1.Columns(4).HeaderText = "Width1 (W1)"
                DataGridView1.Columns(5).HeaderText = "Width2 (W2)"
                DataGridView1.Columns(6).HeaderText = "Rough Leng(L1)"
                DataGridView1.Columns(7).HeaderText = "Finish Leng(L2)"
            End If

        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "\LGuideC.ini or \LGuideDataC.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\LGuideC.iniまたは、\LGuideDataC.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' analysis(0) must succeed before anything is plotted. The roughing file in FilePath must also
    ''' exist. CutRR takes the roughing value CutR and SNo is 3, and ncplot1 reads these when it
    ''' plots the file.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click

        Dim f As New FormGraphLGuide

        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        Else
            CutRR = CutR
            SNo = 3
            ' A return value of 1 from ncplot1 is treated as a plotting error. In that case the
            ' graph form is not shown.
            If ncplot1(FilePath) = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            ' The graph form is shown modally and disposed as soon as it closes, so each click
            ' creates a fresh graph window.
            f.ShowDialog()
            f.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Same as the roughing display, but it plots FilePath2 with the finish value CutR2 as CutRR.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click

        Dim f As New FormGraphLGuide

        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        Else
            CutRR = CutR2
            SNo = 3
            If ncplot1(FilePath2) = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            f.ShowDialog()
            f.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Plots the roughing check file FilePath3. It uses CutR, like roughing, but sets SNo to 4. SNo
    ''' 3 is used for cutting files and 4 for check files.
    ''' </summary>
    Private Sub BtnDisp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp3.Click

        Dim f As New FormGraphLGuide

        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath3) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing Check NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        Else
            CutRR = CutR
            SNo = 4
            If ncplot1(FilePath3) = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            f.ShowDialog()
            f.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Plots the finish check file FilePath4 with CutR2 and SNo 4, pairing the finish value with
    ''' the check mode.
    ''' </summary>
    Private Sub BtnDisp4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp4.Click

        Dim f As New FormGraphLGuide

        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath4) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish Check NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上チェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        Else
            CutRR = CutR2
            SNo = 4
            If ncplot1(FilePath4) = 1 Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            f.ShowDialog()
            f.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' First counts the leading data rows, stopping at the first all-zero row. It then writes each
    ''' non-empty fill-in box into its column for only those rows: Z into column 3, W into 4, AP
    ''' into 5, L1 into 6 and L2 into 7.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click

        Dim zz As Double
        Dim i As Integer

        Num = 0
        Num2 = DataGridView1.RowCount
        For i = 0 To Num2 - 1
            Xv = DataGridView1.Item(1, i).Value
            Yv = DataGridView1.Item(2, i).Value
            Zv = DataGridView1.Item(3, i).Value
            Wv = DataGridView1.Item(4, i).Value
            W2v = DataGridView1.Item(5, i).Value
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then Exit For
            Num = Num + 1
        Next
        ' With no data rows there is nothing to fill, so the routine stops before reading any
        ' fill-in box.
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

        ' If CDbl fails on one box, the columns already filled from earlier boxes keep their new
        ' values. Later boxes are not applied.
        Try
        If Not txtZ.Text = "" Then
            zz = CDbl(txtZ.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(3, i).Value = zz
            Next
        End If

        If Not txtW.Text = "" Then
            zz = CDbl(txtW.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(4, i).Value = zz
            Next
        End If

        If Not txtAP.Text = "" Then
            zz = CDbl(txtAP.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(5, i).Value = zz
            Next
        End If

        If Not txtL1.Text = "" Then
            zz = CDbl(txtL1.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(6, i).Value = zz
            Next
        End If

        If Not txtL2.Text = "" Then
            zz = CDbl(txtL2.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(7, i).Value = zz
            Next
        End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Imports points from a user-chosen file and appends them to the grid. The radio buttons are
    ''' read into DataUnit and NCflag first, so the parsers see the current choice even if it has
    ''' not been saved.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        Dim fn As String
        Dim ss1 As String
        Dim AA(7) As Double
        Dim tani As Double
        Dim j As Integer, j0 As Integer, Cycle As Integer

        Try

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

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            fn = OpenFileDialog1.FileName

            ' tani is the scale applied to every number read. For example, with DataUnit 2
            ' (rbnUnit1000), a value of 1500 becomes 1.5, and with DataUnit 3 it becomes 15.
            If DataUnit = 2 Then
                tani = 1 / 1000
            ElseIf DataUnit = 3 Then
                tani = 1 / 100
            Else
                tani = 1
            End If

            'ファイルオープン
            Ssr = New StreamReader(fn)

            ' New rows are appended after those already in the grid; the count shown at the end
            ' leaves those out.
            j = DataGridView1.RowCount - 1
            j0 = j
            Do
                ss1 = Ssr.ReadLine()
                If ss1 Is Nothing Then Exit Do  'ファイルが終わり

                ' In NC mode GetData extracts only X, Y and Z. A line whose three values are all
                ' zero is skipped, which keeps the zero-row end marker out of the grid.
                If NCflag = 1 Then
                    If GetData(tani, NCflag, ss1, 3, AA) = True Then
                        If AA(1) = 0 And AA(2) = 0 And AA(3) = 0 Then
                        Else
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(1, j).Value = AA(1)
                            DataGridView1.Item(2, j).Value = AA(2)
                            DataGridView1.Item(3, j).Value = AA(3)
                            j = j + 1
                        End If
                    End If
                Else
                    ' In the other mode GetDataS reads up to seven values. Cycle reports whether
                    ' the line contained X or Y.
                    If GetDataS(tani, ss1, ch1, 7, AA, Cycle) = True Then
                        ' Lines with X or Y are coordinate lines, and only X, Y and Z fill the
                        ' row. Otherwise the line was a direction letter followed by seven
                        ' numbers, and all eight cells are filled.
                        If Cycle = 1 Then
                            If AA(1) = 0 And AA(2) = 0 And AA(3) = 0 Then
                            Else
                                DataGridView1.Rows.Add()
                                DataGridView1.Item(1, j).Value = AA(1)
                                DataGridView1.Item(2, j).Value = AA(2)
                                DataGridView1.Item(3, j).Value = AA(3)
                                j = j + 1
                            End If
                        Else
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, j).Value = ch1
                            DataGridView1.Item(1, j).Value = AA(1)
                            DataGridView1.Item(2, j).Value = AA(2)
                            DataGridView1.Item(3, j).Value = AA(3)
                            DataGridView1.Item(4, j).Value = AA(4)
                            DataGridView1.Item(5, j).Value = AA(5)
                            DataGridView1.Item(6, j).Value = AA(6)
                            DataGridView1.Item(7, j).Value = AA(7)
                            j = j + 1
                        End If
                    End If
                End If
            Loop Until ss1 Is Nothing

            'ファイルクローズ
            Ssr.Close()
            If English = True Then
                MsgBox((j - j0) & " lines are read.")
            Else
                MsgBox((j - j0) & " 件読み込みました。")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Ssr.Close()
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Empties the grid and the fill-in boxes used by btnInputZ_Click. Settings and file names are
    ''' left as they are.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        DataGridView1.Rows.Clear()

        txtZ.Text = ""
        txtW.Text = ""
        txtAP.Text = ""
        txtL1.Text = ""
        txtL2.Text = ""


    End Sub

    ''' <summary>
    ''' Parses one text line into Out(1) to Out(Nb), each scaled by tani. It returns True only if at
    ''' least one value was counted in n. Empty lines and lines starting with "(" return False.
    ''' Out(0) is also written when a number is not preceded by a letter.
    ''' </summary>
    Function GetDataS(ByVal tani As Double, ByVal StrLine As String, ByRef CH1 As Char, ByVal Nb As Integer, ByRef Out() As Double, ByRef istat As Integer) As Boolean
        'XYZ,IJKの数字の取得　カンマの場合は取得しない

        Dim i As Integer
        Dim j As Integer, mlen As Integer, c1 As Integer, Num As Integer
        Dim m As Integer, n As Integer
        Dim XX As Integer, YY As Integer

        i = 0
        j = 0
        m = 0
        n = 0
        If StrLine.Length > 0 AndAlso StrLine.Substring(j, 1) <> "(" Then
            'X,Yの有無
            For c1 = 1 To Nb
                ' Clears the output slots first, so values missing from the line read as 0 instead
                ' of keeping what the previous line left.
                Out(c1) = 0
            Next
            mlen = StrLine.Length
            XX = InStr(StrLine, "X")
            YY = InStr(StrLine, "Y")
            ' istat is 1 when the line contains X or Y. Then numbers are placed by the letter
            ' before them. Otherwise numbers are placed in order after a leading direction letter.
            If XX = 0 And YY = 0 Then
                istat = 0
            Else
                istat = 1
            End If
            If istat = 0 Then
                'CH1の取得
                CH1 = StrLine.Substring(j, 1)
                If CH1 = "A" Or CH1 = "a" Then
                    CH1 = "A"
                    i = 1
                ElseIf CH1 = "B" Or CH1 = "b" Then
                    CH1 = "B"
                    i = 1
                ElseIf CH1 = "C" Or CH1 = "c" Then
                    CH1 = "C"
                    i = 1
                ElseIf CH1 = "D" Or CH1 = "d" Then
                    CH1 = "D"
                    i = 1
                End If
                ' In letter mode, a first character other than A to D (either case) ends the
                ' function with the default result False. The line is then ignored.
                If i = 0 Then Exit Function
                j = 1
            End If
            'XYZの取得
            While j < mlen
                ' Reading stops once Nb values have been counted. Any extra numbers on the line
                ' are ignored.
                If n >= Nb Then Exit While
                Num = Asc(StrLine.Substring(j, 1))
                If Num = Asc("X") Then
                    m = 1
                ElseIf Num = Asc("Y") Then
                    m = 2
                ElseIf Num = Asc("Z") Then
                    m = 3
                ElseIf Num = Asc("+") Or Num = Asc("-") Or Num = Asc(".") _
                                            Or (Num >= Asc("0") And Num <= Asc("9")) Then
                    ' In positional mode each number goes into the next slot. For example, "A10 20
                    ' 5" puts 10, 20 and 5 into Out(1), Out(2) and Out(3), with n reaching 3.
                    If istat = 0 Then
                        m = m + 1
                        n = n + 1
                    End If
                    ' Continue While below skips the j increment, so the scan position after a
                    ' number is whatever GetNumeric leaves in j.
                    Call GetNumeric(StrLine, mlen, j, Out(m), tani)
                    ' In coordinate mode the slot is reset after each value. For "X10.Y5.Z-2.", X,
                    ' Y and Z select slots 1, 2 and 3 in turn. A bare number with no letter before
                    ' it goes into Out(0) and is not counted.
                    If istat = 1 Then
                        If m > 0 Then
                            m = 0
                            n = n + 1
                        End If
                    End If
                    Continue While
                End If
                j = j + 1
            End While
        End If
        If n = 0 Then
            GetDataS = False
            Exit Function
        Else
            GetDataS = True
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Highlights the cell being edited. Its original colors are kept in the shared fields
    ''' OrgColorB and OrgColorF, so CellEndEdit must run for the same cell before another edit
    ''' begins.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

        Dim i As Integer, j As Integer

        i = DataGridView1.CurrentCellAddress.X
        j = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1.Item(i, j).Style.BackColor
        OrgColorF = DataGridView1.Item(i, j).Style.ForeColor
        DataGridView1.Item(i, j).Style.BackColor = System.Drawing.Color.Aqua
        DataGridView1.Item(i, j).Style.ForeColor = System.Drawing.Color.DarkBlue

    End Sub

    ''' <summary>
    ''' Restores the colors saved when the edit began. The cell is found again through
    ''' CurrentCellAddress, not through the event arguments.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        Dim i As Integer, j As Integer

        i = DataGridView1.CurrentCellAddress.X
        j = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(i, j).Style.BackColor = OrgColorB
        DataGridView1.Item(i, j).Style.ForeColor = OrgColorF

    End Sub

    ''' <summary>
    ''' Inserts an empty row above the current row. The single value "0" goes into the direction
    ''' column, the same value FormClosing writes for a blank direction.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click

        Dim RowInd As Integer
        Dim RowData As Object

        ' CurrentCell must be set. The grid has to have a selected cell for this line to succeed.
        RowInd = DataGridView1.CurrentCell.RowIndex
        RowData = "0"
        DataGridView1.Rows.Insert(RowInd, RowData)

    End Sub

    ''' <summary>
    ''' Requires both the folder and the roughing file name. It stores the combined path in
    ''' FilePath, which BtnDisp_Click then checks and plots.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click

        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text
        ' The path is wrapped in quotes so that folders or names with spaces reach the editor
        ' named in UseEditor as one argument.
        Shell(UseEditor & " """ & FilePath & """ ", AppWinStyle.NormalFocus)

    End Sub

    ''' <summary>
    ''' Builds the roughing check path from the folder and txtFileC, stores it in FilePath3 for
    ''' BtnDisp3_Click, and opens it in the same editor.
    ''' </summary>
    Private Sub btnEditRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRC.Click

        If txtDir.Text = "" Or txtFileC.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFileC.Text
        Shell(UseEditor & " """ & FilePath3 & """ ", AppWinStyle.NormalFocus)

    End Sub

End Class
