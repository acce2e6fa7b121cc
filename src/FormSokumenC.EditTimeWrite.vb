Option Strict Off
Option Explicit On

Partial Public Class FormSokumenC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the finish program in the external editor. It sets FilePath2, the same variable the
    ''' finish plot and TIME buttons use, though analysis rebuilds it before those read it.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", vbOKOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Same steps as the finish EDIT button, but for the finish check program held in FilePath4,
    ''' which the F CHECK plot also reads.
    ''' </summary>
    Private Sub btnEditFC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditFC.Click
        If txtDir.Text = "" Or txtFileC2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", vbOKOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", vbOKOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text
        Shell(UseEditor & " " & Chr(34) & FilePath4 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Estimates machining time for the roughing program. analysis(0) must run first because it
    ''' validates every input and sets FilePath and RapidZ, which the following steps read. Its 0
    ''' argument suppresses the row-count message.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnTimeA.Click
        Dim f As New FormNcTime

        If analysis(0) = False Then Exit Sub

        If IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' RapidZ is copied into Pmd(3) just before GetNcTime runs. A return of 1 is reported as an
        ' error, and no result window is shown.
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        ' The label gets the file name as typed, not the full path. ShowDialog blocks until the
        ' window closes, and the form is disposed afterwards.
        f.LblFile.Text = txtFile.Text
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as the roughing TIME button, but checks and times the finish program in FilePath2.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnTimeS.Click
        Dim f As New FormNcTime

        If analysis(0) = False Then Exit Sub

        If IO.File.Exists(FilePath2) = False Then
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

    ''' <summary>
    ''' Saves the grid as btnRead reads it with "Others" and 1/1: one line per row, the direction
    ''' letter and seven numbers separated by single spaces, up to the first row whose X, Y, Z, W
    ''' and AP are all zero.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWrite.Click
        ' Starts as Nothing so the Finally block can tell whether a file was ever opened, for
        ' example when the dialog is cancelled.
        Dim st As IO.StreamWriter = Nothing
        Try
            Dim i As Integer

            SaveFileDialog1.FileName = "SokumenData"
            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If

            ' The chosen file is overwritten if it already exists.
            st = New IO.StreamWriter(SaveFileDialog1.FileName)

            Num2 = DataGridView1.RowCount
            ' For example, three filled rows followed by the blank new-entry row give three lines,
            ' because the blank row converts to zeros and ends the loop.
            For i = 0 To Num2 - 1
                strc1 = CStr(DataGridView1(0, i).Value)
                Xv = CDbl(DataGridView1(1, i).Value)
                Yv = CDbl(DataGridView1(2, i).Value)
                Zv = CDbl(DataGridView1(3, i).Value)
                Wv = CDbl(DataGridView1(4, i).Value)
                APv = CDbl(DataGridView1(5, i).Value)
                L1v = CDbl(DataGridView1(6, i).Value)
                L2v = CDbl(DataGridView1(7, i).Value)

                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And APv = 0 Then Exit For

                ch1 = CChar(strc1.ToUpper)
                st.WriteLine(ch1 & " " & Xv & " " & Yv & " " & Zv & " " & Wv & " " & APv _
                & " " & L1v & " " & L2v)
            Next
            ' Closing here flushes the file. The later Close in Finally only matters when an
            ' exception skipped this line.
            st.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If st IsNot Nothing Then st.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Show does not wait, so the hint window stays open while this form remains usable.
    ''' </summary>
    Private Sub btnHint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHint.Click
        Dim dlg As New DialogHint
        dlg.Show()
    End Sub

End Class
