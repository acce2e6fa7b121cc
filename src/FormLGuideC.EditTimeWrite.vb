' Event handlers for this form open NC files in an external editor, compute machining times for
' the roughing and finish files, and save the grid rows to a text file. The handlers share state
' through module-level variables such as FilePath2, FilePath4, Num2 and the row value variables.
' Both time handlers follow the same order: analysis(0) must succeed, the file must exist, Pmd(3)
' takes RapidZ, and GetNcTime must not return 1, before FormNcTime is shown.
Imports Slide.CommonModule
Imports Slide.DispModule
Imports System.IO

Partial Public Class FormLGuideC
    Inherits System.Windows.Forms.Form

    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click

        ' Or evaluates both sides, so the message appears if either box is empty.
        If txtDir.Text = "" Or txtFile2.Text = "" Then

            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' For example, a directory of "dir" and a name of "part.nc" give "dir\part.nc".
        FilePath2 = txtDir.Text & "\" & txtFile2.Text

        ' The path is wrapped in double quotes so a path containing spaces reaches UseEditor as
        ' one argument; Shell returns without waiting for the editor to close.
        Call Shell(UseEditor & " " & Chr(&H22) & FilePath2 & Chr(&H22) & " ", vbNormalFocus)
    End Sub

    ''' <summary>
    ''' This handler works like btnEditF_Click but builds FilePath4 from txtFileC2.
    ''' </summary>
    Private Sub btnEditFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFC.Click

        If txtDir.Text = "" Or txtFileC2.Text = "" Then

            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        FilePath4 = txtDir.Text & "\" & txtFileC2.Text

        Call Shell(UseEditor & " " & Chr(&H22) & FilePath4 & Chr(&H22) & " ", vbNormalFocus)
    End Sub

    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click

        Dim Dlg As New FormNcTime
        ' A False result from analysis(0) ends the handler without any message from this method.
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' The same assignment comes just before GetNcTime in both time handlers.
        Pmd(3) = RapidZ

        ' Only a return value of 1 counts as failure; any other value goes on to the dialog.
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        ' The label shows only the name typed in txtFile, not the full FilePath.
        Dlg.LblFile.Text = txtFile.Text

        ' The dialog is modal, so Dispose runs only after the user closes it.
        Dlg.ShowDialog()
        Dlg.Dispose()
    End Sub

    ''' <summary>
    ''' This handler mirrors BtnTimeA_Click for the finish file, checking FilePath2 and labelling
    ''' with txtFile2.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim Dlg As New FormNcTime

        If analysis(0) = False Then Exit Sub

        ' analysis(0) has just set FilePath2 from txtDir and txtFile2.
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

        Dlg.LblFile.Text = txtFile2.Text

        Dlg.ShowDialog()
        Dlg.Dispose()

    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim sw As StreamWriter = Nothing
        Dim I As Integer
        Try
            ' Cancelling exits before any file is created, so sw stays Nothing.
            SaveFileDialog1.FileName = "LGuideData"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

            sw = New StreamWriter(SaveFileDialog1.FileName)

            Num2 = DataGridView1.RowCount

            For I = 0 To Num2 - 1

                strc1 = DataGridView1(0, I).Value
                Xv = DataGridView1(1, I).Value
                Yv = DataGridView1(2, I).Value
                Zv = DataGridView1(3, I).Value
                Wv = DataGridView1(4, I).Value
                W2v = DataGridView1(5, I).Value
                L1v = DataGridView1(6, I).Value
                L2v = DataGridView1(7, I).Value

                ' Writing stops at the first row whose first five numeric columns are all zero; a
                ' row with only W2v = 5 is still written. L1v and L2v are not tested, and rows
                ' after the stopping row are never written.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then Exit For

                ch1 = strc1.ToUpper
                ' Each line holds the upper-cased first column followed by seven values, separated
                ' by single spaces.
                sw.WriteLine(ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & W2v & " " & L1v & " " & L2v)
            Next
            sw.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Closing the writer here also covers the error path; after the earlier Close, a
            ' second Close does nothing.
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub

    Private Sub btnHint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHint.Click
        Dim fm As New DialogHintL
        ' Show is modeless, so the hint window stays open while the user keeps working in this
        ' form.
        fm.Show()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

End Class
