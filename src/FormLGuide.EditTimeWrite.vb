' Event handlers for the L-guide form. They open the finish NC files in an external editor, run an
' NC time calculation on the roughing or finish file and show the result dialog, save the grid
' rows to a text file, and open a hint dialog. The handlers share form-wide state: the directory
' and file-name text boxes, the FilePath fields, the English flag for message language, UseEditor,
' and Pmd. The time buttons depend on analysis(0) succeeding before anything else runs.
Option Explicit On

Imports System.IO

Partial Public Class FormLGuide
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    '　次のサブルーチンは、第２項、第４項の編集ボタンのクリック動作です。
    '--------------------------------------------------------------------------------
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click

        ' Both text boxes are checked, and an empty value in either one stops the handler before
        ' any path is built.
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' FilePath2 is a form-wide field, and BtnTimeS_Click later tests it with File.Exists.
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        ' Chr(34) wraps the path in double quotes so that a path with spaces still reaches the
        ' editor as one argument. For example, editor notepad, directory C:\NC and file a.nc give:
        ' notepad "C:\NC\a.nc". Shell returns without waiting for the editor to close.
        Shell(UseEditor + " " + Chr(34) +
                FilePath2 + Chr(34) + " ", vbNormalFocus)
    End Sub
    '------------------*-----------------------------
    Private Sub btnEditFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFC.Click
        If txtDir.Text = "" Or txtFileC2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' Builds FilePath4 the same way, from the directory and the second file box.
        FilePath4 = txtDir.Text + "\" + txtFileC2.Text

        Shell(UseEditor + " " + Chr(34) + FilePath4 + Chr(34) + " ", vbNormalFocus)
    End Sub

    '--------------------------------------------------------------------------------
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        ' It may not be necessary to call "GetNcTime" when coming it here.
        Dim dlg As New FormNcTime
        Dim retv As Integer

        ' A nonzero result from analysis counts as True, and a zero result skips the whole handler
        ' with no message.
        retv = analysis(0)
        If retv Then
            ' Confirm whether a file exists.
            If Not File.Exists(FilePath) Then
                If English Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            ' Pmd(3) is refreshed from RapidZ before the time calculation runs.
            Pmd(3) = RapidZ
            Dim Errcode As Integer = GetNcTime(FilePath)
            ' Only an error code of exactly 1 aborts; every other value goes on to show the result
            ' dialog.
            If Errcode = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")
                End If
                Exit Sub
            End If
            dlg.LblFile.Text = txtFile.Text
            ' The dialog is modal, and Dispose after it closes frees it because a form shown with
            ' ShowDialog is not disposed on close.
            dlg.ShowDialog()
            dlg.Dispose()
        End If

    End Sub
    '--------------------------------------------------------------------------------
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        ' It may not be necessary to call "GetNcTime" when coming it here.
        Dim dlg As New FormNcTime
        Dim retv As Integer

        ' Runs the same sequence as the roughing button, but on FilePath2 and labelled with
        ' txtFile2.
        retv = analysis(0)
        If retv Then
            ' Confirm whether a file exists.
            If Not File.Exists(FilePath2) Then
                If English Then
                    MessageBox.Show("There is no Finish NC file.", "Confirmation")
                Else
                    MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            Pmd(3) = RapidZ
            Dim Errcode As Integer = GetNcTime(FilePath2)
            If Errcode = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")
                End If
                Exit Sub
            End If
            dlg.LblFile.Text = txtFile2.Text
            dlg.ShowDialog()
            dlg.Dispose()
        End If


    End Sub
    '--------------------------------------------------------------------------------
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Try
            ' Set the file name.
            SaveFileDialog1.FileName = "LGuideData"
            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            ' New a class.
            Using sw As New StreamWriter(SaveFileDialog1.FileName)
            ' Columns 0 to 7 are read in order as the code, X, Y, Z, W, W2, L1 and L2.
            Num2 = DataGridView1.RowCount
            For j1 As Integer = 0 To Num2 - 1

                strc1 = DataGridView1.Item(0, j1).Value
                Xv = DataGridView1.Item(1, j1).Value
                Yv = DataGridView1.Item(2, j1).Value
                Zv = DataGridView1.Item(3, j1).Value
                Wv = DataGridView1.Item(4, j1).Value
                W2v = DataGridView1.Item(5, j1).Value
                L1v = DataGridView1.Item(6, j1).Value
                L2v = DataGridView1.Item(7, j1).Value
                ' The first row whose X, Y, Z, W and W2 are all zero ends the output, and later
                ' rows are not written. L1 and L2 are not part of this test.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then
                    Exit For
                End If
                ch1 = strc1.ToUpper     '小文字を大文字へ変換
                ' Writes one space-separated line per row. For example, a row a,10,20,0,5,5,1,2
                ' becomes "A 10 20 0 5 5 1 2".
                sw.WriteLine(ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & W2v & " " & L1v & " " & L2v)

            Next
            sw.Close()
            End Using
        Catch ex As Exception
            ' Any exception, including a failed cell value conversion, is shown in a message box.
            ' Lines already written stay in the file.
            MsgBox(ex.Message)      ' エラーがあれば、それを表示する。
        End Try

    End Sub
    Private Sub btnHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHint.Click
        Dim dlg As New DialogHintL
        ' Show opens the hint dialog modelessly, so the main form stays usable while it is open.
        dlg.Show()
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
