' Handlers on this form open NC files in an external editor, work out machining time for the
' roughing or finish NC file, save the grid rows to a text file, and show a hint dialog. The
' editor buttons join the directory box and a file box into a shared path field, and the finish
' time button later reads that same FilePath2 field. Both time buttons need analysis(0) to succeed
' and the file to exist. They then set Pmd(3) from RapidZ, call GetNcTime, and show FormNcTime
' only when it does not return 1.
Option Explicit On

Partial Public Class FormSokumen
    Inherits System.Windows.Forms.Form

    Private Sub btnEditF_Click(sender As Object, e As EventArgs) Handles btnEditF.Click
        ' If either box is empty, only a message is shown, in English or Japanese depending on the
        ' English flag, and no path is built.
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        ' The path is wrapped in double quotes so spaces survive, for example "C:\NC\a b.nc" for
        ' directory C:\NC and file a b.nc.
        Call Shell(UseEditor & " """ & FilePath2 & """ ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub btnEditFC_Click(sender As Object, e As EventArgs) Handles btnEditFC.Click
        If txtDir.Text = "" Or txtFileC2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text
        Call Shell(UseEditor & " """ & FilePath4 & """ ", AppWinStyle.NormalFocus)
    End Sub

    Private Sub BtnTimeA_Click(sender As Object, e As EventArgs) Handles BtnTimeA.Click
        Dim f As New FormNcTime

        ' FormNcTime is created before this check, so every early exit leaves it undisplayed and
        ' not disposed.
        If analysis(0) = False Then Exit Sub

        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' Pmd(3) is assigned from RapidZ right before GetNcTime in both time handlers.
        Pmd(3) = RapidZ
        ' A return value of 1 counts as failure, and the time dialog is skipped.
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        f.LblFile.Text = txtFile.Text
        ' The dialog is modal, so Dispose runs only after the user closes it.
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub BtnTimeS_Click(sender As Object, e As EventArgs) Handles BtnTimeS.Click
        Dim f As New FormNcTime

        If analysis(0) = False Then Exit Sub

        If System.IO.File.Exists(FilePath2) = False Then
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

        f.LblFile.Text = txtFile2.Text
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim st As System.IO.StreamWriter = Nothing
        Try
            Dim i As Integer

            SaveFileDialog1.FileName = "SokumenData"

            If (SaveFileDialog1.ShowDialog() = DialogResult.Cancel) Then
                Exit Sub
            End If

            st = New System.IO.StreamWriter(SaveFileDialog1.FileName)

            Num2 = DataGridView1.RowCount '指令ブロック数

            For i = 0 To Num2 - 1
                strc1 = DataGridView1(0, i).Value
                Xv = DataGridView1(1, i).Value
                Yv = DataGridView1(2, i).Value
                Zv = DataGridView1(3, i).Value
                Wv = DataGridView1(4, i).Value
                APv = DataGridView1(5, i).Value
                L1v = DataGridView1(6, i).Value
                L2v = DataGridView1(7, i).Value

                ' Writing stops at the first row whose X, Y, Z, W and AP are all zero, and L1 and
                ' L2 are not checked. If row 3 is all zero, only rows 0 to 2 are saved and any
                ' later rows are dropped.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And APv = 0 Then Exit For

                ch1 = strc1.ToUpper
                ' Each row becomes one space-separated line with the code uppercased, for example
                ' "G01 10 20 0 0 0 5 5".
                st.WriteLine(ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & APv _
                & " " & L1v & " " & L2v)
            Next
            st.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If st IsNot Nothing Then st.Close()
        End Try
    End Sub

    Private Sub btnHint_Click(sender As Object, e As EventArgs) Handles btnHint.Click
        Dim dlg As New DialogHint
        ' Shown modeless, so the hint window stays open alongside this form.
        dlg.Show()
    End Sub

    Private Sub Label77_Click(sender As Object, e As EventArgs) Handles Label77.Click

    End Sub

End Class
