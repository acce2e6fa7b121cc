' Handles this form's buttons for editing, timing, saving and hints. The edit buttons build a path
' from the directory and file boxes, store it in FilePath2 or FilePath4, and open it in the
' external editor. The timing buttons need analysis(0) to succeed and then an existing NC file.
' They load Pmd(3) before GetNcTime and show FormNcTime only when no error is returned. The write
' button saves grid rows as space-separated text. FilePath2 set here is also the file that
' BtnTimeS_Click times.
Imports System.IO

Partial Public Class FormHeelC
    Inherits System.Windows.Forms.Form

    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click

        ' Either empty box stops the handler before any path is built or the editor is started.
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        FilePath2 = txtDir.Text & "\" & txtFile2.Text

        ' The path is quoted so spaces in the directory or name reach the editor in UseEditor as
        ' one argument. Shell returns without waiting for the editor to close.
        Shell(UseEditor & " """ & FilePath2 & """ ", AppWinStyle.NormalFocus)

    End Sub

    Private Sub btnEditFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFC.Click


        If txtDir.Text = "" Or txtFileC2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If


        ' This follows the same rule as btnEditF_Click but uses txtFileC2 and stores the path in
        ' FilePath4.
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text

        Shell(UseEditor & " """ & FilePath4 & """ ", AppWinStyle.NormalFocus)


    End Sub


    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click

        Dim dlg As New FormNcTime

        ' A False result from analysis(0) ends the handler before the file check or timing.
        If Not analysis(0) Then Exit Sub

        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", _
                                "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", _
                    "確認")
            End If
            Exit Sub
        End If
        ' RapidZ must be copied into Pmd(3) before GetNcTime runs, so the timing uses the current
        ' rapid Z value.
        Pmd(3) = RapidZ


        ' Only a return value of 1 counts as an error; any other value goes on to the dialog.
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", _
                                "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", _
                    "確認")
            End If
            Exit Sub
        End If

        dlg.LblFile.Text = txtFile.Text
        dlg.ShowDialog()
        ' The dialog is modal, so Dispose runs only after the user closes it.
        dlg.Dispose()

    End Sub

    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click

        Dim dlg As New FormNcTime

        If Not analysis(0) Then Exit Sub

        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", _
                                "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", _
                    "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ

        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", _
                                "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", _
                    "確認")
            End If
            Exit Sub
        End If

        dlg.LblFile.Text = txtFile2.Text
        dlg.ShowDialog()
        dlg.Dispose()

    End Sub


    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        Dim sw As StreamWriter = Nothing
        Dim MId As Integer

        Try
            SaveFileDialog1.FileName = "HeelGuideData"

            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
            sw = New StreamWriter(SaveFileDialog1.FileName)

            Num2 = DataGridView1.RowCount
            ' Rows are written in grid order. The loop stops at the first row whose X, Y, Z, W and
            ' W2 are all zero, whatever L1 and L2 hold. For example, a row "A 0 0 0 0 0 5 5" ends
            ' the file there.
            For MId = 0 To Num2 - 1
                strc1 = CStr(DataGridView1.Item(0, MId).Value)
                ' A cell that CDbl cannot convert throws. The Catch then closes the file, keeping
                ' the rows already written, and shows the message.
                Xv = CDbl(DataGridView1.Item(1, MId).Value)
                Yv = CDbl(DataGridView1.Item(2, MId).Value)
                Zv = CDbl(DataGridView1.Item(3, MId).Value)
                Wv = CDbl(DataGridView1.Item(4, MId).Value)
                W2v = CDbl(DataGridView1.Item(5, MId).Value)
                L1v = CDbl(DataGridView1.Item(6, MId).Value)
                L2v = CDbl(DataGridView1.Item(7, MId).Value)
                If (Xv = 0.0) And (Yv = 0.0) And _
                   (Zv = 0.0) And (Wv = 0.0) And (W2v = 0.0) Then Exit For
                ' Only the first character of the upper-cased label is written.
                ch1 = CChar(strc1.ToUpper)
                ' Each line is the label letter followed by seven numbers separated by spaces, for
                ' example "A 1.5 2 0 10 10 3 4".
                sw.WriteLine(ch1 & " " & Xv & " " & _
                                        Yv & " " & _
                                        Zv & " " & _
                                        Wv & " " & W2v & _
                                        " " & L1v & " " & L2v)
            Next

            sw.Close()

        Catch ex As Exception
            ' Closing here releases the file even when writing fails partway through.
            If sw IsNot Nothing Then sw.Close()
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub btnHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHint.Click

        Dim dlg As New DialogHintHeel

        ' Show is modeless, so the hint window stays open beside the form, and this handler does
        ' not dispose it.
        dlg.Show()

    End Sub
End Class
