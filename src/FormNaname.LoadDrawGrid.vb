' Keeps the diagonal-cut form's settings and its point table between runs, fills the table from
' outside data files, and opens or plots the four output NC files. On load, Naname.ini refills the
' tool text boxes, the three option groups and the folder and file names, and NanameData.ini
' refills the grid; on closing, the same values are written back in the same order. The ten grid
' columns (angle, X, Y, Z, W1, W2, W3, AP, L1, L2) hold the data the buttons share. A row whose X
' to AP are all zero ends the data for saving and for the fill-in button. The EDIT buttons set the
' FilePath fields that the display buttons later read.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Public Class FormNaname
    Inherits System.Windows.Forms.Form

#Region "Form Closing"
    ''' <summary>
    ''' Saves the tool settings to Naname.ini and the point table to NanameData.ini. The order of
    ''' lines here must match the ReadLine order in FormNaname_Load exactly: 14 text boxes, then
    ''' the G92, unit and NC flags, then the folder and the four file names.
    ''' </summary>
    Private Sub FormNaname_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer

        Try
            ' Curdr is set to the startup folder in FormNaname_Load, so both ini files sit beside
            ' the executable, and each close overwrites them.
            Dim sw As New System.IO.StreamWriter(Curdr & "\Naname.ini")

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
            sw.WriteLine(txtZFchange.Text)
            sw.WriteLine(txtZFchange2.Text)
            ' The G92 choice is stored as 1 for Yes and 0 for No; FormNaname_Load treats any value
            ' other than 1 as No.
            If RdoBtnYes.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            ' Unit code: 1 for rbnUnit1, 2 for rbnUnit1000, and 3 for the remaining choice, which
            ' FormNaname_Load maps back to rbnUnit100.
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

            'NanameData.ini 書込み


            Using sw2 As New System.IO.StreamWriter(Curdr & "\NanameData.ini")

            ' Num2 is a shared field, so this overwrites whatever count another method left in it.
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

                ' The first row whose X, Y, Z, W1, W2, W3 and AP are all zero stops the save, so
                ' that row and every row after it are dropped even if they hold data; angle, L1
                ' and L2 are not checked.
                If Xv = 0.0 And Yv = 0.0 And Zv = 0.0 And W1v = 0.0 And W2v = 0.0 And W3v = 0.0 And APv = 0.0 Then Exit For

                ' Each row becomes one line of ten values separated by single spaces, in column
                ' order, which is the layout the load loop splits and converts with CDbl. Both
                ' sides use the current culture's number format.
                sw2.WriteLine(AngV & " " & Xv & " " & Yv & " " & Zv & " " & W1v & " " & W2v & " " & W3v & " " & APv & " " & L1v & " " & L2v)
            Next
            End Using


        Catch ex As Exception
            ' The error is only reported; e.Cancel is not set, so the form still closes without
            ' the settings being saved.
            If English Then
                MsgBox(Curdr & "Naname.ini or NanameData.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "Naname.ini または、NanameData.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub
#End Region

#Region "Load"
    Private Sub FormNaname_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim buffer As String
        Dim i As Integer
        Dim s() As String

        ' Curdr must be set before either file is touched, because FormNaname_FormClosing builds
        ' its paths from the same field.
        Curdr = System.Windows.Forms.Application.StartupPath

        'エラーを補足する
        Try
            'Diagonal  データ読み込み
            If System.IO.File.Exists(Curdr & "\Naname.ini") = True Then

                ' This reads in the same order FormNaname_FormClosing writes. Missing lines at
                ' the end of the file come back as Nothing.
                Dim sr As New System.IO.StreamReader(Curdr & "\Naname.ini")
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
                txtZFchange.Text = sr.ReadLine
                txtZFchange2.Text = sr.ReadLine
                ' These three values are read as text and compared with numbers below, which
                ' relies on the implicit conversion that Option Strict Off allows.
                G92 = sr.ReadLine
                DataUnit = sr.ReadLine
                NCflag = sr.ReadLine

                ' Any G92 value other than 1 selects No.
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                ' Codes 1 and 2 pick their own buttons, and anything else, including the 3 written
                ' on close, selects rbnUnit100.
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

                ' The folder and the four file names come after the three flag lines, matching the
                ' write order on close.
                txtDir.Text = sr.ReadLine
                txtFile.Text = sr.ReadLine
                txtFile2.Text = sr.ReadLine
                txtFileC.Text = sr.ReadLine
                txtFileC2.Text = sr.ReadLine

                sr.Close()
            End If

            'NanameData.ini 読み込み

            If System.IO.File.Exists(Curdr & "\NanameData.ini") = True Then

                ' The grid is refilled one file line at a time until ReadLine returns Nothing at
                ' the end of the file.
                Using sr2 As New System.IO.StreamReader(Curdr & "\NanameData.ini")

                i = 0
                Do
                    buffer = sr2.ReadLine
                    If buffer Is Nothing Then Exit Do

                    ' The line is split on single spaces, so two spaces in a row give an empty
                    ' field that CDbl cannot convert. A line with fewer than ten fields makes s(9)
                    ' fail. Either error jumps to the Catch below, and the rows added before it
                    ' stay in the grid.
                    s = buffer.Split(New Char() {" "c})
                    ' i is the index of the row Rows.Add just created, counted from the first line
                    ' of the file, so cell writes go to that new row.
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, i).Value = CDbl(s(0))
                    DataGridView1.Item(1, i).Value = CDbl(s(1))
                    DataGridView1.Item(2, i).Value = CDbl(s(2))
                    DataGridView1.Item(3, i).Value = CDbl(s(3))
                    DataGridView1.Item(4, i).Value = CDbl(s(4))
                    DataGridView1.Item(5, i).Value = CDbl(s(5))
                    DataGridView1.Item(6, i).Value = CDbl(s(6))
                    DataGridView1.Item(7, i).Value = CDbl(s(7))
                    DataGridView1.Item(8, i).Value = CDbl(s(8))
                    DataGridView1.Item(9, i).Value = CDbl(s(9))
                    i = i + 1
                Loop
                End Using

            End If

            ' Labels, buttons and grid headers are retranslated only in English mode; otherwise
            ' the designer's text is kept.
            If English Then

                Me.Text = "Diagonal Cut  OFFSET(G41)"
                Label1.Text = "DIAGONAL (OFFSET)"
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
                ' Only columns 0 and 4 to 9 are relabelled; the X, Y and Z headers keep their
                ' designer text in both languages.
                DataGridView1.Columns(0).HeaderText = "Ang(A)"
                DataGridView1.Columns(4).HeaderText = "W1"
                DataGridView1.Columns(5).HeaderText = "W2"
                DataGridView1.Columns(6).HeaderText = "W3"
                DataGridView1.Columns(7).HeaderText = "AP"
                DataGridView1.Columns(8).HeaderText = "Rough Len(L1)"
                DataGridView1.Columns(9).HeaderText = "Finish Len(L2)"
            End If

        Catch ex As Exception
            ' One message covers both files and any conversion error, so a bad NanameData.ini line
            ' is reported here as well.
            If English Then
                MsgBox(Curdr & "\Naname.ini or \NanameData.ini can't read." & vbCrLf & _
                   ex.Message)
            Else
                MsgBox(Curdr & "\Naname.iniまたは、\NanameData.iniファイルが読めません。" & vbCrLf & _
                        ex.Message)
            End If
        End Try
    End Sub
#End Region

#Region "Button Disp"
    ''' <summary>
    ''' Roughing preview: analysis(0) must succeed and the roughing file at FilePath must exist,
    ''' then ncplot1 reads it with the roughing cutter value and simulation number 2, and the graph
    ''' form is shown modally.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Dim Fgrph As New FormGraphNaname

        'ＮＣﾃﾞｰﾀの作成
        If analysis(0) = False Then Exit Sub

        ' FilePath holds the path last assigned to it, for example by btnEditR_Click, which builds
        ' it from txtDir and txtFile.
        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If

            Exit Sub
        End If


        ' CutRR is the cutter value ncplot1 draws with: CutR for the two roughing previews and
        ' CutR2 for the two finish previews.
        CutRR = CutR
        SNo = 2 'ｼﾐｭﾚｰｼｮﾝＮｏ
        ' A return value of 1 from ncplot1 means the file could not be plotted, so the graph form
        ' is not shown.
        If ncplot1(FilePath) = 1 Then
            If English Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        ' ShowDialog blocks until the graph form closes, and a form shown this way is not disposed
        ' on close, so Dispose follows.
        Fgrph.ShowDialog() '表示
        Fgrph.Dispose()
    End Sub
    ''' <summary>
    ''' Finish preview: the same steps as BtnDisp_Click, but using FilePath2, CutR2 and simulation
    ''' number 3.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim Fgrph As New FormGraphNaname

        'ＮＣﾃﾞｰﾀの作成
        If analysis(0) = False Then Exit Sub
        If System.IO.File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        CutRR = CutR2
        SNo = 3 'ｼﾐｭﾚｰｼｮﾝＮｏ
        If ncplot1(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        Fgrph.ShowDialog() '表示
        Fgrph.Dispose()
    End Sub
    ''' <summary>
    ''' Roughing-check preview: uses FilePath3 with the roughing cutter value CutR, but simulation
    ''' number 3 rather than the 2 used by BtnDisp_Click.
    ''' </summary>
    Private Sub BtnDisp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp3.Click
        Dim Fgrph As New FormGraphNaname

        'ＮＣﾃﾞｰﾀの作成
        If analysis(0) = False Then Exit Sub

        If System.IO.File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Roughing Check NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りチェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If


        CutRR = CutR
        SNo = 3 'ｼﾐｭﾚｰｼｮﾝＮｏ
        If ncplot1(FilePath3) = 1 Then
            If English Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        Fgrph.ShowDialog() '表示
        Fgrph.Dispose()
    End Sub
    ''' <summary>
    ''' Finish-check preview: uses FilePath4 with CutR2 and simulation number 3.
    ''' </summary>
    Private Sub BtnDisp4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp4.Click
        Dim Fgrph As New FormGraphNaname

        'ＮＣﾃﾞｰﾀの作成
        If analysis(0) = False Then Exit Sub
        If System.IO.File.Exists(FilePath4) = False Then
            If English Then
                MessageBox.Show("There is no Finish Check NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上チェックＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        CutRR = CutR2
        SNo = 3 'ｼﾐｭﾚｰｼｮﾝＮｏ
        If ncplot1(FilePath4) = 1 Then
            If English Then
                MessageBox.Show("There is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        Fgrph.ShowDialog() '表示
        Fgrph.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' Counts the leading data rows, then copies each non-empty fill-in box (Z, W1, W2, W3, AP, L1,
    ''' L2) into its column for those rows only. For example, with five data rows followed by an
    ''' all-zero row and txtZ set to -2.5, rows 0 to 4 get Z = -2.5, and the zero row and any rows
    ''' below it are left unchanged.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim i As Integer
        Dim z As Double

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

            ' The count stops at the first all-zero row, using the same test as the save on close,
            ' so rows after a blank row are never filled.
            If Xv = 0.0 And Yv = 0.0 And Zv = 0.0 And W1v = 0.0 And W2v = 0.0 And W3v = 0.0 And APv = 0.0 Then Exit For

            Num = Num + 1
        Next

        If Num = 0 Then
            If English Then
                MsgBox("There is no Cutting data.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        Else
            If English Then
                ' The row count is shown before anything is written, so the user sees how many
                ' rows will change.
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If

        ' CDbl throws on text that is not a number; columns filled before the bad box keep their
        ' new values, and later boxes are skipped.
        Try
        If txtZ.Text <> "" Then
            z = CDbl(txtZ.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(3, i).Value = z
            Next
        End If
        If txtW1.Text <> "" Then
            z = CDbl(txtW1.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(4, i).Value = z
            Next
        End If
        If txtW2.Text <> "" Then
            z = CDbl(txtW2.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(5, i).Value = z
            Next
        End If
        If txtW3.Text <> "" Then
            z = CDbl(txtW3.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(6, i).Value = z
            Next
        End If
        If txtAP.Text <> "" Then
            z = CDbl(txtAP.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(7, i).Value = z
            Next
        End If
        If txtL1.Text <> "" Then
            z = CDbl(txtL1.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(8, i).Value = z
            Next
        End If
        If txtL2.Text <> "" Then
            z = CDbl(txtL2.Text)
            For i = 0 To Num - 1
                DataGridView1.Item(9, i).Value = z
            Next
        End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#Region "Read Button"
    ''' <summary>
    ''' Appends points from a user-chosen file after the existing rows. The unit and NC choices are
    ''' copied into DataUnit and NCflag first, so GetData and GetData2 see the current radio
    ''' buttons.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim FName As String 'テキスト行
        Dim buffer As String
        ' itemz has indices 0 to 10; values are taken from index 1 upward, so itemz(1) goes to the
        ' first filled column.
        Dim itemz(10) As Double
        Dim Su As Double
        Dim i As Integer
        Dim fstep As Integer
        Dim i0 As Integer

        'エラーを捕捉する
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

            '元のデータを読み込む
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            FName = OpenFileDialog1.FileName

            ' Su is the scale factor passed to the parsers: unit code 2 gives 0.001, code 3 gives
            ' 0.01, and code 1 gives 1.
            If DataUnit = 2 Then
                Su = 0.001
            ElseIf DataUnit = 3 Then
                Su = 0.01
            Else
                Su = 1
            End If


            ' Ssr is a shared field rather than a local, so the Catch block can close the same
            ' reader.
            Ssr = New StreamReader(FName)

            ' i starts at the index where the next added row will land, so new points go after the
            ' existing rows. The message below reports how many rows were added.
            i = DataGridView1.RowCount - 1
            i0 = i
            Do
                buffer = Ssr.ReadLine
                If buffer Is Nothing Then Exit Do

                ' NC mode asks GetData for three values and fills only X, Y and Z. A point whose
                ' X, Y and Z are all zero is skipped and adds no row.
                If NCflag = 1 Then
                    If GetData(Su, NCflag, buffer, 3, itemz) Then
                        If itemz(1) = 0.0 And itemz(2) = 0.0 And itemz(3) = 0.0 Then
                        Else
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(1, i).Value = itemz(1)
                            DataGridView1.Item(2, i).Value = itemz(2)
                            DataGridView1.Item(3, i).Value = itemz(3)
                            i = i + 1
                        End If
                    End If
                Else
                    ' Other files ask GetData2 for up to ten values. fstep = 0 means a full row,
                    ' filled from the angle column to L2; any other fstep fills only X, Y and Z
                    ' and leaves the other cells empty.
                    If GetData2(Su, NCflag, buffer, 10, itemz, fstep) Then
                        DataGridView1.Rows.Add()
                        If fstep = 0 Then
                            DataGridView1.Item(0, i).Value = itemz(1)
                            DataGridView1.Item(1, i).Value = itemz(2)
                            DataGridView1.Item(2, i).Value = itemz(3)
                            DataGridView1.Item(3, i).Value = itemz(4)
                            DataGridView1.Item(4, i).Value = itemz(5)
                            DataGridView1.Item(5, i).Value = itemz(6)
                            DataGridView1.Item(6, i).Value = itemz(7)
                            DataGridView1.Item(7, i).Value = itemz(8)
                            DataGridView1.Item(8, i).Value = itemz(9)
                            DataGridView1.Item(9, i).Value = itemz(10)
                        Else
                            DataGridView1.Item(1, i).Value = itemz(1)
                            DataGridView1.Item(2, i).Value = itemz(2)
                            DataGridView1.Item(3, i).Value = itemz(3)
                        End If
                        i = i + 1
                    End If
                End If
            Loop
            Ssr.Close()

            If English Then
                ' The count shown is the number of rows added, not the number of lines in the
                ' file, since lines the parsers reject add nothing.
                MsgBox((i - i0) & " lines are read.")
            Else
                MsgBox((i - i0) & " 件読み込みました。")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            Ssr.Close()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Empties the grid and the fill-in boxes that btnInputZ_Click reads, so the next fill starts
    ''' from blank boxes.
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

#Region "Cell Edit"
    ''' <summary>
    ''' Saves the cell's own colours in OrgColorB and OrgColorF and highlights it while it is being
    ''' edited. Only one cell's colours are held, so this relies on each begin being followed by its
    ''' end before another edit starts.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim DX As Integer
        Dim DY As Integer
        ' The cell is found from CurrentCellAddress, the grid's current cell, instead of from the
        ' event arguments.
        DX = DataGridView1.CurrentCellAddress.X
        DY = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1.Item(DX, DY).Style.BackColor
        OrgColorF = DataGridView1.Item(DX, DY).Style.ForeColor

        DataGridView1.Item(DX, DY).Style.BackColor = Color.Aqua
        DataGridView1.Item(DX, DY).Style.ForeColor = Color.DarkBlue
    End Sub
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim DX As Integer
        Dim DY As Integer
        DX = DataGridView1.CurrentCellAddress.X
        DY = DataGridView1.CurrentCellAddress.Y
        ' Puts back the colours saved when editing began; without this the cell would stay aqua
        ' after editing.
        DataGridView1.Item(DX, DY).Style.BackColor = OrgColorB
        DataGridView1.Item(DX, DY).Style.ForeColor = OrgColorF
    End Sub
#End Region

#Region "Insert Button"

    ''' <summary>
    ''' Inserts a row above the current cell's row, with "0" as text in the first column, and pushes
    ''' the rows below it down by one.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim LineNumber As Integer = DataGridView1.CurrentCell.RowIndex
        Dim Data As Object = "0"
        DataGridView1.Rows.Insert(LineNumber, Data)
    End Sub
#End Region

#Region "EDIT Button"

    ''' <summary>
    ''' Builds the roughing file path from the folder and file name boxes and opens it in UseEditor.
    ''' FilePath is a shared field, so this also changes the file that BtnDisp_Click checks and
    ''' plots.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        ' Both the folder and the file name must be filled in; otherwise nothing is opened and
        ' FilePath is left unchanged.
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text

        ' The path is put in double quotes so that a folder or file name containing spaces reaches
        ' the editor as one argument.
        Shell(UseEditor & " """ & FilePath & """ ", vbNormalFocus)
    End Sub
    ''' <summary>
    ''' Same as btnEditR_Click for the roughing-check file: sets FilePath3 from txtFileC, the path
    ''' BtnDisp3_Click reads.
    ''' </summary>
    Private Sub btnEditRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditRC.Click
        If txtDir.Text = "" Or txtFileC.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFileC.Text

        Shell(UseEditor & " """ & FilePath3 & """ ", vbNormalFocus)
    End Sub
    ''' <summary>
    ''' Same for the finish file: sets FilePath2 from txtFile2, the path BtnDisp2_Click reads.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        Shell(UseEditor & " """ & FilePath2 & """ ", vbNormalFocus)
    End Sub
    ''' <summary>
    ''' Same for the finish-check file: sets FilePath4 from txtFileC2, the path BtnDisp4_Click
    ''' reads.
    ''' </summary>
    Private Sub btnEditFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFC.Click
        If txtDir.Text = "" Or txtFileC2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text
        Shell(UseEditor & " """ & FilePath4 & """ ", vbNormalFocus)
    End Sub
#End Region

End Class
