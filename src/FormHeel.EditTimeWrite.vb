' Handles button clicks that open NC files in an external editor, estimate NC machining time and
' save the heel guide grid to a text file. The edit handlers join the directory box with a file
' name box and store the result in the shared path fields FilePath2 and FilePath4. The finish-time
' handler later reads FilePath2, so it uses whatever path was last stored there. Both time
' handlers require analysis(0) to succeed and the file to exist, copy RapidZ into Pmd(3) before
' calling GetNcTime, and show the result dialog only when GetNcTime does not return 1.
Imports System.IO

Partial Public Class FormHeel
    Inherits System.Windows.Forms.Form

#Region "データ作成"
    ''' <summary>
    ''' Builds FilePath2 from the directory and finish file name, then starts the program named in
    ''' UseEditor with the path in double quotes so a path with spaces stays one argument; Shell
    ''' does not wait for the editor to close.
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
        Call Shell(UseEditor & " """ & FilePath2 & """ ", vbNormalFocus)

    End Sub
    ''' <summary>
    ''' Same as the finish editor button but for the file in txtFileC2, storing the path in
    ''' FilePath4.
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
        Call Shell(UseEditor & " """ & FilePath4 & """ ", vbNormalFocus)
    End Sub
#End Region

#Region "時間測定"
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim Dlgd As New FormNcTime

        ' Processing stops silently here when analysis(0) returns False.
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' Pmd(3) takes the rapid Z value before GetNcTime runs, so the estimate uses the current
        ' setting.
        Pmd(3) = RapidZ

        ' A return of 1 from GetNcTime means the file could not be processed, and the dialog is
        ' skipped.
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly afterwards.
        Dlgd.LblFile.Text = txtFile.Text
        Dlgd.ShowDialog()
        Dlgd.Dispose()

    End Sub

    ''' <summary>
    ''' Finish counterpart of BtnTimeA: it checks and times FilePath2 and labels the dialog with
    ''' txtFile2.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim Dlgd As New FormNcTime

        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Pmd(3) = RapidZ

        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        Dlgd.LblFile.Text = txtFile2.Text
        Dlgd.ShowDialog()
        Dlgd.Dispose()

    End Sub
#End Region

#Region "ファイル書込み"
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim X1 As Integer
        Dim sw As StreamWriter = Nothing
        Try

            SaveFileDialog1.FileName = "HeelGuideData"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ' StreamWriter replaces any existing file with the chosen name.
            sw = New StreamWriter(SaveFileDialog1.FileName)

            Num2 = DataGridView1.RowCount

            For X1 = 0 To Num2 - 1
                strc1 = CStr(DataGridView1.Item(0, X1).Value)
                Xv = CDbl(DataGridView1.Item(1, X1).Value)
                Yv = CDbl(DataGridView1.Item(2, X1).Value)
                Zv = CDbl(DataGridView1.Item(3, X1).Value)
                Wv = CDbl(DataGridView1.Item(4, X1).Value)
                W2v = CDbl(DataGridView1.Item(5, X1).Value)
                L1v = CDbl(DataGridView1.Item(6, X1).Value)
                L2v = CDbl(DataGridView1.Item(7, X1).Value)

                ' A row whose X, Y, Z, W and W2 are all zero ends the output, and later rows are
                ' not written; L1 and L2 are not tested, so a row "A 0 0 0 0 0 5 5" still stops
                ' writing.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then Exit For

                ' Only the first character of the upper-cased first column is kept, so "a" is
                ' written as "A".
                ch1 = CChar(strc1.ToUpper)

                ' Each line holds eight space-separated fields: letter, X, Y, Z, W, W2, L1 and L2.
                sw.WriteLine(ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & W2v & " " & L1v & " " & L2v)

            Next X1
            sw.Close()

        Catch ex As Exception
            ' On any failure the writer is closed to release the partly written file before the
            ' message is shown.
            If sw IsNot Nothing Then sw.Close()
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region

    Private Sub btnHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHint.Click
        Dim Dlgd As New DialogHintHeel
        ' Show is modeless, so the hint window stays open while the main form remains usable.
        Dlgd.Show()

    End Sub
End Class
