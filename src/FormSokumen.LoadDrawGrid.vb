' Keeps a form's settings and cutting table across sessions, fills the table from files, and
' passes NC files to a graph form. On load, text boxes and radio choices are restored line by line
' from Sokumen.ini in the startup folder, and grid rows come from SokumenData.ini. On closing,
' both files are rewritten in the same order. btnRead appends grid rows parsed by GetData (NC
' mode) or GetDataS (other files), and btnInputZ stamps values into the leading rows. The display
' buttons need analysis(0) True and an existing file; they set CutRR and SNo, then show
' FormGraphSokumen unless ncplot1 returns 1.
Imports System.IO

Partial Public Class FormSokumen
    Inherits System.Windows.Forms.Form

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the folder already typed, and txtDir changes only when the user
        ' confirms with OK.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing the form raises FormClosing, so Cancel still writes both settings files.
        Me.Close()
    End Sub

    Private Sub FormSokumen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Both files share one Try. A failure while writing Sokumen.ini skips the data table
        ' entirely, and the single message names both files.
        Try

            Dim DD As System.IO.StreamWriter
            ' The line order here must match the reads in FormSokumen_Load: 14 text fields, then
            ' back feed, unit and method flags, then 5 file names. A field added or moved in one
            ' place must change in the other.
            DD = New System.IO.StreamWriter(Curdr & "\Sokumen.ini")
            ' Curdr is set in FormSokumen_Load, so this path depends on Load having run first. The
            ' writer replaces the file rather than appending to it.
            DD.WriteLine(txtDia.Text)
            DD.WriteLine(txtD.Text)
            DD.WriteLine(txtPitch.Text)
            DD.WriteLine(txtFeed.Text)
            DD.WriteLine(txtSpeed.Text)

            DD.WriteLine(txtDia2.Text)
            DD.WriteLine(txtD2.Text)
            DD.WriteLine(txtKaisu.Text)
            DD.WriteLine(txtFeed2.Text)
            DD.WriteLine(txtSpeed2.Text)

            DD.WriteLine(txtFeed3.Text)
            DD.WriteLine(txtZrapid.Text)
            DD.WriteLine(txtZFchange.Text)
            DD.WriteLine(txtZFchange2.Text)

            ' The flag is written as "1" or "0", and Load compares the value read back with 1, so
            ' any other value selects RdoBtnNo.
            If RdoBtnYes.Checked = True Then
                DD.WriteLine("1")
            Else
                DD.WriteLine("0")
            End If

            ' Unit codes are 1 for rbnUnit1, 2 for rbnUnit1000, and 3 for anything else. Load maps
            ' any code other than 1 or 2 back to rbnUnit100, and btnRead uses the same codes to
            ' pick its scale factor.
            If rbnUnit1.Checked = True Then
                DD.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                DD.WriteLine("2")
            Else
                DD.WriteLine("3")
            End If

            If rbnNC.Checked = True Then
                DD.WriteLine("1")
            Else
                DD.WriteLine("0")
            End If

            ' The folder and the four file names come last, after the three flag lines, which is
            ' where Load expects them.
            DD.WriteLine(txtDir.Text)
            DD.WriteLine(txtFile.Text)
            DD.WriteLine(txtFile2.Text)
            DD.WriteLine(txtFileC.Text)
            DD.WriteLine(txtFileC2.Text)

            DD.Close()

            'データテーブルを記録
            Using DT As New System.IO.StreamWriter(Curdr & "\SokumenData.ini")

            Dim I As Integer

            ' All rows are visited, but the first row whose X, Y, Z, W and AP all compare equal to
            ' 0 ends the save. That row and every row after it are left out of SokumenData.ini.
            Num2 = DataGridView1.RowCount

            For I = 0 To Num2 - 1
                strc1 = DataGridView1.Item(0, I).Value
                ' A blank direction cell is saved as "0", so each written line starts with a
                ' non-empty first field that Load can pass to CChar.
                If strc1 Is Nothing Then strc1 = "0"
                Xv = DataGridView1.Item(1, I).Value
                Yv = DataGridView1.Item(2, I).Value
                Zv = DataGridView1.Item(3, I).Value
                Wv = DataGridView1.Item(4, I).Value
                APv = DataGridView1.Item(5, I).Value
                L1v = DataGridView1.Item(6, I).Value
                L2v = DataGridView1.Item(7, I).Value

                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And APv = 0 Then
                    Exit For

                End If
                ' The direction letter is stored upper-case whatever was typed, so "l" is saved as
                ' "L".
                ch1 = strc1.ToUpper
                ' Fields are joined by single spaces, because Load splits on " "c and expects
                ' eight fields. A line written for a row with X 10, Y 20, Z -5, W 3, AP 2, L1 30,
                ' L2 40 and direction L reads "L 10 20 -5 3 2 30 40".
                DT.WriteLine(ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & APv & " " & L1v & " " & L2v)

            Next I

            DT.Close()
            End Using

        Catch ex As Exception
            ' The English flag selects the message language here and in every other message of
            ' this form.
            If English Then
                MsgBox(Curdr & "Sokumen.ini or SokumenData.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "Sokumen.ini または、SokumenData.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try

    End Sub

    Private Sub FormSokumen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The settings folder is the executable's folder, and FormClosing writes back to the same
        ' place.
        Curdr = Application.StartupPath

        Try
            ' Without Sokumen.ini, the text boxes and radio buttons keep their designer values.
            If System.IO.File.Exists(Curdr & "\Sokumen.ini") Then

                Dim SR As StreamReader
                SR = New StreamReader(Curdr & "\Sokumen.ini")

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
                txtZFchange.Text = SR.ReadLine
                txtZFchange2.Text = SR.ReadLine

                ' These three lines are stored in the shared fields and then compared with numbers
                ' to choose the radio buttons, mirroring the codes written in FormClosing.
                G92 = SR.ReadLine
                DataUnit = SR.ReadLine
                NCflag = SR.ReadLine

                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                ' Code 1 selects rbnUnit1 and code 2 selects rbnUnit1000. Any other value,
                ' including the 3 that FormClosing writes, selects rbnUnit100.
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

                ' The path lines are read after the flags, matching the write order.
                txtDir.Text = SR.ReadLine
                txtFile.Text = SR.ReadLine
                txtFile2.Text = SR.ReadLine
                txtFileC.Text = SR.ReadLine
                txtFileC2.Text = SR.ReadLine

                SR.Close()

            End If

            ' Each line is split on single spaces. words(0) goes through CChar, which keeps its
            ' first character, and fields 1 to 7 go through CDbl. The row is added before the
            ' cells are filled, so a line with too few or non-numeric fields throws into the Catch
            ' below, and the rows loaded up to that point stay in the grid.
            If System.IO.File.Exists(Curdr & "\SokumenData.ini") Then

                'データテーブル
                Using SR2 As New StreamReader(Curdr & "\SokumenData.ini")

                Dim strData As String
                Dim words() As String

                Dim Nrow As Integer

                Nrow = 0
                Do
                    strData = SR2.ReadLine
                    If strData Is Nothing Then Exit Do

                    words = strData.Split(" "c)

                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, Nrow).Value = CChar(words(0))
                    DataGridView1.Item(1, Nrow).Value = CDbl(words(1))
                    DataGridView1.Item(2, Nrow).Value = CDbl(words(2))
                    DataGridView1.Item(3, Nrow).Value = CDbl(words(3))
                    DataGridView1.Item(4, Nrow).Value = CDbl(words(4))
                    DataGridView1.Item(5, Nrow).Value = CDbl(words(5))
                    DataGridView1.Item(6, Nrow).Value = CDbl(words(6))
                    DataGridView1.Item(7, Nrow).Value = CDbl(words(7))
                    Nrow += 1
                Loop

                SR2.Close()
                End Using

            End If

            ' Only the English setting relabels controls; otherwise the designer text stays as it
            ' is.
            If English Then
                Me.Text = "Slide Cut OFFSET(G41)"
                Label1.Text = "SLIDE (OFFSET)"

                Label19.Text = "Height of Rapid Move"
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

                Label78.Text = "Back Feed"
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
                ' Label11 already received "Cutting Method" above; this later assignment is the
                ' one that remains.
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

                ' Grid header texts are set by column index, so they follow the column order used
                ' by the save, load and read code.
                Me.DataGridView1.Columns.Item(0).HeaderText = "Cut Direction"
                DataGridView1.Columns.Item(4).HeaderText = "Width (W)"
                DataGridView1.Columns.Item(5).HeaderText = "Approach (AP)"
                DataGridView1.Columns.Item(6).HeaderText = "Rough Leng(L1)"
                DataGridView1.Columns.Item(7).HeaderText = "Finish Leng(L2)"

            End If

        Catch ex As Exception
            If English Then
                ' Any read or parse error lands here, and the controls filled before the error
                ' keep their new values.
                MsgBox(Curdr & "\Sokumen.ini or \SokumenData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\Sokumen.iniまたは、\SokumenData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try
    End Sub

    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Dim f As New FormGraphSokumen

        ' The handler does nothing unless analysis(0) is True.
        If analysis(0) = True Then

            ' FilePath is built by btnEditR_Click from txtDir and txtFile.
            If System.IO.File.Exists(FilePath) = False Then

                If English Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If
                Return

            End If

            ' The rough-cutting value CutR goes into CutRR, and SNo is set to 3, before ncplot1 is
            ' called with the file.
            CutRR = CutR
            SNo = 3
            ' A return of 1 from ncplot1 shows the error box and skips the graph. Any other value
            ' opens FormGraphSokumen modally and disposes it once it closes.
            If ncplot1(FilePath) = 1 Then
                If English Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Return

            End If
            f.ShowDialog()
            f.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as BtnDisp_Click, but it uses FilePath2 and the finish value CutR2.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim f2 As New FormGraphSokumen

        If analysis(0) = True Then

            If System.IO.File.Exists(FilePath2) = False Then
                If English Then
                    MessageBox.Show("There is no Finish NC file.", "Confirmation")
                Else
                    MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
                End If
                Return
            End If

            CutRR = CutR2
            SNo = 3
            If ncplot1(FilePath2) = 1 Then
                If English Then

                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")

                Else

                    MessageBox.Show("エラーがあるので描画できません。", "確認")

                End If

                Return
            End If
            f2.ShowDialog()
            f2.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as BtnDisp_Click for FilePath3, which btnEditRC_Click builds from txtDir and
    ''' txtFileC, still using the rough value CutR.
    ''' </summary>
    Private Sub BtnDisp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp3.Click
        Dim f As New FormGraphSokumen

        If analysis(0) = True Then

            If System.IO.File.Exists(FilePath3) = False Then
                If English Then
                    MessageBox.Show("There is no Roughing Check NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", "確認")
                End If
                Return

            End If

            CutRR = CutR
            SNo = 3
            If ncplot1(FilePath3) = 1 Then
                If English Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Return

            End If
            f.ShowDialog()
            f.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as BtnDisp_Click for FilePath4, using the finish value CutR2.
    ''' </summary>
    Private Sub BtnDisp4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp4.Click
        Dim f2 As New FormGraphSokumen

        If analysis(0) = True Then

            If System.IO.File.Exists(FilePath4) = False Then

                If English Then
                    MessageBox.Show("There is no Finish Check NC file.", "Confirmation")
                Else
                    MessageBox.Show("仕上チェックＮＣファイル名が存在しません。", "確認")
                End If

                Return
            End If

            CutRR = CutR2
            SNo = 3
            If ncplot1(FilePath4) = 1 Then
                If English Then
                    MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Return
            End If
            f2.ShowDialog()
            f2.Dispose()
        End If
    End Sub

    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click

        Dim i As Integer

        Dim TrueZ As Double
        ' Num is a shared field, so it is reset before counting.
        Num = 0
        Num2 = DataGridView1.RowCount

        ' Num counts leading rows up to the first row whose X, Y, Z, W and AP all compare equal to
        ' 0. For example, five filled rows followed by such a row give Num = 5.
        For i = 0 To Num2 - 1

            Xv = DataGridView1.Item(1, i).Value
            Yv = DataGridView1.Item(2, i).Value
            Zv = DataGridView1.Item(3, i).Value

            Wv = DataGridView1.Item(4, i).Value
            APv = DataGridView1.Item(5, i).Value

            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And APv = 0 Then
                Exit For

            End If

            Num += 1

        Next i

        ' With no leading data rows, nothing is changed and only the error box appears.
        If Num = 0 Then
            If English Then
                MsgBox("There is no Cutting data.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        If English Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If

        ' Each non-empty box overwrites its column in rows 0 to Num-1, and empty boxes leave their
        ' columns alone. For example, with Num = 5 and txtZ "-2.5", column 3 of rows 0 to 4
        ' becomes -2.5. TrueZ is reused for each column, and the text is converted to Double on
        ' assignment.
        If txtZ.Text <> "" Then
            TrueZ = txtZ.Text
            For i = 0 To Num - 1
                DataGridView1.Item(3, i).Value = TrueZ
            Next i
        End If

        If txtW.Text <> "" Then
            TrueZ = txtW.Text
            For i = 0 To Num - 1
                DataGridView1.Item(4, i).Value = TrueZ
            Next i
        End If

        If txtAP.Text <> "" Then
            TrueZ = txtAP.Text
            For i = 0 To Num - 1
                DataGridView1.Item(5, i).Value = TrueZ
            Next i
        End If

        If txtL1.Text <> "" Then
            TrueZ = txtL1.Text
            For i = 0 To Num - 1
                DataGridView1.Item(6, i).Value = TrueZ
            Next i
        End If

        If txtL2.Text <> "" Then
            TrueZ = txtL2.Text
            For i = 0 To Num - 1
                DataGridView1.Item(7, i).Value = TrueZ
            Next i
        End If

    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        Dim ReadFile As String
        Dim Data(7) As Double
        Dim strData As String
        'Data(0)はコード、Data(1)〜Data(7)までを応用
        Dim X2 As Double

        Dim Nrow As Integer
        Dim Nstart As Integer
        Dim istat1 As Integer

        Try

            '単位指定確認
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

            Select Case OpenFileDialog1.ShowDialog()
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub

                Case Else
                    ReadFile = OpenFileDialog1.FileName
                    ' X2 is the scale passed to the parsers as tani: 0.001 for unit code 2, 0.01
                    ' for code 3, and 1 otherwise.
                    If DataUnit = 2 Then
                        X2 = 0.001
                    ElseIf DataUnit = 3 Then
                        X2 = 0.01
                    Else
                        X2 = 1
                    End If

                    Ssr = New StreamReader(ReadFile)
                    ' Writing starts at index RowCount-1, and Nstart keeps that index so the final
                    ' message can report Nrow - Nstart as the number of rows added.
                    Nrow = DataGridView1.RowCount - 1
                    Nstart = Nrow
                    Do
                        strData = Ssr.ReadLine
                        If strData Is Nothing Then Exit Do

                        ' In NC mode, GetData is asked for three values. A line whose X, Y and Z
                        ' are all zero is skipped, and only columns 1 to 3 are filled.
                        If NCflag = 1 Then
                            If GetData(X2, NCflag, strData, 3, Data) = True Then
                                If Data(1) = 0 And Data(2) = 0 And Data(3) = 0 Then
                                Else
                                    DataGridView1.Rows.Add()
                                    DataGridView1.Item(1, Nrow).Value = Data(1)
                                    DataGridView1.Item(2, Nrow).Value = Data(2)
                                    DataGridView1.Item(3, Nrow).Value = Data(3)

                                    Nrow += 1
                                End If
                            End If

                        Else

                            ' In other modes, GetDataS is asked for up to seven values. ch1 is a
                            ' shared field that GetDataS sets by reference.
                            If GetDataS(X2, strData, ch1, 7, Data, istat1) = True Then
                                ' istat1 = 1 means the line held X or Y, so it is handled like an
                                ' NC line: coordinates only, and an all-zero triple is skipped.
                                ' Otherwise it was a letter-led line, so its direction letter and
                                ' all seven values are stored, zeros included.
                                If istat1 = 1 Then
                                    If Data(1) = 0 And Data(2) = 0 And Data(3) = 0 Then
                                    Else
                                        DataGridView1.Rows.Add()
                                        DataGridView1.Item(1, Nrow).Value = Data(1)
                                        DataGridView1.Item(2, Nrow).Value = Data(2)
                                        DataGridView1.Item(3, Nrow).Value = Data(3)

                                        Nrow += 1
                                    End If
                                Else

                                    DataGridView1.Rows.Add()
                                    DataGridView1.Item(0, Nrow).Value = ch1
                                    DataGridView1.Item(1, Nrow).Value = Data(1)
                                    DataGridView1.Item(2, Nrow).Value = Data(2)
                                    DataGridView1.Item(3, Nrow).Value = Data(3)

                                    DataGridView1.Item(4, Nrow).Value = Data(4)
                                    DataGridView1.Item(5, Nrow).Value = Data(5)
                                    DataGridView1.Item(6, Nrow).Value = Data(6)
                                    DataGridView1.Item(7, Nrow).Value = Data(7)

                                    Nrow += 1
                                End If
                            End If
                        End If
                    Loop While strData IsNot Nothing
                    Ssr.Close()

                    If English Then
                        MsgBox((Nrow - Nstart) & " lines are read.")
                    Else
                        MsgBox((Nrow - Nstart) & " 件読み込みました。")
                    End If

            End Select

        Catch ex As Exception
            ' On an error the message is shown and the reader is closed, and rows added before the
            ' failing line stay in the grid.
            MsgBox(ex.Message)
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Clears the grid together with the five fill boxes that btnInputZ reads.
        DataGridView1.Rows.Clear()
        txtZ.Text = ""
        txtW.Text = ""
        txtAP.Text = ""
        txtL1.Text = ""
        txtL2.Text = ""

    End Sub

    'データ読み込み「形状NOが文字」 
    Public Function GetDataS(ByVal tani As Double, ByVal StrLine As String, ByRef CH1 As Char, _
                         ByVal Nb As Integer, ByRef Out() As Double, ByRef istat As Integer) As Boolean
        '' ''********************************************************************
        '' ''機能    :行の文字列からデータを取得する
        '' ''          データは、ＸＹＺに限定
        '' ''名称    :GetDataS
        '' ''入力    :tani データの単位
        '' ''        :StrLine   行の文字列
        '' ''        :Nb        欲しいデータ数
        '' ''出力    :Out()     取得データ　ミリメートル
        '' ''        :function GetDataS 　 取得成功　True
        '' ''                              取得失敗　False
        '' ''********************************************************************


        Dim bGet As Boolean
        Dim dFlag As Integer
        Dim Jmoji As Integer
        Dim pos As Integer
        Dim ocr As Integer
        Dim Num As Integer
        Dim i As Integer, j As Integer, k As Integer
        Dim ii As Integer

        ' The local counters i and ocr start at 0. The dataerr exit returns False exactly when ocr
        ' is still 0, so the early GoTo leaves Out, istat and CH1 unchanged.
        pos = 0
        k = 0


        Jmoji = 0
        bGet = True

        ' An empty line, or one that opens with "(", returns False with nothing stored.
        If StrLine = "" OrElse StrLine.Substring(pos, 1) = "(" Then GoTo dataerr

        '変数初期化
        For ii = 1 To Nb
            Out(ii) = 0
        Next ii


        ' InStr with a binary compare finds only upper-case X and Y. A line with neither is parsed
        ' in letter mode (istat 0), and any other line in coordinate mode (istat 1).
        Num = StrLine.Length

        k = InStr(StrLine, "X", CompareMethod.Binary)   'X座標
        j = InStr(StrLine, "Y", CompareMethod.Binary)    'Y座標

        If k = 0 And j = 0 Then
            istat = 0
        Else
            istat = 1
        End If


        ' In letter mode, the line must open with L, R, T or B in either case, which is stored
        ' upper-case. Any other first character returns False. pos moves to 1 so that the letter
        ' is not read again.
        If istat = 0 Then
            CH1 = StrLine.Substring(pos, 1)
            If CH1 = "L" Or CH1 = "l" Then
                CH1 = "L"
                Jmoji = 1
            ElseIf CH1 = "R" Or CH1 = "r" Then
                CH1 = "R"
                Jmoji = 1
            ElseIf CH1 = "T" Or CH1 = "t" Then
                CH1 = "T"
                Jmoji = 1
            ElseIf CH1 = "B" Or CH1 = "b" Then
                CH1 = "B"
                Jmoji = 1

            End If

            '文字列が見つからない時は「bGet 」=Flase
            If Jmoji = 0 Then GoTo dataerr
            pos = 1
        End If

        ' Scanning stops at the end of the line or once Nb values have been counted. Characters
        ' that are neither X, Y, Z nor the start of a number, spaces included, are stepped over by
        ' pos += 1.
        Do While pos < Num
            If ocr >= Nb Then Exit Do
            dFlag = Asc(StrLine.Substring(pos, 1))

            ' Upper-case X, Y and Z choose slots 1, 2 and 3 for the number that follows.
            ' Lower-case axis letters are stepped over like any other character.
            If dFlag = 88 Then          'name="X"
                i = 1
            ElseIf dFlag = 89 Then          'name="Y"
                i = 2
            ElseIf dFlag = 90 Then          'name="Z"
                i = 3

            ElseIf ((dFlag = 45) Or (dFlag = 46) Or (dFlag = 43)) _
                       Or (dFlag >= 48 And dFlag <= 57) Then '0〜9＋、−を「数値」と見なす

                ' In letter mode, each number fills the next slot in order. "L 10 20 -5 3 2 30 40"
                ' fills Out(1) to Out(7) and ends with ocr at 7.
                If istat = 0 Then

                    i += 1
                    ocr += 1
                End If
                ' pos is not advanced on this path, so progress past the number depends on
                ' GetNumeric. The unit factor tani is handed on to it.
                GetNumeric(StrLine, Num, pos, Out(i), tani)

                ' In coordinate mode, a counted number resets i to 0, so the next number needs its
                ' own axis letter. In "G01 X10.Y-5.Z2.", the 01 after G is passed with slot 0 and
                ' not counted, while X, Y and Z fill slots 1 to 3 and give ocr = 3.
                If istat = 1 Then
                    If i <= 0 Then Continue Do
                    i = 0
                    ocr += 1
                End If
                Continue Do

            End If
            pos += 1
        Loop

dataerr:
        ' The result is True as soon as at least one value was counted, even if fewer than Nb were
        ' found.
        If ocr = 0 Then
            bGet = False
        Else
            bGet = True
        End If


        Return bGet

    End Function

    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim x As Integer
        Dim y As Integer

        x = DataGridView1.CurrentCellAddress.X
        y = DataGridView1.CurrentCellAddress.Y

        ' The cell's colours are kept in shared fields so that CellEndEdit can restore them. This
        ' works because only one cell is edited at a time.
        OrgColorB = DataGridView1.Item(x, y).Style.BackColor
        OrgColorF = DataGridView1.Item(x, y).Style.ForeColor

        DataGridView1.Item(x, y).Style.BackColor = Color.Aqua
        DataGridView1.Item(x, y).Style.ForeColor = Color.DarkBlue

    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        Dim x As Integer
        Dim y As Integer

        ' The current cell address is read again here, so the colours go back on the cell that was
        ' highlighted when editing began.
        x = DataGridView1.CurrentCellAddress.X
        y = DataGridView1.CurrentCellAddress.Y

        DataGridView1.Item(x, y).Style.BackColor = OrgColorB
        DataGridView1.Item(x, y).Style.ForeColor = OrgColorF

    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim RowIdx As Integer
        Dim Datarr As Object

        ' A row is inserted at the current cell's row, pushing that row down. Its first cell gets
        ' "0", the same default that FormClosing writes for a blank direction.
        RowIdx = DataGridView1.CurrentCell.RowIndex
        Datarr = "0"
        DataGridView1.Rows.Insert(RowIdx, Datarr)

    End Sub

    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click

        ' The folder and the rough file name must both be filled, because the joined FilePath is
        ' later checked by BtnDisp_Click.
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return
        End If

        FilePath = txtDir.Text & "\" + txtFile.Text

        ' The path is wrapped in quotes so that spaces survive on the command line for the editor
        ' named in UseEditor. Shell starts the editor without waiting for it to close.
        Shell(UseEditor + " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub btnEditRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRC.Click

        ' Same check as btnEditR_Click, for the rough-check name. The FilePath3 built below is the
        ' file BtnDisp3_Click displays.
        If txtDir.Text = "" Or txtFileC.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return
        End If
        FilePath3 = txtDir.Text & "\" + txtFileC.Text

        Shell(UseEditor + " " & Chr(34) & FilePath3 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub


End Class
