' Drives a form that collects roughing and finishing tool settings and a grid of cut points, and
' keeps both in two text files in the startup folder. Load reads LGuide.ini line by line into the
' text boxes and option buttons, and reads LGuideData.ini into the grid. FormClosing writes them
' back in the same order, so the two lists must change together. Grid rows come from typing, from
' btnRead parsing a file through GetData or GetDataS, or from btnInputZ filling whole columns.
' Each display button runs analysis, checks that a result file exists, sets CutRR and SNo, calls
' ncplot1 and then opens FormGraphLGuide modally.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class FormLGuide
    Inherits System.Windows.Forms.Form

#Region "初回入力項目"

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        '******************************************************************
        '*      処理    << フォルダー選択ダイアログ >>
        '*
        '*      関数    btnSelect_Click()
        '******************************************************************

        With FolderBrowserDialog1
            ' Seeds the dialog with the current folder text. The box changes only when the user
            ' confirms with OK, so Cancel keeps the old value.
            .SelectedPath = txtDir.Text
            If (.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                txtDir.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, so cancelling still saves the current settings and grid to
        ' the ini files.
        Close()
    End Sub

#End Region

#Region "ファイル処理"

    Private Sub FormLGuide_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '******************************************************************
        '*      処理    << データーファイルへの書き込み >>
        '*
        '*      関数    FormLGuide_FormClosing()
        '******************************************************************

        Dim r As Integer
        Dim stream As StreamWriter
        Dim stream1 As StreamWriter = Nothing
        Try
            ' The order of these writes is the file format. Load reads the same lines back in the
            ' same order, so adding or moving a field here needs the same change there.
            stream = New StreamWriter(Curdr & "\LGuide.ini")
            stream.WriteLine(txtDia.Text)
            stream.WriteLine(txtD.Text)
            stream.WriteLine(txtPitch.Text)
            stream.WriteLine(txtFeed.Text)
            stream.WriteLine(txtSpeed.Text)
            stream.WriteLine(txtDia2.Text)
            stream.WriteLine(txtD2.Text)
            stream.WriteLine(txtKaisu.Text)
            stream.WriteLine(txtFeed2.Text)
            stream.WriteLine(txtSpeed2.Text)
            stream.WriteLine(txtFeed3.Text)
            stream.WriteLine(txtZrapid.Text)
            stream.WriteLine(txtApproach.Text)
            stream.WriteLine(txtZFchange.Text)
            stream.WriteLine(txtZFchange2.Text)

            ' Option groups are stored as numeric codes, here 1 for Yes and 0 otherwise.
            If RdoBtnYes.Checked = True Then
                stream.WriteLine("1")
            Else
                stream.WriteLine("0")
            End If

            ' Unit code 1, 2 or 3. Load maps any value other than 1 or 2 back to rbnUnit100, and
            ' btnRead uses the same codes to pick its scale.
            If rbnUnit1.Checked = True Then
                stream.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                stream.WriteLine("2")
            Else
                stream.WriteLine("3")
            End If


            If rbnNC.Checked = True Then
                stream.WriteLine("1")
            Else
                stream.WriteLine("0")
            End If

            stream.WriteLine(txtDir.Text)
            stream.WriteLine(txtFile.Text)
            stream.WriteLine(txtFile2.Text)
            stream.WriteLine(txtFileC.Text)
            stream.WriteLine(txtFileC2.Text)
            stream.Close()

            ' Grid rows are saved one per line as eight space-separated fields, direction letter
            ' first, which is the layout Load splits on spaces.
            stream1 = New StreamWriter(Curdr & "\LGuideData.ini")
            Num2 = DataGridView1.RowCount

            For r = 0 To Num2 - 1
                strc1 = DataGridView1(0, r).Value
                ' An empty direction cell is saved as 0, so the line still has eight fields when
                ' it is read back.
                If strc1 Is Nothing Then strc1 = "0"
                Xv = DataGridView1(1, r).Value
                Yv = DataGridView1(2, r).Value
                Zv = DataGridView1(3, r).Value
                Wv = DataGridView1(4, r).Value
                W2v = DataGridView1(5, r).Value
                L1v = DataGridView1(6, r).Value
                L2v = DataGridView1(7, r).Value

                ' A row whose X, Y, Z, W1 and W2 are all zero ends the data, and neither it nor
                ' any row after it is saved. btnInputZ uses the same test to count rows.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then
                    Exit For
                End If

                ch1 = strc1.ToUpper

                ' Example: direction a with X 10, Y 20, Z -5, W1 3, W2 4, L1 50 and L2 60 is
                ' upper-cased just above and written as A 10 20 -5 3 4 50 60.
                stream1.WriteLine(ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & W2v & " " & L1v & " " & L2v)
            Next r

            stream1.Close()
        Catch ex As Exception
            ' Any failure while writing either file lands here, such as a missing folder or a cell
            ' that cannot convert. The message is shown, but the form still closes.
            If English = True Then
                MsgBox(Curdr & "LGuide.ini or LGuideData.ini file is can't Write." & vbCrLf & ex.Message, vbOKOnly, "Error!")
            Else
                MsgBox(Curdr & "LGuide.ini または、LGuideData.iniファイルが書き込めません。" & vbCrLf & ex.Message, vbOKOnly, "エラー！")
            End If
            If stream1 IsNot Nothing Then stream1.Close()
        End Try
    End Sub

    Private Sub FormLGuide_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '******************************************************************
        '*      処理    << データーファイルの読み込み >>
        '*
        '*      関数    FormLGuide_Load()
        '******************************************************************
        Dim strline As String
        Dim row As Integer
        Dim vformatstring As String()
        Dim stream1 As StreamReader = Nothing

        ' Curdr must be set before either file is opened, and both files are looked for in the
        ' startup folder.
        Curdr = Application.StartupPath

        Try
            ' A missing settings file is not an error; the controls keep their designer values.
            If File.Exists(Curdr & "\LGuide.ini") Then
                Dim stream As StreamReader = New StreamReader(Curdr & "\LGuide.ini")
                txtDia.Text = stream.ReadLine()
                txtD.Text = stream.ReadLine()
                txtPitch.Text = stream.ReadLine()
                txtFeed.Text = stream.ReadLine()
                txtSpeed.Text = stream.ReadLine()
                txtDia2.Text = stream.ReadLine()
                txtD2.Text = stream.ReadLine()
                txtKaisu.Text = stream.ReadLine()
                txtFeed2.Text = stream.ReadLine()
                txtSpeed2.Text = stream.ReadLine()
                txtFeed3.Text = stream.ReadLine()
                txtZrapid.Text = stream.ReadLine()
                txtApproach.Text = stream.ReadLine()
                txtZFchange.Text = stream.ReadLine()
                txtZFchange2.Text = stream.ReadLine()

                ' These three lines hold the option codes written by FormClosing, and they are
                ' compared with 1 and 2 below.
                G92 = stream.ReadLine()
                DataUnit = stream.ReadLine()
                NCflag = stream.ReadLine()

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

                txtDir.Text = stream.ReadLine()
                txtFile.Text = stream.ReadLine()
                txtFile2.Text = stream.ReadLine()
                txtFileC.Text = stream.ReadLine()
                txtFileC2.Text = stream.ReadLine()

                stream.Close()
            End If

            ' Each data line must hold at least eight space-separated fields. A shorter line or a
            ' non-numeric field throws, the catch shows the message, and rows added before that
            ' line stay in the grid.
            If File.Exists(Curdr & "\LGuideData.ini") Then
                stream1 = New StreamReader(Curdr & "\LGuideData.ini")

                row = 0
                Do
                    strline = stream1.ReadLine()
                    If strline Is Nothing Then Exit Do

                    ' Splitting on single spaces means two spaces in a row yield an empty field,
                    ' which CDbl cannot convert.
                    vformatstring = strline.Split(" "c)

                    DataGridView1.Rows.Add()
                    ' CChar keeps only the first character of the direction field.
                    DataGridView1(0, row).Value = CChar(vformatstring(0))
                    DataGridView1(1, row).Value = CDbl(vformatstring(1))
                    DataGridView1(2, row).Value = CDbl(vformatstring(2))
                    DataGridView1(3, row).Value = CDbl(vformatstring(3))
                    DataGridView1(4, row).Value = CDbl(vformatstring(4))
                    DataGridView1(5, row).Value = CDbl(vformatstring(5))
                    DataGridView1(6, row).Value = CDbl(vformatstring(6))
                    DataGridView1(7, row).Value = CDbl(vformatstring(7))

                    row = row + 1

                Loop

                stream1.Close()
            End If

            ' Captions are replaced only when English is set; otherwise the designer captions
            ' remain.
            If English = True Then
                Me.Text = "L GUIDE  OFFSET (G41)"

                Label1.Text = "L GUIDE (OFFSET)"
                Label19.Text = "Rapid Move H"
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

                ' Only these five headers are replaced; the X, Y and Z column headers keep their
                ' designer text.
                DataGridView1.Columns(0).HeaderText = "Cut Direction"
                DataGridView1.Columns(4).HeaderText = "Width1 (W1)"
                DataGridView1.Columns(5).HeaderText = "Width2 (W2)"
                DataGridView1.Columns(6).HeaderText = "Rough Leng(L1)"
                DataGridView1.Columns(7).HeaderText = "Finish Leng(L2)"
            End If

        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "\LGuide.ini or \LGuideData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\LGuide.iniまたは、\LGuideData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
            If stream1 IsNot Nothing Then stream1.Close()
        End Try
    End Sub

#End Region

#Region "結果の表示（ラフ･ファイン）"

    ''' <summary>
    ''' Shows the roughing NC file. analysis must return True, and then FilePath must name an
    ''' existing file. CutR is copied into CutRR and SNo is set before ncplot1 reads the file. A
    ''' return of 1 from ncplot1 stops before the plot form opens.
    ''' </summary>
    Private Sub BtnDisp_Click(sender As Object, e As EventArgs) Handles BtnDisp.Click
        '******************************************************************
        '*      処理    << ラフのＮＣデータの表示 >>
        '*					form1（表示画面）をモーダルで開く
        '*
        '*      関数    BtnDisp_Click()
        '******************************************************************
        Dim Form1 As New FormGraphLGuide
        ' GrNo is never assigned here, so it holds 0 when passed to analysis.
        Dim GrNo As Integer

        If (analysis(GrNo) = True) Then
            If System.IO.File.Exists(FilePath) = False Then
                If English = True Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If

                Exit Sub
            End If

            CutRR = CutR
            ' SNo is 3 for the roughing and finish files and 4 for the two check files.
            SNo = 3

            If (ncplot1(FilePath) = 1) Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If

                Exit Sub
            End If

            ' ShowDialog blocks until the plot form closes, and the form is disposed after that.
            Form1.ShowDialog()
            Form1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as BtnDisp_Click, but for FilePath2 with the finishing value CutR2.
    ''' </summary>
    Private Sub BtnDisp2_Click(sender As Object, e As EventArgs) Handles BtnDisp2.Click
        '******************************************************************
        '*      処理    << 仕上げのＮＣデータの表示 >>
        '*					form1（表示画面）をモーダルで開く
        '*
        '*      関数    BtnDisp2_Click()
        '******************************************************************
        Dim Form1 As New FormGraphLGuide
        Dim GrNo As Integer

        If (analysis(GrNo) = True) Then
            If System.IO.File.Exists(FilePath2) = False Then
                If English = True Then
                    MessageBox.Show("There is no Finish NC file.", "Confirmation")
                Else
                    MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            CutRR = CutR2
            SNo = 3

            If (ncplot1(FilePath2) = 1) Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If

            Form1.ShowDialog()
            Form1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Check-file variant of the roughing display, using FilePath3, CutR and SNo 4.
    ''' </summary>
    Private Sub BtnDisp3_Click(sender As Object, e As EventArgs) Handles BtnDisp3.Click
        '******************************************************************
        '*      処理    << ラフのチェックＮＣデータの表示 >>
        '*					form1（表示画面）をモーダルで開く
        '*
        '*      関数    BtnDisp3_Click()
        '******************************************************************
        Dim Form1 As New FormGraphLGuide
        Dim GrNo As Integer

        If (analysis(GrNo) = True) Then
            If System.IO.File.Exists(FilePath3) = False Then
                If English = True Then
                    MessageBox.Show("There is no Roughing Check NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            CutRR = CutR
            SNo = 4

            If (ncplot1(FilePath3) = 1) Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If

            Form1.ShowDialog()
            Form1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Check-file variant of the finish display, using FilePath4, CutR2 and SNo 4.
    ''' </summary>
    Private Sub BtnDisp4_Click(sender As Object, e As EventArgs) Handles BtnDisp4.Click
        '******************************************************************
        '*      処理    << 仕上げのチェックＮＣデータの表示 >>
        '*					form1（表示画面）をモーダルで開く
        '*
        '*      関数    BtnDisp4_Click()
        '******************************************************************
        Dim Form1 As New FormGraphLGuide
        Dim GrNo As Integer

        If (analysis(GrNo) = True) Then
            If System.IO.File.Exists(FilePath4) = False Then
                If English = True Then
                    MessageBox.Show("There is no Finish Check NC file.", "Confirmation")
                Else
                    MessageBox.Show("仕上チェックＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If

            CutRR = CutR2
            SNo = 4

            If (ncplot1(FilePath4) = 1) Then
                If English = True Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If

            Form1.ShowDialog()
            Form1.Dispose()
        End If
    End Sub
#End Region

#Region "リードボタン"

    ''' <summary>
    ''' Copies each non-empty fill-in box into its column over the counted rows: txtZ to Z, txtW to
    ''' W1, txtAP to W2, txtL1 to L1 and txtL2 to L2. An empty box leaves its column unchanged.
    ''' </summary>
    Private Sub btnInputZ_Click(sender As Object, e As EventArgs) Handles btnInputZ.Click
        '******************************************************************
        '*      処理    << Ｚ点						の入力 >>
        '*					すべてのＺに現在の値を書き込む
        '*
        '*      関数    btnInputZ_Click()
        '******************************************************************
        Dim r As Integer
        Dim V As Double

        Num = 0
        Num2 = DataGridView1.RowCount

        ' Counts rows up to, but not including, the first row whose five position and width fields
        ' are all zero. Example: with rows 0 to 2 filled and row 3 all zero, Num is 3, so only
        ' rows 0 to 2 are changed below.
        For r = 0 To Num2 - 1
            Xv = DataGridView1(1, r).Value
            Yv = DataGridView1(2, r).Value
            Zv = DataGridView1(3, r).Value
            Wv = DataGridView1(4, r).Value
            W2v = DataGridView1(5, r).Value

            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then
                Exit For
            End If

            Num = Num + 1
        Next

        If Num = 0 Then
            If English = True Then
                MsgBox("There is no Cutting data.", vbOKOnly, "Error!")
            Else
                MsgBox("切削データがありません。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        End If

        If English = True Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If

        Try
        If txtZ.Text <> "" Then
            ' The text is converted to Double implicitly. Non-numeric text throws, and any columns
            ' filled before that point keep their new values.
            V = txtZ.Text

            For r = 0 To Num - 1
                DataGridView1(3, r).Value = V
            Next
        End If

        If txtW.Text <> "" Then
            V = txtW.Text

            For r = 0 To Num - 1
                DataGridView1(4, r).Value = V
            Next
        End If

        If txtAP.Text <> "" Then
            V = txtAP.Text

            For r = 0 To Num - 1
                DataGridView1(5, r).Value = V
            Next
        End If

        If txtL1.Text <> "" Then
            V = txtL1.Text

            For r = 0 To Num - 1
                DataGridView1(6, r).Value = V
            Next
        End If

        If txtL2.Text <> "" Then
            V = txtL2.Text

            For r = 0 To Num - 1
                DataGridView1(7, r).Value = V
            Next
        End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Appends rows read from a file the user picks. The unit and NC option buttons are first
    ''' copied into DataUnit and NCflag. The unit code then picks the scale handed to the parsers:
    ''' 0.001 for code 2, 0.01 for code 3 and 1 otherwise.
    ''' </summary>
    Private Sub btnRead_Click(sender As Object, e As EventArgs) Handles btnRead.Click
        '******************************************************************
        '*      処理    << データの読み込み >>
        '*						OPEN ダイアログボックスの表示
        '*						データの読み込み
        '*
        '*      関数    btnRead_Click()
        '******************************************************************
        Dim strL As String
        Dim filenameL As String
        Dim XYZ(7) As Double
        Dim scale As Double
        Dim row As Integer
        Dim rMax As Integer
        Dim istat As Integer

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

            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            filenameL = OpenFileDialog1.FileName


            If DataUnit = 2 Then
                scale = 0.001
            ElseIf DataUnit = 3 Then
                scale = 0.01
            Else
                scale = 1
            End If

            ' Ssr is a field, not a local, so the catch below closes the same reader.
            Ssr = New StreamReader(filenameL)

            ' Writing starts at index RowCount - 1. At the end, row minus rMax is the number of
            ' rows appended, which the message reports.
            rMax = DataGridView1.RowCount - 1
            row = rMax

            Do
                strL = Ssr.ReadLine() '１行(終わりまで)読み込む
                If strL Is Nothing Then Exit Do 'データがなくなったら終了

                If NCflag = 1 Then

                    ' NC mode takes only X, Y and Z from each line and skips lines that yield all
                    ' three as zero.
                    If GetData(scale, NCflag, strL, 3, XYZ) = True Then
                        If XYZ(1) = 0 And XYZ(2) = 0 And XYZ(3) = 0 Then
                        Else
                            DataGridView1.Rows.Add()
                            DataGridView1(1, row).Value = XYZ(1)
                            DataGridView1(2, row).Value = XYZ(2)
                            DataGridView1(3, row).Value = XYZ(3)
                            row = row + 1
                        End If
                    End If
                Else
                    ' Otherwise GetDataS decides per line. istat 1 means the line had an X or Y,
                    ' so only X, Y and Z are kept as in NC mode. istat 0 means a direction letter
                    ' followed by seven values that fill the whole row.
                    If GetDataS(scale, strL, ch1, 7, XYZ, istat) = True Then

                        If istat = 1 Then
                            If XYZ(1) = 0 And XYZ(2) = 0 And XYZ(3) = 0 Then
                            Else
                                DataGridView1.Rows.Add()
                                DataGridView1(1, row).Value = XYZ(1)
                                DataGridView1(2, row).Value = XYZ(2)
                                DataGridView1(3, row).Value = XYZ(3)
                                row = row + 1
                            End If
                        Else
                            DataGridView1.Rows.Add()
                            DataGridView1(0, row).Value = ch1
                            DataGridView1(1, row).Value = XYZ(1)
                            DataGridView1(2, row).Value = XYZ(2)
                            DataGridView1(3, row).Value = XYZ(3)
                            DataGridView1(4, row).Value = XYZ(4)
                            DataGridView1(5, row).Value = XYZ(5)
                            DataGridView1(6, row).Value = XYZ(6)
                            DataGridView1(7, row).Value = XYZ(7)
                            row = row + 1
                        End If
                    End If
                End If

            Loop Until strL Is Nothing

            Ssr.Close()

            If English = True Then
                MsgBox((row - rMax) & " lines are read.")
            Else
                MsgBox((row - rMax) & " 件読み込みました。")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Ssr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Empties the grid and the five fill-in boxes used by btnInputZ; the ini files change only
    ''' when the form closes.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        DataGridView1.Rows.Clear()
        txtZ.Text = ""
        txtW.Text = ""
        txtAP.Text = ""
        txtL1.Text = ""
        txtL2.Text = ""
    End Sub

    '------------------------------------------------------------
    '
    '     機能　：ｎｃデータから、文字と数値の取得
    '
    '     機能説明　：ｎｃデータの１行文字列から数値データをOUT( )に取得
    '                 スペース・カンマは、区切りとする
    '                 なにも１文字もデータが取れなければ“FALSE”を返す
    '
    '     返り値　：FALSE：データがなかった場合
    '               TRUE ：なにかデータがあった場合
    '
    '     変更　：３/１７  文字データを返す。
    '------------------------------------------------------------
    Function GetDataS( _
          ByVal tani As Double, _
          ByVal StrLine As String, _
          ByRef CH1 As Char, _
          ByVal Nb As Integer, _
          ByRef Out() As Double, _
          ByRef istat As Integer) As Boolean

        ' Out must be indexable from 0 to Nb. Out(0) receives numbers that follow no axis letter
        ' on coordinate lines and is never cleared. istat and CH1 are set only when a line is
        ' parsed, so an empty or comment line leaves the caller's values unchanged.
        Dim flglm As Integer
        Dim ichar As Integer
        Dim iEx As Integer
        Dim k As Integer
        Dim n As Integer

        Dim flag As Integer

        n = 0
        Dim N2 As Integer

        Dim X As Integer
        Dim Y As Integer

        N2 = 0
        k = 0 'E08-6・4 E08-7.5

        'データが空行または括弧だったら、次のデータへ行く
        If StrLine.Length = 0 OrElse StrLine.Substring(n, 1) = "(" Then
            ' Empty lines and lines starting with ( jump to the end with N2 still 0, so the
            ' function returns False and the caller skips them.
            GoTo LABEL_GetData

        End If
        '-----データ初期化-----
        For flglm = 1 To Nb
            ' Slots 1 to Nb are cleared so that a value missing from this line reads as 0 instead
            ' of a number left from the previous line.
            Out(flglm) = 0
        Next

        'ICHARに配列数取得
        iEx = StrLine.Length

        'flag1:文字、数値のフラグ（数値の時は１）
        flag = 0

        ' A line containing X or Y is a coordinate line (istat 1); a line with neither is read as
        ' a direction line (istat 0).
        X = InStr(StrLine, "X")
        Y = InStr(StrLine, "Y")

        If X = 0 And Y = 0 Then
            istat = 0 'ベクトル
        Else
            istat = 1
        End If
        If istat = 0 Then
            '---------------------------------------------
            '   キャラクタ抽出
            '---------------------------------------------
            '-----文字抽出-----
            CH1 = StrLine.Substring(n, 1)
            ' A direction line must start with A, B, C or D in either case, and the letter is
            ' stored upper-case. Any other first character returns False.
            If CH1 = "A" Or CH1 = "a" Then
                CH1 = "A"
                flag = 1
            ElseIf CH1 = "B" Or CH1 = "b" Then
                CH1 = "B"
                flag = 1
            ElseIf CH1 = "C" Or CH1 = "c" Then
                CH1 = "C"
                flag = 1
            ElseIf CH1 = "D" Or CH1 = "d" Then
                CH1 = "D"
                flag = 1
            End If
            If flag = 0 Then GoTo LABEL_GetData

            ' Parsing then starts just after the letter.
            n = 1
        End If
        '-------------------------------------------------------------
        '   数値取得
        '-------------------------------------------------------------
        Do While n < iEx AndAlso N2 < Nb
            ' &H58, &H59 and &H5A are the ASCII codes of upper-case X, Y and Z. Spaces, commas and
            ' any other character fall through and only advance n.
            ichar = Asc(CChar(StrLine.Substring(n, 1)))
            Select Case ichar
                Case &H58
                    k = 1
                Case &H59
                    k = 2
                Case &H5A
                    k = 3
                ' A sign, point or digit starts a number. This branch ends with Continue Do and
                ' never advances n itself, so the loop relies on GetNumeric moving n past the
                ' number.
                Case &H2B, &H2D, &H2E, &H30 To &H39
                    '数値取得　＋-. 0-9
                    If istat = 0 Then
                        ' On a direction line, values are positional: the first number goes to
                        ' Out(1), the next to Out(2) and so on. Example with scale 1: B 10 20 -5 3
                        ' 4 50 60 fills Out(1) = 10 through Out(7) = 60, and N2 reaching 7 ends
                        ' the loop.
                        k = k + 1
                        N2 = N2 + 1
                    End If

                    Call GetNumeric(StrLine, iEx, n, Out(k), CDbl(tani))
                    If istat = 1 Then
                        ' On a coordinate line, a value counts only after an axis letter, and then
                        ' k returns to 0. Example with scale 1: in G01 X10 Y-5, the 01 after G
                        ' goes into Out(0) uncounted, X10 fills Out(1) and Y-5 fills Out(2),
                        ' giving N2 = 2.
                        If k > 0 Then
                            k = 0
                            N2 = N2 + 1
                        End If
                    End If
                    Continue Do
            End Select
            n = n + 1
        Loop
        '************************************************

LABEL_GetData:
        ' True means at least one value was counted into Out(1) to Out(Nb).
        If N2 = 0 Then
            GetDataS = False
        Else
            GetDataS = True
        End If

    End Function
#End Region

    ''' <summary>
    ''' Saves the cell's own colors in the shared fields OrgColorB and OrgColorF, then highlights
    ''' the cell while it is edited. CellEndEdit restores them, so the two handlers must stay
    ''' paired. The cell is taken from CurrentCellAddress rather than from e.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim c1 As Integer
        Dim r1 As Integer

        c1 = DataGridView1.CurrentCellAddress.X
        r1 = DataGridView1.CurrentCellAddress.Y

        OrgColorB = DataGridView1.Item(c1, r1).Style.BackColor
        OrgColorF = DataGridView1.Item(c1, r1).Style.ForeColor

        DataGridView1.Item(c1, r1).Style.BackColor = Color.Aqua
        DataGridView1.Item(c1, r1).Style.ForeColor = Color.DarkBlue
    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim c1 As Integer
        Dim r1 As Integer

        c1 = DataGridView1.CurrentCellAddress.X
        r1 = DataGridView1.CurrentCellAddress.Y

        ' Restores the colors that were saved when editing began.
        DataGridView1.Item(c1, r1).Style.BackColor = OrgColorB
        DataGridView1.Item(c1, r1).Style.ForeColor = OrgColorF
    End Sub

    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        'Rows.Add, Rows.insert
        Dim row As Integer, s1 As Object
        ' The new row goes above the current cell's row. Only its direction cell is set, to 0, so
        ' its numeric cells start empty.
        row = DataGridView1.CurrentCell.RowIndex
        s1 = "0"
        DataGridView1.Rows.Insert(row, s1)
    End Sub

    Private Sub btnEditR_Click(sender As Object, e As EventArgs) Handles btnEditR.Click
        ' Both the folder and the roughing file name are required before a path is built.
        If (txtDir.Text = "" Or txtFile.Text = "") Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", vbOKOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        End If

        ' FilePath set here is the same field BtnDisp_Click checks for the roughing file. The path
        ' is quoted so that a folder with spaces reaches the editor as one argument.
        FilePath = txtDir.Text & "\" & txtFile.Text
        Shell(UseEditor & " " & ControlChars.Quote & FilePath & ControlChars.Quote & " ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub btnEditRC_Click(sender As Object, e As EventArgs) Handles btnEditRC.Click
        If (txtDir.Text = "" Or txtFileC.Text = "") Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", vbOKOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        End If

        ' Same as btnEditR_Click but for the roughing check file; FilePath3 is the field
        ' BtnDisp3_Click checks.
        FilePath3 = txtDir.Text & "\" & txtFileC.Text
        Shell(UseEditor & " " & ControlChars.Quote & FilePath3 & ControlChars.Quote & " ", AppWinStyle.NormalFocus)
    End Sub

End Class
