' Restores the heel-guide settings and a table of cut points from two text files beside the
' executable when the form loads, and writes both back when it closes. The grid columns are a
' direction letter followed by X, Y, Z, W, W2, L1 and L2. Rows can be read from an NC or plain
' text file through GetData and GetDataS, bulk-filled from five text boxes, inserted one at a time
' or cleared. Four display buttons check analysis(0) and that a target file exists, set CutRR and
' SNo, and pass the file to ncplot1 before showing FormGraphHeel. The edit buttons build FilePath
' or FilePath3, which those display buttons read, and open the file in UseEditor, while shared
' fields such as Xv, Num2, ch1, DataUnit and NCflag carry values between the handlers.
Option Strict Off
Option Explicit On

Partial Public Class FormHeel
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------
    '機能：Dataファイルフォルダ選択
    '入力：なし
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub btnSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnSelect.Click
        ' Seeding SelectedPath with the current text opens the dialog at the folder already
        ' chosen; on Cancel txtDir is left unchanged.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    '------------------------------------------------------------------------------
    '機能：キャンセルの処理
    '入力：(sender)       :イベントソース
    '      (e)            :イベント引数
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormHeel_FormClosing, so leaving through Cancel still saves the settings
        ' and the grid.
        Me.Close()
    End Sub
    ''------------------------------------------------------------------------------
    ''機能：　フォーム終了時の設定保存
    ''入力：(sender)       :イベントソース
    ''      (e)            :イベント引数
    ''出力：なし
    ''------------------------------------------------------------------------------
    Private Sub FormHeel_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An exception from either file lands in the Catch, including a grid cell that CType
        ' cannot turn into a Double; the Catch only shows a message and never sets e.Cancel, so
        ' the form closes anyway.
        Try
            'INIファイルの書き込み
            Dim i As Integer
            ' The line order here must match the ReadLine order in FormHeel_Load: fifteen text
            ' boxes, then the G92, unit and NC flags, then the folder and the four file names.
            Dim Sw As New System.IO.StreamWriter(Curdr & "\Heel.ini")
            Sw.WriteLine(txtDia.Text)
            Sw.WriteLine(txtD.Text)
            Sw.WriteLine(txtPitch.Text)
            Sw.WriteLine(txtFeed.Text)
            Sw.WriteLine(txtSpeed.Text)
            Sw.WriteLine(txtDia2.Text)
            Sw.WriteLine(txtD2.Text)
            Sw.WriteLine(txtKaisu.Text)
            Sw.WriteLine(txtFeed2.Text)
            Sw.WriteLine(txtSpeed2.Text)
            Sw.WriteLine(txtFeed3.Text)
            Sw.WriteLine(txtZrapid.Text)
            Sw.WriteLine(txtApproach.Text)
            Sw.WriteLine(txtZFchange.Text)
            Sw.WriteLine(txtZFchange2.Text)
            ' The option groups are saved as codes: "1" when Yes is checked, else "0";
            ' FormHeel_Load turns any value but 1 back into the No button.
            If RdoBtnYes.Checked = True Then
                Sw.WriteLine("1")
            Else
                Sw.WriteLine("0")
            End If
            ' Unit codes are 1, 2, or 3 for whichever unit button remains; btnRead_Click maps 2 to
            ' a scale of 0.001 and 3 to 0.01.
            If rbnUnit1.Checked = True Then
                'データ単位
                Sw.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                Sw.WriteLine("2")
            Else
                Sw.WriteLine("3")
            End If
            If rbnNC.Checked = True Then
                Sw.WriteLine("1")
            Else
                Sw.WriteLine("0")
            End If
            ' An empty box is written as an empty line, and ReadLine gives it back as an empty
            ' string on the next load.
            Sw.WriteLine(txtDir.Text)
            Sw.WriteLine(txtFile.Text)
            Sw.WriteLine(txtFile2.Text)
            Sw.WriteLine(txtFileC.Text)
            Sw.WriteLine(txtFileC2.Text)
            Sw.Close()
            'Heelファイル
            Using SW2 As New System.IO.StreamWriter(Curdr & "\HeelData.ini")
            ' Rows are saved from the top, and saving stops at the first row whose Xv, Yv, Zv, Wv
            ' and W2v are all zero; empty cells convert to 0, so a blank row ends the file and no
            ' rows below it are kept.
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                strc1 = CType(DataGridView1(0, i).Value, String)         'CW or CCW
                ' An empty direction cell is written as the character 0, so each line still has
                ' eight space-separated fields for FormHeel_Load to split.
                If strc1 Is Nothing Then strc1 = "0"
                Xv = CType(DataGridView1(1, i).Value, Double)
                Yv = CType(DataGridView1(2, i).Value, Double)
                Zv = CType(DataGridView1(3, i).Value, Double)                    'Z
                Wv = CType(DataGridView1(4, i).Value, Double)           'W
                W2v = CType(DataGridView1(5, i).Value, Double)                   'W2
                L1v = CType(DataGridView1(6, i).Value, Double)           'L1
                L2v = CType(DataGridView1(7, i).Value, Double)           'L2
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then
                    Exit For
                End If
                ' CType from String to Char keeps only the first character after ToUpper, so "l"
                ' is saved as L and a cell holding "cw" as C.
                ch1 = CType(strc1.ToUpper, Char)
                ' Example: direction L, X 10, Y 20, Z -5, W 3, W2 1, L1 2 and L2 0.5 are written
                ' as "L 10 20 -5 3 1 2 0.5". The Doubles are turned into text with the current
                ' culture, and Load parses them back with CType under that same culture.
                SW2.WriteLine(ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & W2v & " " & L1v & " " & L2v)
            Next
            SW2.Close()
            End Using
        Catch ex As Exception
            ' English selects the message language here, as it does for most messages on this
            ' form.
            If English = True Then
                MsgBox(Curdr & "Heel.ini or HeelData.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "Heel.ini または、HeelData.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub

    ''------------------------------------------------------------------------------
    ''機能：　フォームの初期化
    ''入力：(sender)       :イベントソース
    ''      (e)            :イベント引数
    ''出力：なし
    ''------------------------------------------------------------------------------
    Private Sub FormHeel_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim item As String
        Dim i As Integer
        'カレントディレクトリの表示
        Curdr = Application.StartupPath
        Try
            ' Without Heel.ini every control keeps its designer value, including which option
            ' buttons are checked.
            If System.IO.File.Exists(Curdr & "\Heel.ini") = True Then
                Dim SR As New System.IO.StreamReader(Curdr & "\Heel.ini")
                txtDia.Text = SR.ReadLine
                txtD.Text = SR.ReadLine
                txtPitch.Text = SR.ReadLine
                txtFeed.Text = SR.ReadLine
                txtSpeed.Text = SR.ReadLine
                txtDia2.Text = SR.ReadLine
                txtD2.Text = SR.ReadLine
                txtKaisu.Text = SR.ReadLine
                txtFeed2.Text = SR.ReadLine
                txtSpeed2.Text = SR.ReadLine
                txtFeed3.Text = SR.ReadLine
                txtZrapid.Text = SR.ReadLine
                txtApproach.Text = SR.ReadLine
                txtZFchange.Text = SR.ReadLine
                txtZFchange2.Text = SR.ReadLine
                ' CInt throws on text that is not a number, which jumps to the Catch; the
                ' HeelData.ini load and the English captions below are then skipped, since they
                ' share this Try.
                G92 = CInt(SR.ReadLine)
                DataUnit = CInt(SR.ReadLine)
                NCflag = CInt(SR.ReadLine)
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                ' A DataUnit of 3, or any value other than 1 or 2, selects rbnUnit100, which
                ' matches the "3" written for that button on close.
                If DataUnit = 1 Then
                    'データ単位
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
                txtDir.Text = SR.ReadLine
                txtFile.Text = SR.ReadLine
                txtFile2.Text = SR.ReadLine
                txtFileC.Text = SR.ReadLine
                txtFileC2.Text = SR.ReadLine
                SR.Close()
            End If
            ' Each line needs at least eight fields separated by single spaces. A shorter line, or
            ' a field that is not a number, raises into the Catch, and the rows already read stay
            ' in the grid. Two spaces in a row give an empty field, which CType to Double cannot
            ' parse.
            If System.IO.File.Exists(Curdr & "\HeelData.ini") = True Then
                Using SR As New System.IO.StreamReader(Curdr & "\HeelData.ini")
                ' The index i assumes the grid starts empty at load, so the row just added by
                ' Rows.Add sits at index i.
                i = 0
                Do
                    item = SR.ReadLine
                    If item Is Nothing Then
                        Exit Do
                    End If
                    Dim words() As String = item.Split(" ")
                    DataGridView1.Rows.Add()
                    ' CType to Char takes the first character of the field, so the "0" saved for
                    ' an empty direction comes back as the character 0, not as an empty cell.
                    DataGridView1(0, i).Value = CType(words(0), Char)
                    DataGridView1(1, i).Value = CType(words(1), Double)
                    DataGridView1(2, i).Value = CType(words(2), Double)
                    DataGridView1(3, i).Value = CType(words(3), Double)
                    DataGridView1(4, i).Value = CType(words(4), Double)
                    DataGridView1(5, i).Value = CType(words(5), Double)
                    DataGridView1(6, i).Value = CType(words(6), Double)
                    DataGridView1(7, i).Value = CType(words(7), Double)
                    i = i + 1
                Loop
                SR.Close()
                End Using
            End If
            ' Captions are rewritten only in English mode; otherwise the designer's texts stay, so
            ' a new control needs its English text added in this block.
            If English = True Then
                Me.Text = "HEEL GUIDE  OFFSET(G41)"
                Label1.Text = "HEEL GUIDE(OFFSET)"
                Label19.Text = "Height of Rapid Move"
                Label12.Text = "Approach Length"
                Label6.Text = "Rough G01 Mode"
                Label3.Text = "above"
                Label40.Text = "Finish G01 Mode"
                Label41.Text = "above"
                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Offset D No. :"
                Label39.Text = "Cut Deep Rate :"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"
                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :"
                Label26.Text = "Offset D No. :"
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
                ' Only the headers of columns 0 and 4 to 7 are renamed; columns 1 to 3 keep their
                ' designer text in both modes.
                DataGridView1.Columns(0).HeaderText = "Cut Direction"
                DataGridView1.Columns(4).HeaderText = "Width1 (W1)"
                DataGridView1.Columns(5).HeaderText = "Width2 (W2)"
                DataGridView1.Columns(6).HeaderText = "Rough Leng(L1)"
                DataGridView1.Columns(7).HeaderText = "Finish Leng(L2)"
            End If
        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "\Heel.ini or \HeelData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\Heel.iniまたは、\HeelData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub
    '------------------------------------------------------------------------------
    '機能：荒取りのグラフ表示
    '入力：(sender)       : イベントソース
    '      (e)            : イベント引数
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub BtnDisp_Click(sender As System.Object, e As System.EventArgs) Handles BtnDisp.Click
        ' NCファイルの描画
        Dim GraphForm As New FormGraphHeel
        ' The handler stops without a message when analysis(0) returns False; FilePath is checked
        ' only after that passes.
        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath) = False Then
            If English = True Then
                System.Windows.Forms.MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' CutRR and SNo are shared values set just before ncplot1. Roughing uses CutR with 4,
        ' finish uses CutR2 with 4, and the two check buttons use 5 with CutR or CutR2. The four
        ' display handlers differ only in these two values and the file path.
        CutRR = CutR
        SNo = 4
        ' A return of 1 from ncplot1 is treated as failure and no graph is shown; any other value
        ' opens FormGraphHeel modally, and it is disposed once it closes.
        If ncplot1(FilePath) = 1 Then
            If English = True Then
                System.Windows.Forms.MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        GraphForm.ShowDialog()
        GraphForm.Dispose()
    End Sub
    '------------------------------------------------------------------------------
    '機能：仕上のグラフ表示
    '入力：(sender)       : イベントソース
    '      (e)            : イベント引数
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub BtnDisp2_Click(sender As System.Object, e As System.EventArgs) Handles BtnDisp2.Click
        ' NCファイルの描画
        Dim GraphForm As New FormGraphHeel
        ' Same flow as BtnDisp_Click, but with FilePath2 and CutR2.
        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath2) = False Then
            If English = True Then
                System.Windows.Forms.MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        CutRR = CutR2
        SNo = 4
        If ncplot1(FilePath2) = 1 Then
            If English = True Then
                System.Windows.Forms.MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        GraphForm.ShowDialog()
        GraphForm.Dispose()
    End Sub
    '------------------------------------------------------------------------------
    '機能：荒取りチェックのグラフ表示
    '入力：(sender)       : イベントソース
    '      (e)            : イベント引数
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub BtnDisp3_Click(sender As System.Object, e As System.EventArgs) Handles BtnDisp3.Click
        ' NCファイルの描画
        Dim GraphForm As New FormGraphHeel
        ' Same flow as BtnDisp_Click, but with FilePath3 and SNo 5; FilePath3 is the path
        ' btnEditRC_Click builds from txtDir and txtFileC.
        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath3) = False Then
            If English = True Then
                System.Windows.Forms.MessageBox.Show("There is no Roughing Check NC file.", "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        CutRR = CutR
        SNo = 5
        If ncplot1(FilePath3) = 1 Then
            If English = True Then
                System.Windows.Forms.MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        GraphForm.ShowDialog()
        GraphForm.Dispose()
    End Sub
    '------------------------------------------------------------------------------
    '機能：仕上チェックのグラフ表示
    '入力：(sender)       : イベントソース
    '      (e)            : イベント引数
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub BtnDisp4_Click(sender As System.Object, e As System.EventArgs) Handles BtnDisp4.Click
        ' NCファイルの描画
        Dim GraphForm As New FormGraphHeel
        ' Same flow as BtnDisp_Click, but with FilePath4, CutR2 and SNo 5.
        If analysis(0) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FilePath4) = False Then
            If English = True Then
                System.Windows.Forms.MessageBox.Show("There is no Finish Check NC file.", "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("仕上チェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        CutRR = CutR2
        SNo = 5
        If ncplot1(FilePath4) = 1 Then
            If English = True Then
                System.Windows.Forms.MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        GraphForm.ShowDialog()
        GraphForm.Dispose()
    End Sub
    '------------------------------------------------------------------------------
    '機能：Zデータ入力
    '入力：(sender)       : イベントソース
    '      (e)            : イベント引数
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub btnInputZ_Click(sender As System.Object, e As System.EventArgs) Handles btnInputZ.Click
        Dim i As Integer
        Dim z As Double
        ' Num counts the leading rows before the first one whose Xv, Yv, Zv, Wv and W2v are all
        ' zero, which is the same stop rule the save on close uses; empty cells read as 0. For
        ' example, five filled rows followed by an empty new row give Num = 5.
        Num = 0
        Num2 = DataGridView1.RowCount
        For i = 0 To Num2 - 1
            Xv = CType(DataGridView1(1, i).Value, Double)
            Yv = CType(DataGridView1(2, i).Value, Double)
            Zv = CType(DataGridView1(3, i).Value, Double)                    'Z
            Wv = CType(DataGridView1(4, i).Value, Double)
            W2v = CType(DataGridView1(5, i).Value, Double)                   'W2
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next
        ' With no data rows nothing is filled, and the handler ends after the message.
        If Num = 0 Then
            If English = True Then
                MsgBox("There is no Cutting data.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Exit Sub
        End If
        ' The count is only shown; after OK the fill runs without further confirmation.
        If English = True Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If

        ' Each box that is not empty is applied to rows 0 to Num - 1: txtZ to column 3, txtW to 4,
        ' txtAP to 5, txtL1 to 6 and txtL2 to 7. A box that CType cannot parse raises into the
        ' Catch, and columns filled before it keep their new values. For example, txtZ "-2" and
        ' txtL1 "1.5" with Num 5 set Z to -2 and L1 to 1.5 in rows 0 to 4.
        Try
        If txtZ.Text <> "" Then
            z = CType(txtZ.Text, Double)
            For i = 0 To Num - 1
                DataGridView1(3, i).Value = z
            Next
        End If
        If txtW.Text <> "" Then
            z = CType(txtW.Text, Double)
            For i = 0 To Num - 1
                DataGridView1(4, i).Value = z
            Next
        End If

        If txtAP.Text <> "" Then
            z = CType(txtAP.Text, Double)
            For i = 0 To Num - 1
                DataGridView1(5, i).Value = z
            Next
        End If
        If txtL1.Text <> "" Then
            z = CType(txtL1.Text, Double)
            For i = 0 To Num - 1
                DataGridView1(6, i).Value = z
            Next
        End If
        If txtL2.Text <> "" Then
            z = CType(txtL2.Text, Double)
            For i = 0 To Num - 1
                DataGridView1(7, i).Value = z
            Next
        End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '------------------------------------------------------------------------------
    '機能：NCデータ読込
    '入力：(sender)       : イベントソース
    '      (e)            : イベント引数
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub btnRead_Click(sender As System.Object, e As System.EventArgs) Handles btnRead.Click
        Dim FN, StrLine As String
        Dim Out(7) As Double
        Dim tani As Double
        Dim Loopcount As Integer
        Dim StartCount As Integer

        Try
            ' The unit and NC choices are copied into DataUnit and NCflag before the dialog opens,
            ' so they follow the buttons even when the user cancels.
            If rbnUnit1.Checked = True Then
                'データ単位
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
            FN = OpenFileDialog1.FileName

            ' tani is passed to GetData or GetDataS for every line; for example, unit code 2 gives
            ' tani 0.001.
            If DataUnit = 2 Then
                tani = 0.001
            ElseIf DataUnit = 3 Then
                tani = 0.01
            Else
                tani = 1
            End If
            ' Ssr is a field, so the Catch below can close the same reader.
            Ssr = New IO.StreamReader(FN)
            ' Writing at RowCount - 1 after Rows.Add relies on the grid keeping a trailing new
            ' row, because Rows.Add then inserts just before it. Loopcount - StartCount is the
            ' number of rows this read added.
            Loopcount = DataGridView1.RowCount - 1
            StartCount = Loopcount
            Do
                StrLine = Ssr.ReadLine
                If StrLine Is Nothing Then Exit Do
                ' In NC mode GetData is asked for three values, and only columns 1 to 3 are
                ' filled; lines where X, Y and Z all come back zero are skipped.
                If NCflag = 1 Then
                    If GetData(tani, NCflag, StrLine, 3, Out) Then
                        If Out(1) = 0 And Out(2) = 0 And Out(3) = 0 Then Continue Do
                        DataGridView1.Rows.Add()
                        DataGridView1(1, Loopcount).Value = Out(1)
                        DataGridView1(2, Loopcount).Value = Out(2)
                        DataGridView1(3, Loopcount).Value = Out(3)
                        Loopcount = Loopcount + 1
                    End If
                Else
                    Dim istat As Integer
                    ' In the other mode GetDataS decides per line. For istat 1 (the line holds an
                    ' X or Y), only X, Y and Z are filled, as in NC mode. For istat 0 (the line
                    ' starts with L, R, T or B), the letter in ch1 and all seven numbers are
                    ' filled. Continue Do skips an all-zero X/Y line without advancing Loopcount.
                    If GetDataS(tani, StrLine, ch1, 7, Out, istat) Then
                        If istat = 1 Then
                            If Out(1) = 0 And Out(2) = 0 And Out(3) = 0 Then Continue Do
                            DataGridView1.Rows.Add()
                            DataGridView1(1, Loopcount).Value = Out(1)
                            DataGridView1(2, Loopcount).Value = Out(2)
                            DataGridView1(3, Loopcount).Value = Out(3)
                            Loopcount = Loopcount + 1
                        Else
                            DataGridView1.Rows.Add()
                            DataGridView1(0, Loopcount).Value = ch1
                            DataGridView1(1, Loopcount).Value = Out(1)
                            DataGridView1(2, Loopcount).Value = Out(2)
                            DataGridView1(3, Loopcount).Value = Out(3)
                            DataGridView1(4, Loopcount).Value = Out(4)
                            DataGridView1(5, Loopcount).Value = Out(5)
                            DataGridView1(6, Loopcount).Value = Out(6)
                            DataGridView1(7, Loopcount).Value = Out(7)
                            Loopcount = Loopcount + 1
                        End If
                    End If
                End If
            Loop
            Ssr.Close()
            If English = True Then
                MsgBox((Loopcount - StartCount) & " lines are read.")
            Else
                MsgBox((Loopcount - StartCount) & " 件読み込みました。")
            End If
        Catch ex As Exception
            ' Rows added before the failing line stay in the grid, and the count message is not
            ' shown.
            MsgBox(ex.Message)
            Ssr.Close()
            Exit Sub
        End Try

    End Sub
    '------------------------------------------------------------------------------
    '機能：クリア
    '入力：(sender)       : イベントソース
    '      (e)            : イベント引数
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click
        ' Only the grid and the five fill boxes used by btnInputZ_Click are cleared; the ini files
        ' change when the form closes.
        DataGridView1.Rows.Clear()
        txtZ.Text = ""
        txtW.Text = ""
        txtAP.Text = ""
        txtL1.Text = ""
        txtL2.Text = ""
    End Sub
    '------------------------------------------------------------------------------
    '機能：NCデータを読み込む１行の処理（座標の裏返しは行わない）
    '入力：(tani)     : 単位換算
    '      (strLine)  : 1行の情報
    '      (CH1)      : 先頭文字 L,R,T,B [Ref]
    '      (Nb)       : 取り出す数値の数(7)
    '      (Out ) [Out] : 上記１行の情報から取り出したNCデータ
    '      (istat) [Out] : LRTB(0) 又はXYZ(1)
    '出力：取り出せたらTRUE , 失敗したらFALSE
    '------------------------------------------------------------------------------
    Function GetDataS(ByVal tani As Double, ByVal StrLine As String, ByRef CH1 As Char, ByVal Nb As Integer, ByRef Out() As Double, ByRef istat As Integer) As Boolean
        Dim N, i1, i2, k, j, ii, Flag, idx As Integer

        ' The result is True only when at least one number was taken, that is idx > 0. An empty
        ' line, or one starting with "(", returns False at once without resetting Out.
        Flag = 0
        N = 0
        k = 0
        idx = 0
        If StrLine = "" OrElse StrLine.Substring(N, 1) = "(" Then GoTo exitHandler        'Comment
        ' Out(1) to Out(Nb) are reset for each line, but Out(0) is not. Out(0) is where an X/Y
        ' line stores a number that has no X, Y or Z before it, because Flag is then 0.
        For j = 1 To Nb
            Out(j) = 0
        Next

        ii = StrLine.Length
        ' A line containing X or Y anywhere is read as coordinates (istat 1), and CH1 then keeps
        ' the caller's value. Otherwise the line must start with L, R, T or B in either case; the
        ' letter is stored upper case in CH1, and reading starts after it. Any other first
        ' character returns False with idx 0.
        i1 = InStr(StrLine, "X")
        i2 = InStr(StrLine, "Y")
        If i1 = 0 And i2 = 0 Then
            istat = 0
        Else
            istat = 1
        End If
        If istat = 0 Then            '標準タイプ

            CH1 = CType(StrLine.Substring(N, 1), Char)    'L,R,T,B
            If CH1 = "L" Or CH1 = "l" Then
                CH1 = "L"
                k = 1
            ElseIf CH1 = "R" Or CH1 = "r" Then
                CH1 = "R"
                k = 1
            ElseIf CH1 = "T" Or CH1 = "t" Then
                CH1 = "T"
                k = 1
            ElseIf CH1 = "B" Or CH1 = "b" Then
                CH1 = "B"
                k = 1
            End If
            If k = 0 Then GoTo exitHandler
            N = 1

        End If

        ' Only the uppercase codes 88, 89 and 90 choose a slot; spaces and other characters just
        ' advance N. The loop stops at the end of the line or once idx reaches Nb.
        Do While N < ii And idx < Nb

            Select Case Asc(CType(StrLine.Substring(N, 1), Char))
                Case 88
                    Flag = 1                        'X
                Case 89
                    Flag = 2                        'Y
                Case 90
                    Flag = 3                        'Z
                ' A sign, point or digit starts a number, which GetNumeric stores into Out(Flag).
                ' Continue Do skips N = N + 1, so the loop relies on GetNumeric moving N past the
                ' number. Example: "L10 20 -5" puts the three numbers into Out(1), Out(2) and
                ' Out(3) with idx 3; "X10 Y20" fills Out(1) and Out(2), with Flag back to 0 after
                ' each and idx 2.
                Case 43, 45, 46, 48 To 57
                    If istat = 0 Then
                        Flag = Flag + 1
                        idx = idx + 1
                    End If
                    Call GetNumeric(StrLine, ii, N, Out(Flag), tani)  '数値 "+"，"-"，"."，数字
                    If istat = 1 Then
                        If Flag > 0 Then
                            Flag = 0
                            idx = idx + 1
                        End If
                    End If
                    Continue Do
            End Select
            N = N + 1
        Loop
exitHandler:
        If idx = 0 Then
            GetDataS = False
        Else
            GetDataS = True
        End If
    End Function

    '------------------------------------------------------------------------------
    '機能：DataGridView1のセルが編集モードに入る直前に呼ばれる
    '入力：(sender)  
    '      (e)       : DataGridViewCellCancelEventArgs
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub DataGridView1_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' セルが編集モードに入る直前で、色設定
        ' 元の色を記憶し、現在色を設定する。
        Dim Ex, Ey As Integer
        ' 現在セルの色設定
        Ex = DataGridView1.CurrentCellAddress.X
        Ey = DataGridView1.CurrentCellAddress.Y
        ' The cell's own colours are kept in OrgColorB and OrgColorF, fields shared with
        ' CellEndEdit, before the highlight is set. Both handlers locate the cell through
        ' CurrentCellAddress rather than e, so they restore the right cell only when they run as a
        ' pair.
        OrgColorB = DataGridView1(Ex, Ey).Style.BackColor
        OrgColorF = DataGridView1(Ex, Ey).Style.ForeColor
        DataGridView1(Ex, Ey).Style.BackColor = Color.Aqua
        DataGridView1(Ex, Ey).Style.ForeColor = Color.DarkBlue
    End Sub
    '------------------------------------------------------------------------------
    '機能：DataGridView1のセルが編集モードを抜けた直後に呼ばれる
    '入力：(sender)  
    '      (e)        : DataGridViewCellEventArgs 
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        ' セルが編集モードを抜けた直後で、色設定
        ' 元の色を戻す。
        Dim Ex, Ey As Integer
        ' カレントセルの色を戻す。
        Ex = DataGridView1.CurrentCellAddress.X
        Ey = DataGridView1.CurrentCellAddress.Y
        ' Puts back the colours that CellBeginEdit saved for this same current cell.
        DataGridView1(Ex, Ey).Style.BackColor = OrgColorB
        DataGridView1(Ex, Ey).Style.ForeColor = OrgColorF
    End Sub
    '------------------------------------------------------------------------------
    '機能：1行挿入 (最終行には入力_出来ない。
    '入力：(sender)  
    '      (e)        
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub btnInsert_Click(sender As System.Object, e As System.EventArgs) Handles btnInsert.Click
        Dim i As Integer
        Dim Ov As Object

        ' A current cell is required. The new row goes in at its index and pushes that row and
        ' those below it down by one; its first column is set to "0", the same value an empty
        ' direction is saved as.
        i = DataGridView1.CurrentCell.RowIndex
        Ov = "0"
        DataGridView1.Rows.Insert(i, Ov)
    End Sub
    '------------------------------------------------------------------------------
    '機能：NC Editor(荒）の起動
    '入力：(sender)  
    '      (e)        
    '出力：なし
    '------------------------------------------------------------------------------
    Private Sub btnEditR_Click(sender As System.Object, e As System.EventArgs) Handles btnEditR.Click
        ' Both the folder box and the file box must hold text; the file's existence is not checked
        ' here.
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' FilePath is the same field BtnDisp_Click checks and plots, so editing the roughing file
        ' also points the roughing display at it. The quotes keep a path with spaces as one
        ' argument, style 1 opens the editor in a normal focused window, and Shell returns without
        ' waiting.
        FilePath = txtDir.Text & "\" & txtFile.Text
        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", 1)
    End Sub

    ''' <summary>
    ''' Works like btnEditR_Click for the roughing check file: it joins txtDir and txtFileC into
    ''' FilePath3, which BtnDisp3_Click plots, and opens it in UseEditor.
    ''' </summary>
    Private Sub btnEditRC_Click(sender As System.Object, e As System.EventArgs) Handles btnEditRC.Click
        If txtDir.Text = "" Or txtFileC.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        FilePath3 = txtDir.Text & "\" & txtFileC.Text
        Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", 1)
    End Sub
End Class
