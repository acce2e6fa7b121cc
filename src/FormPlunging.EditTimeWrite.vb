' Handles the plunging form's buttons for opening a file in an external editor, estimating
' machining time for the roughing and finishing NC files, and saving the grid rows to a text file.
' Both time handlers follow the same order: analysis(0) must return True, the target file must
' exist, Pmd(3) is refreshed from RapidZ, and a GetNcTime result of 1 stops before the time dialog
' opens. Messages follow the shared English flag.
Option Strict Off
Option Explicit On
Partial Public Class FormPlunging
    Inherits System.Windows.Forms.Form

    Private Sub btnEditFC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFC.Click

        ' Both the directory box and the file-name box must hold text before a path is built.
        If txtDir.Text = "" Or txtFileC2.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        'アプリケーションの起動
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text
        ' The path is wrapped in quotes so a path with spaces reaches the editor as one argument.
        ' Style 1 opens the editor in a normal, focused window.
        Shell(UseEditor & " """ & FilePath4 & """ ", 1)

    End Sub

    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim FrmTime As FormNcTime
        Dim boo As Boolean
        FrmTime = New FormNcTime

        ' If analysis(0) returns False, the handler ends without any message.
        boo = analysis(0)

        If boo = True Then
            If System.IO.File.Exists(FilePath) = False Then
                If English = True Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            ' Pmd(3) is set again on every click, just before the time calculation.
            Pmd(3) = RapidZ

            ' A result of 1 means the file could not be processed. Any other value goes on to the
            ' dialog.
            If GetNcTime(FilePath) = 1 Then
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")
                End If
                Exit Sub
            End If

            FrmTime.LblFile.Text = txtFile.Text
            FrmTime.ShowDialog()
            FrmTime.Dispose()
        End If
    End Sub

    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim FrmTime As FormNcTime
        Dim boo As Boolean
        FrmTime = New FormNcTime

        ' Works like the roughing handler, but uses FilePath2 and labels the dialog with txtFile2.
        boo = analysis(0)

        If boo = True Then
            If System.IO.File.Exists(FilePath2) = False Then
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

            FrmTime.LblFile.Text = txtFile2.Text
            FrmTime.ShowDialog()
            FrmTime.Dispose()
        End If
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim sw As IO.StreamWriter = Nothing
        Dim MyOutLine As String
        Try
            SaveFileDialog1.FileName = "PlungingData"
            If SaveFileDialog1.ShowDialog = DialogResult.Cancel Then Exit Sub
            sw = New IO.StreamWriter(SaveFileDialog1.FileName)

            Num2 = DataGridView1.RowCount
            For i As Integer = 0 To Num2 - 1
                strc1 = DataGridView1.Item(0, i).Value
                Xv = CDbl(DataGridView1.Item(1, i).Value)
                Yv = CDbl(DataGridView1.Item(2, i).Value)
                Zv = CDbl(DataGridView1.Item(3, i).Value)
                Wv = CDbl(DataGridView1.Item(4, i).Value)
                L1v = CDbl(DataGridView1.Item(5, i).Value)
                L2v = CDbl(DataGridView1.Item(6, i).Value)
                ' Output stops at the first row whose X, Y, Z and W are all zero, and later rows
                ' are not written. L1 and L2 play no part in this test, so a row "A 0 0 0 0 5 5"
                ' still ends the file.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 Then
                    Exit For
                Else
                    ' Converting the upper-cased text to Char keeps only its first character, so
                    ' "ab" is written as A.
                    ch1 = CChar(strc1.ToUpper)
                End If


                ' Each line holds the letter and six numbers separated by spaces, in grid column
                ' order.
                MyOutLine = ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & L1v & " " & L2v
                sw.WriteLine(MyOutLine)

            Next
            sw.Close()
        Catch ex As Exception
            ' A cell that CDbl cannot convert ends the loop here. Rows written before that stay in
            ' the file.
            MsgBox(ex.Message)
        Finally
            ' Closes the writer on error paths as well. After the normal Close in the Try block,
            ' this second call has no further effect.
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHint.Click
        Dim FrmHint As DialogHintPlunge
        FrmHint = New DialogHintPlunge
        ' The hint window opens modeless, so the form stays usable while it is shown.
        FrmHint.Show()
    End Sub

    ''' <summary>
    ''' This handler and the next are empty, so clicking these labels does nothing.
    ''' </summary>
    Private Sub Label22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label22.Click

    End Sub

    Private Sub Label23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label23.Click

    End Sub

End Class
