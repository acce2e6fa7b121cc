' Handles four buttons on the form: two compute the NC machining time for the roughing file
' (FilePath) or the finishing file (FilePath2) and show the result form, one saves the grid rows
' to a text file, and one opens a hint window. Both time handlers share the same gate on
' analysis(0), set Pmd(3) from RapidZ, and then call GetNcTime before the result form is shown.
Partial Public Class FormNaname
    Inherits System.Windows.Forms.Form

    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim FormTm As New FormNcTime

        ' When analysis(0) is False the handler exits silently, before the file check and with no
        ' message.
        If analysis(0) = False Then Exit Sub
        If IO.File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' Pmd(3) must be set before GetNcTime runs; a return value of 1 stops the handler before
        ' the result form is created or shown.
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        FormTm.LblFile.Text = txtFile.Text

        ' ShowDialog blocks until the form closes, and a form shown modally is not disposed on
        ' close, so Dispose is called afterwards.
        FormTm.ShowDialog()
        FormTm.Dispose()
    End Sub
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim FormTm As New FormNcTime

        If analysis(0) = False Then Exit Sub
        If IO.File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        FormTm.LblFile.Text = txtFile2.Text

        FormTm.ShowDialog()
        FormTm.Dispose()
    End Sub
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Try
            SaveFileDialog1.FileName = "NanameData"
            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
            Using sw As New IO.StreamWriter(SaveFileDialog1.FileName)
            Dim i As Integer

            Num2 = DataGridView1.RowCount

            For i = 0 To Num2 - 1
                AngV = DataGridView1(0, i).Value  '角度
                Xv = DataGridView1(1, i).Value
                Yv = DataGridView1(2, i).Value
                Zv = DataGridView1(3, i).Value
                W1v = DataGridView1(4, i).Value
                W2v = DataGridView1(5, i).Value
                W3v = DataGridView1(6, i).Value
                APv = DataGridView1(7, i).Value
                L1v = DataGridView1(8, i).Value
                L2v = DataGridView1(9, i).Value
                ' Writing stops at the first row whose seven values from X to AP are all zero.
                ' Angle, L1 and L2 are not checked. For example, if row 3 is all zeros there, only
                ' rows 0 to 2 are saved.
                If Xv = 0 And Yv = 0 And Zv = 0 And W1v = 0 And W2v = 0 And W3v = 0 And APv = 0 Then Exit For

                ' Each row becomes one line of ten values separated by spaces, in grid column
                ' order.
                sw.WriteLine(AngV & " " & Xv & " " & Yv & " " & Zv & " " & W1v & " " & W2v & " " & W3v & " " & APv & " " & L1v & " " & L2v)
            Next
            End Using
        Catch ex As Exception
            ' Any exception, including one from the dialog or from reading a cell, is shown as a
            ' message box, and Using still closes the file.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHint.Click
        Dim Dialog As New DialogHintNaname
        ' Show is modeless, so the hint window stays open while the main form is used.
        Dialog.Show()
    End Sub
End Class
