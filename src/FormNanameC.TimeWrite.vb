' Handles four buttons on this form: two time the roughing or finishing NC program, one writes the
' grid rows to a text file, and one opens a hint window. Both timing handlers run the same steps.
' analysis(0) must succeed, the chosen NC file must exist, and Pmd(3) is set from RapidZ before
' GetNcTime reads the file. FormNcTime is shown with the file name only when GetNcTime does not
' return 1. The write handler fills the shared fields AngV, Xv and the others from each grid row
' in turn, overwriting them on every pass.
Partial Public Class FormNanameC
    Inherits System.Windows.Forms.Form

    '荒取りＮＣ計測
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim ff As New FormNcTime

        If analysis(0) = False Then Exit Sub

        If System.IO.File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '切削前加工物形状を得る
        '2001/7/12
        Pmd(3) = RapidZ

        ' GetNcTime is treated as failed only when it returns 1; any other value opens the timing
        ' dialog.
        If GetNcTime(FilePath) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        ff.LblFile.Text = txtFile.Text
        ' ShowDialog blocks until the timing window closes, so Dispose runs only after the user is
        ' finished with it.
        ff.ShowDialog()
        ff.Dispose()

    End Sub

    '仕上げＮＣ計測
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim ff As New FormNcTime

        If analysis(0) = False Then Exit Sub

        If System.IO.File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '切削前加工物形状を得る
        '2001/7/12
        Pmd(3) = RapidZ

        ' Same flow as the roughing handler, but it uses FilePath2 and labels the dialog with
        ' txtFile2.
        If GetNcTime(FilePath2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        ff.LblFile.Text = txtFile2.Text
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    '計算
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        Try
            SaveFileDialog1.FileName = "NanameData"

            If SaveFileDialog1.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            End If

            Using fp As New System.IO.StreamWriter(SaveFileDialog1.FileName)

            Dim i As Integer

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

                ' A row whose coordinates, W1v to W3v and APv are all zero ends the export, and no
                ' later rows are written. AngV, L1v and L2v are not tested, so a row such as 45 0
                ' 0 0 0 0 0 0 5 5 still stops the loop.
                If Xv = 0 And Yv = 0 And Zv = 0 And _
                   W1v = 0 And W2v = 0 And W3v = 0 And APv = 0 Then
                    Exit For
                End If

                ' Each line holds the ten values in grid column order 0 to 9, separated by single
                ' spaces.
                fp.WriteLine(AngV & " " & Xv & " " & Yv & " " & Zv & " " & _
                    W1v & " " & W2v & " " & W3v & " " & APv & " " & L1v & " " & L2v)
            Next

            fp.Close()
            End Using

        Catch ex As Exception
            ' Any exception raised while choosing or writing the file is only reported in a
            ' message box.
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHint.Click
        Dim DHN As New DialogHintNaname
        ' Show is modeless, so the hint window stays open while the user keeps working in this
        ' form.
        DHN.Show()
    End Sub

End Class
