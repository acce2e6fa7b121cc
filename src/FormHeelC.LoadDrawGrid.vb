' Restores the form's settings and its cut-data grid from two text files in the startup folder
' when the form loads, and writes them back when it closes. HeelC.ini holds one field per line;
' HeelDataC.ini holds one grid row per line. btnRead_Click can also fill the grid from an external
' file, passing each line to GetData in NC mode or to GetDataS otherwise. btnInputZ_Click copies
' typed values down columns 3 to 7 of the leading rows. Both the save loop and the copy stop at
' the first row whose columns 1 to 5 are all zero. The display buttons check an NC file, set CutRR
' and SNo, run ncplot1 and show FormGraphHeel modally, while the edit buttons set the shared path
' fields and open the file in UseEditor.
Option Strict Off
Option Explicit On 

Imports System.IO
Imports System.Drawing.Drawing2D

Partial Public Class FormHeelC
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        ' Seeding SelectedPath from the text box makes the browser open at the folder already
        ' chosen; txtDir changes only when the user confirms with OK, so cancelling keeps the old
        ' path.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If (FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    '----------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Close raises FormClosing, so the settings and grid are written to the two ini files even
        ' when the user leaves with this button.
        Me.Close()

    End Sub
    '----------------------------------------------------------------------
    Private Sub FormHeelC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Both files go to the folder in Curdr, which FormHeelC_Load sets; one Try covers both, so
        ' a failure while writing HeelC.ini also skips HeelDataC.ini and ends in the message
        ' below.
        Try

            ' The line order written here must match the order FormHeelC_Load reads back: 15
            ' text fields, then the G92 flag, the unit code and the NC flag, then the folder and
            ' four file names.
            Dim sw As StreamWriter = New StreamWriter(Curdr & "\HeelC.ini")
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
            ' The G92 flag is saved as "1" when RdoBtnYes is checked and "0" otherwise; the load
            ' handler treats only 1 as Yes.
            If RdoBtnYes.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If

            ' Unit code: rbnUnit1 gives 1, rbnUnit1000 gives 2 and anything else gives 3, which
            ' the load handler turns back into rbnUnit100; btnRead_Click maps the same codes to
            ' tani 1.0, 0.001 and 0.01.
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

            ' Each grid row becomes one line: the direction in upper case, then the values of
            ' columns 1 to 7, separated by single spaces, because the load handler splits on one
            ' space and expects eight fields.
            Using sw2 As StreamWriter = New StreamWriter(Curdr & "\HeelDataC.ini")

            Dim Rn As Integer
            Num2 = DataGridView1.RowCount
            For Rn = 0 To Num2 - 1

                ' An empty direction cell is saved as "0", so every line still starts with a field
                ' and the numbers stay in positions 1 to 7.
                strc1 = DataGridView1(0, Rn).Value
                If strc1 Is Nothing Then strc1 = "0"
                Xv = DataGridView1(1, Rn).Value
                Yv = DataGridView1(2, Rn).Value
                Zv = DataGridView1(3, Rn).Value
                Wv = DataGridView1(4, Rn).Value
                W2v = DataGridView1(5, Rn).Value
                L1v = DataGridView1(6, Rn).Value
                L2v = DataGridView1(7, Rn).Value

                ' A row whose columns 1 to 5 all compare equal to zero ends the save, and columns
                ' 6 and 7 play no part in the test; if row 3 holds zeros there, only rows 0 to 2
                ' reach the file.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then
                    Exit For
                End If

                ch1 = strc1.ToUpper

                sw2.WriteLine(ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & W2v & " " & L1v & " " & L2v)

            Next

            sw2.Close()
            End Using

        Catch ex As Exception

            ' English is a shared language switch; when it is False the same messages appear in
            ' Japanese.
            If English = True Then
                MsgBox(Curdr & "HeelC.ini or HeelDataC.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "HeelC.ini または、HeelDataC.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If

        End Try

    End Sub

    Private Sub FormHeelC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Curdr is assigned here before any file access, and the closing handler uses it to write
        ' to the same folder.
        Curdr = Application.StartupPath

        Try
            ' A missing HeelC.ini leaves the controls at their designer values and moves straight
            ' on to the grid file.
            If System.IO.File.Exists(Curdr & "\HeelC.ini") Then

                Dim sr As StreamReader = New StreamReader(Curdr & "\HeelC.ini")
                txtDia.Text = sr.ReadLine()
                txtD.Text = sr.ReadLine()
                txtPitch.Text = sr.ReadLine()
                txtFeed.Text = sr.ReadLine()
                txtSpeed.Text = sr.ReadLine()

                txtDia2.Text = sr.ReadLine()
                txtD2.Text = sr.ReadLine()
                txtKaisu.Text = sr.ReadLine()
                txtFeed2.Text = sr.ReadLine()
                txtSpeed2.Text = sr.ReadLine()
                txtFeed3.Text = sr.ReadLine()

                txtZrapid.Text = sr.ReadLine()
                txtApproach.Text = sr.ReadLine()
                txtZFchange.Text = sr.ReadLine()
                txtZFchange2.Text = sr.ReadLine()

                ' Option Strict Off lets these text lines be assigned and compared with the
                ' numbers below without explicit conversion; a line that is not a number raises an
                ' exception that lands in the Catch.
                G92 = sr.ReadLine()
                DataUnit = sr.ReadLine()
                NCflag = sr.ReadLine()

                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                ' Any unit code other than 1 or 2 selects rbnUnit100, which the closing handler
                ' saves as 3.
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

                txtDir.Text = sr.ReadLine()
                txtFile.Text = sr.ReadLine()
                txtFile2.Text = sr.ReadLine()
                txtFileC.Text = sr.ReadLine()
                txtFileC2.Text = sr.ReadLine()

                sr.Close()

            End If

            If System.IO.File.Exists(Curdr & "\HeelDataC.ini") Then

                Dim str As String
                ' Each line must carry at least eight fields; a shorter line or a non-numeric
                ' value throws, and the Catch then also skips the English captions set further
                ' down.
                Using sr As StreamReader = New StreamReader(Curdr & "\HeelDataC.ini")
                Dim buf() As String
                Dim Rn As Integer = 0

                Do
                    str = sr.ReadLine()
                    If str Is Nothing Then
                        Exit Do
                    End If

                    ' Two spaces in a row would give an empty field that CDbl cannot convert; the
                    ' closing handler writes single spaces, which keeps the two in step.
                    buf = str.Split(" ")

                    ' Rn counts from 0, so each value lands in the row Rows.Add just made only
                    ' while the grid held no data rows before loading.
                    DataGridView1.Rows.Add()

                    ' CChar keeps the first character of the field, so a "0" saved for an empty
                    ' direction comes back as the character '0'.
                    DataGridView1(0, Rn).Value = CChar(buf(0))
                    DataGridView1(1, Rn).Value = CDbl(buf(1))
                    DataGridView1(2, Rn).Value = CDbl(buf(2))
                    DataGridView1(3, Rn).Value = CDbl(buf(3))
                    DataGridView1(4, Rn).Value = CDbl(buf(4))
                    DataGridView1(5, Rn).Value = CDbl(buf(5))
                    DataGridView1(6, Rn).Value = CDbl(buf(6))
                    DataGridView1(7, Rn).Value = CDbl(buf(7))
                    Rn = Rn + 1

                Loop

                sr.Close()
                End Using

            End If

            ' Captions are replaced only in English mode; otherwise the designer texts stay.
            If English = True Then
                Me.Text = "HEEL GUIDE  TOOL CENTER"
                Label1.Text = "HEEL (TOOL CENTER)"
                Label19.Text = "Height of Rapid Move"
                Label12.Text = "Approach Length"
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
                MsgBox(Curdr & "\HeelC.ini or \HeelDataC.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\HeelC.iniまたは、\HeelDataC.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If

        End Try

    End Sub
    '---------------------------------------------------------------------------
    ''' <summary>
    ''' Heel Roughing切削データ表示
    '''  クローズするとメインフォームに戻る
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click

        ' The four display handlers share one sequence and differ in the path they check, whether
        ' CutRR takes CutR or CutR2, and SNo: 4 for the roughing and finish files, 5 for the two
        ' check files.
        Dim FG2 As New FormGraphHeel

        ' analysis(0) must return True before anything else runs; otherwise the handler returns
        ' without a message.
        If analysis(0) = False Then Exit Sub

        'NCコードファイルの存在チェック 
        If System.IO.File.Exists(FilePath) <> True Then
            '存在しない場合はエラー
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", _
                     "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", _
                    "確認")
            End If
            Exit Sub
        Else
            '存在する場合は処理を続行
        End If

        'NCコードファイルのオープンと解析
        CutRR = CutR   'Cut Radius
        SNo = 4
        Dim ST As Integer = ncplot1(FilePath)
        ' A result of 1 from ncplot1 is treated as an error: the message is shown and the graph
        ' form never opens.
        If ST = 1 Then
            If English = True Then
                MessageBox.Show("There is an Error. and Can't Display.", _
                     "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", _
                    "確認")
            End If

            Exit Sub
        End If


        ' ShowDialog blocks until FormGraphHeel closes, and Dispose is then needed because a form
        ' shown modally is not disposed when it closes.
        FG2.ShowDialog()
        FG2.Dispose()

    End Sub

    '---------------------------------------------------------------------------
    ''' <summary>
    ''' Heel Finish切削データ表示
    ''' クローズするとメインフォームに戻る
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click

        Dim FG2 As New FormGraphHeel
        Dim ST As Integer

        ' Same sequence as BtnDisp_Click, using FilePath2 and CutR2.
        If analysis(0) = False Then Exit Sub

        'NCコードファイルの存在チェック 
        If System.IO.File.Exists(FilePath2) <> True Then
            '存在しない場合はエラー
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", _
                       "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", _
                      "確認")
            End If
            Exit Sub
        Else
            '存在する場合は処理を続行
        End If

        'NCコードファイルのオープンと解析
        CutRR = CutR2
        SNo = 4
        ST = ncplot1(FilePath2)
        If ST = 1 Then
            If English = True Then
                MessageBox.Show("There is an Error. and Can't Display.", _
                     "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", _
                    "確認")
            End If

            Exit Sub
        End If


        FG2.ShowDialog()
        FG2.Dispose()

    End Sub
    '-----------------------------------------------------------------
    Private Sub BtnDisp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp3.Click

        Dim FG2 As New FormGraphHeel

        ' Same sequence with FilePath3, CutR and SNo 5.
        If analysis(0) = False Then Exit Sub

        'NCコードファイルの存在チェック 
        If System.IO.File.Exists(FilePath3) <> True Then
            '存在しない場合はエラー
            If English = True Then
                MessageBox.Show("There is no Roughing Check NC file.", _
                     "Confirmation")
            Else
                MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", _
                    "確認")
            End If
            Exit Sub
        Else
            '存在する場合は処理を続行
        End If

        'NCコードファイルのオープンと解析
        CutRR = CutR   'Cut Radius
        SNo = 5
        Dim ST As Integer = ncplot1(FilePath3)
        If ST = 1 Then
            If English = True Then
                MessageBox.Show("There is an Error. and Can't Display.", _
                     "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", _
                    "確認")
            End If

            Exit Sub
        End If


        FG2.ShowDialog()
        FG2.Dispose()

    End Sub
    Private Sub BtnDisp4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp4.Click

        Dim FG2 As New FormGraphHeel
        Dim ST As Integer

        ' Same sequence with FilePath4, CutR2 and SNo 5.
        If analysis(0) = False Then Exit Sub

        'NCコードファイルの存在チェック 
        If System.IO.File.Exists(FilePath4) <> True Then
            '存在しない場合はエラー
            If English = True Then
                MessageBox.Show("There is no Finish Check NC file.", _
                       "Confirmation")
            Else
                MessageBox.Show("仕上チェックＮＣファイル名が存在しません。", _
                      "確認")
            End If
            Exit Sub
        Else
            '存在する場合は処理を続行
        End If

        'NCコードファイルのオープンと解析
        CutRR = CutR2
        SNo = 5
        ST = ncplot1(FilePath4)
        If ST = 1 Then
            If English = True Then
                MessageBox.Show("There is an Error. and Can't Display.", _
                     "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", _
                    "確認")
            End If

            Exit Sub
        End If


        FG2.ShowDialog()
        FG2.Dispose()

    End Sub
    '-------------------------------------------------------------------
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click

        Dim Rn As Integer
        Dim Vz As Double

        ' Num counts the leading rows up to the first row whose columns 1 to 5 are all zero, the
        ' same end marker the save uses; rows after it are never changed.
        Num = 0
        Num2 = DataGridView1.RowCount
        For Rn = 0 To Num2 - 1

            Xv = DataGridView1(1, Rn).Value
            Yv = DataGridView1(2, Rn).Value
            Zv = DataGridView1(3, Rn).Value
            Wv = DataGridView1(4, Rn).Value
            W2v = DataGridView1(5, Rn).Value

            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then
                Exit For
            End If

            Num = Num + 1

        Next

        ' With no data rows nothing is copied; otherwise the count is shown before any cell
        ' changes.
        If Num = 0 Then
            If English = True Then
                MsgBox("There is no Cutting data.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Exit Sub
        End If

        If English = True Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If

        Try
        ' Each non-empty box is copied into every counted row: txtZ to column 3, txtW to 4, txtAP
        ' to 5, txtL1 to 6 and txtL2 to 7. With Num = 4 and only txtW holding 2.5, column 4 of
        ' rows 0 to 3 becomes 2.5.
        If txtZ.Text <> "" Then
            ' The text converts to Double implicitly; text that is not a number raises an
            ' exception, which the Catch below shows.
            Vz = txtZ.Text
            Dim Rn2 As Integer
            For Rn2 = 0 To Num - 1
                DataGridView1(3, Rn2).Value = Vz
            Next
        End If

        ' Boxes are handled in order, so if this value fails to convert, column 3 may already hold
        ' the value from txtZ.
        If txtW.Text <> "" Then
            Vz = txtW.Text
            Dim Rn2 As Integer
            For Rn2 = 0 To Num - 1
                DataGridView1(4, Rn2).Value = Vz
            Next
        End If

        If txtAP.Text <> "" Then
            Vz = txtAP.Text
            Dim Rn2 As Integer
            For Rn2 = 0 To Num - 1
                DataGridView1(5, Rn2).Value = Vz
            Next
        End If

        If txtL1.Text <> "" Then
            Vz = txtL1.Text
            Dim Rn2 As Integer
            For Rn2 = 0 To Num - 1
                DataGridView1(6, Rn2).Value = Vz
            Next
        End If

        If txtL2.Text <> "" Then
            Vz = txtL2.Text
            Dim Rn2 As Integer
            For Rn2 = 0 To Num - 1
                DataGridView1(7, Rn2).Value = Vz
            Next
        End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    '------------------------------------------------------------------------
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        Dim StrLine As String
        Dim FileName As String
        Dim Out(7) As Double
        Dim tani As Double
        Dim inum, inum0 As Integer
        Dim f15 As Integer

        Try

            ' DataUnit and NCflag are taken from the radio buttons on each read, so parsing
            ' follows the current selection rather than the values loaded from HeelC.ini.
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

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                FileName = OpenFileDialog1.FileName
            End If

            ' tani is handed to the parsers: code 2 gives 0.001, code 3 gives 0.01 and anything
            ' else gives 1.0.
            If DataUnit = 2 Then
                tani = 0.001  'mm 
            ElseIf DataUnit = 3 Then
                tani = 0.01  'mm 
            Else
                tani = 1.0  'mm 
            End If

            Ssr = New StreamReader(FileName)

            ' inum starts at RowCount - 1, the index the next added row takes when the grid ends
            ' with its blank new-entry row, so read rows go after existing ones; inum0 keeps the
            ' start for the final count.
            inum = DataGridView1.RowCount - 1
            inum0 = inum

            Do
                '１行読み込み
                StrLine = Ssr.ReadLine()
                If StrLine Is Nothing Then
                    Exit Do
                End If

                ' NC mode asks GetData for three values per line and fills only columns 1 to 3; a
                ' line whose three values are all zero adds no row.
                If NCflag = 1 Then
                    If GetData(tani, NCflag, StrLine, 3, Out) = True Then

                        If Not (Out(1) = 0 And Out(2) = 0 And Out(3) = 0) Then

                            DataGridView1.Rows.Add()

                            DataGridView1(1, inum).Value = Out(1)
                            DataGridView1(2, inum).Value = Out(2)
                            DataGridView1(3, inum).Value = Out(3)

                            inum = inum + 1

                        End If

                    End If

                Else
                    ' GetDataS sets f15 to 1 for a line containing X or Y, handled like NC mode,
                    ' and to 0 for a line starting with L, R, T or B, which fills the direction
                    ' from ch1 and columns 1 to 7.
                    If GetDataS(tani, StrLine, ch1, 7, Out, f15) = True Then
                        If f15 = 1 Then
                            If Not (Out(1) = 0 And Out(2) = 0 And Out(3) = 0) Then

                                DataGridView1.Rows.Add()

                                DataGridView1(1, inum).Value = Out(1)
                                DataGridView1(2, inum).Value = Out(2)
                                DataGridView1(3, inum).Value = Out(3)

                                inum = inum + 1

                            End If

                        Else

                            DataGridView1.Rows.Add()

                            DataGridView1(0, inum).Value = ch1
                            DataGridView1(1, inum).Value = Out(1)
                            DataGridView1(2, inum).Value = Out(2)
                            DataGridView1(3, inum).Value = Out(3)
                            DataGridView1(4, inum).Value = Out(4)
                            DataGridView1(5, inum).Value = Out(5)
                            DataGridView1(6, inum).Value = Out(6)
                            DataGridView1(7, inum).Value = Out(7)

                            inum = inum + 1

                        End If

                    End If
                End If

            Loop Until StrLine Is Nothing

            Ssr.Close()

            ' inum now counts all data rows in the grid; inum - inum0 are the rows this read added.
            If English = True Then
                MsgBox((inum - inum0) & " lines are read.")
            Else
                MsgBox((inum - inum0) & " 件読み込みました。")
            End If

        Catch ex As Exception

            MsgBox(ex.Message)

            Ssr.Close()

        End Try

    End Sub
    '------------------------------------------------------------------------
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Besides emptying the grid, the five boxes used by btnInputZ_Click are blanked.
        DataGridView1.Rows.Clear()
        txtZ.Text = ""
        txtW.Text = ""
        txtAP.Text = ""
        txtL1.Text = ""
        txtL2.Text = ""

    End Sub
    ''' <summary>
    ''' Parses one line into Out(1) to Out(Nb) and returns True when at least one value was stored;
    ''' Out needs an upper bound of at least Nb, and slot 0 may also be written. istat returns 1 for
    ''' a line containing X or Y, and 0 for a line starting with a direction letter, whose
    ''' upper-case form goes to CH1.
    ''' </summary>
    Public Function GetDataS(ByVal tani As Double, ByVal StrLine As String, ByRef CH1 As Char, ByVal Nb As Integer, ByRef Out() As Double, ByRef istat As Integer) As Boolean

        Dim rtn As Boolean

        Dim bufstr As String
        Dim I As Integer
        Dim J As Integer
        Dim irc As Integer
        Dim slen As Integer
        Dim ixx As Integer
        Dim ixi As Integer
        Dim ixs As Integer
        Dim check As Integer

        Dim cntd As Integer


        irc = 0
        I = 0
        ixi = 0
        cntd = 0

        ' Empty lines and lines starting with "(" return False before Out is cleared, so the array
        ' keeps its earlier values; btnRead_Click ignores Out when False comes back.
        If StrLine = "" Then GoTo nextline

        'NC-Codeの解析
        bufstr = StrLine.Substring(I, 1)

        If bufstr = "(" Then GoTo nextline

        For J = 1 To Nb
            Out(J) = 0.0
        Next J
        slen = StrLine.Length

        ' InStr returns 0 when the letter is absent, so istat is 0 only when neither X nor Y
        ' appears.
        ixx = InStr(StrLine, "X")
        ixs = InStr(StrLine, "Y")

        If ixx = 0 And ixs = 0 Then
            istat = 0
        Else
            istat = 1
        End If

        If istat = 0 Then

            ' Without X or Y the first character must be L, R, T or B in either case; any other
            ' start, such as "G01 F100", stores nothing and returns False.
            CH1 = StrLine.Substring(I, 1)

            If CH1 = "L" Or CH1 = "l" Then
                CH1 = "L"
                irc = 1
            ElseIf CH1 = "R" Or CH1 = "r" Then
                CH1 = "R"
                irc = 1
            ElseIf CH1 = "T" Or CH1 = "t" Then
                CH1 = "T"
                irc = 1
            ElseIf CH1 = "B" Or CH1 = "b" Then
                CH1 = "B"
                irc = 1
            End If

            If irc = 0 Then GoTo nextline

            ' Starting at 1 skips the direction letter so the scan begins after it.
            I = 1

        End If


        ' The scan ends at the end of the line or once Nb values are stored.
        Do While (I < slen And cntd < Nb)

            'I番目の１文字の取り出し
            check = Asc(StrLine.Substring(I, 1))

            'X座標 CHECK＝88（X）
            If check = 88 Then
                ixi = 1

                'Y座標 CHECK＝89（Y）
            ElseIf check = 89 Then
                ixi = 2

            ElseIf check = 90 Then
                ' Only uppercase X, Y and Z choose slots 1, 2 and 3; other characters, spaces
                ' included, are passed over by I = I + 1.
                ixi = 3

                '数値データの取り込み "+"or"-"or"."or数字
            ElseIf check = 43 Or check = 45 Or check = 46 Or _
                   check >= 48 And check <= 57 Then

                'data行読み込み終了？
                If istat = 0 Then
                    ' In direction-letter mode each number takes the next slot in turn, so "R 10
                    ' 20 5 3 4 30 40" fills Out(1) to Out(7) in order, and cntd reaching 7 stops
                    ' the scan.
                    ixi = ixi + 1   '次のデータ
                    cntd = cntd + 1   '次の図形
                End If

                'データ取り込み
                Call GetNumeric(StrLine, slen, I, Out(ixi), tani)

                'データ行の場合
                If istat = 1 Then
                    ' In coordinate mode a number with no letter before it, such as the 01 of
                    ' "G01", goes to Out(0) uncounted; each number after X, Y or Z counts once, so
                    ' "G01 X5 Y-2 Z1" stores three values and returns True.
                    If ixi <= 0 Then Continue Do

                    ixi = 0
                    cntd = cntd + 1   '次の図形

                End If

                'ここに来たときIは数字の最後あるいはスペース
                Continue Do
            End If
            I = I + 1
        Loop

nextline:


        ' False means no value was stored, and btnRead_Click then adds no row for that line.
        If cntd = 0 Then
            rtn = False
        Else
            rtn = True
        End If

        GetDataS = rtn

    End Function

    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

        ' CurrentCellAddress.X is the column and Y the row, the order the indexer
        ' DataGridView1(column, row) takes, so the cell addressed is the one being edited.
        Dim rindex As Integer = DataGridView1.CurrentCellAddress.X
        Dim cindex As Integer = DataGridView1.CurrentCellAddress.Y

        ' One pair of fields holds the saved colours until CellEndEdit restores them, which covers
        ' one edit at a time.
        OrgColorB = DataGridView1(rindex, cindex).Style.BackColor
        OrgColorF = DataGridView1(rindex, cindex).Style.ForeColor

        DataGridView1(rindex, cindex).Style.BackColor = Color.Aqua
        DataGridView1(rindex, cindex).Style.ForeColor = Color.DarkBlue


    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        Dim rindex As Integer = DataGridView1.CurrentCellAddress.X
        Dim cindex As Integer = DataGridView1.CurrentCellAddress.Y

        ' Restores the colours saved in CellBeginEdit on the cell that is current when editing
        ' ends.
        DataGridView1(rindex, cindex).Style.BackColor = OrgColorB
        DataGridView1(rindex, cindex).Style.ForeColor = OrgColorF

    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click

        ' Rows.Insert places a new row at the current row's index, pushing that row down, with "0"
        ' in its first cell as the direction; a current cell must exist.
        Dim row As Integer = DataGridView1.CurrentCell.RowIndex 'Get Current Row
        Dim i1 As Object = "0"
        Me.DataGridView1.Rows.Insert(row, i1)

    End Sub


    '---------------------------------------------------------------------------------------------------------
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        ' A path is built only when both the folder and the file name are filled in.
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' FilePath is the field BtnDisp_Click checks and plots, so opening a file here also points
        ' the roughing display at it.
        FilePath = txtDir.Text & "\" & txtFile.Text
        ' Quoting the path keeps folders with spaces as one argument to UseEditor; with Wait set
        ' to False, the editor runs alongside the form.
        Shell(UseEditor & " " & """" & FilePath & """ ", AppWinStyle.NormalFocus, False)
    End Sub

    Private Sub btnEditRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRC.Click
        If txtDir.Text = "" Or txtFileC.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' FilePath3 is the field BtnDisp3_Click checks and plots, so the roughing check display
        ' follows this choice.
        FilePath3 = txtDir.Text & "\" & txtFileC.Text
        Shell(UseEditor & " " & """" & FilePath3 & """ ", AppWinStyle.NormalFocus, False)
    End Sub

End Class
