' Event handlers for a form with eight slide rows, S1 to S8, each holding x, y, z, L and A text
' boxes. The handlers copy one Z or approach value into every row, open one of three files in an
' external editor, and work out an NC file's time before showing it in a FormNcTime dialog. They
' also save and load all forty row values as a plain text file with one value per line. The edit
' handlers assign FilePath, FilePath2 and FilePath3 from the directory and file-name boxes, and
' the two time handlers check FilePath3 and FilePath for an existing file. Each message is shown
' in English or Japanese, depending on CommonModule.English.
Partial Public Class FormSlideU
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only an empty Z box is rejected; any other text, numeric or not, is copied as it stands into
    ''' the z box of all eight rows.
    ''' </summary>
    Private Sub btnZInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZInput.Click
        If textZ.Text = "" Then
            If CommonModule.English Then
                MsgBox("There is no Z Value.", , "Error!")
            Else
                MsgBox("入力するＺ値がありません。", , "エラー！")
            End If
            Exit Sub
        End If

        TextS1z.Text = textZ.Text
        TextS2z.Text = textZ.Text
        TextS3z.Text = textZ.Text
        TextS4z.Text = textZ.Text
        TextS5z.Text = textZ.Text
        TextS6z.Text = textZ.Text
        TextS7z.Text = textZ.Text
        TextS8z.Text = textZ.Text
    End Sub

    ''' <summary>
    ''' Works like the Z button, but copies the approach length into the A box of all eight rows.
    ''' </summary>
    Private Sub txtAInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAInput.Click
        If txtApproach.Text = "" Then
            If CommonModule.English Then
                MsgBox("There is no Approach Length.", , "Error!")
            Else
                MsgBox("入力するアプローチ長さがありません。", , "エラー！")
            End If
            Exit Sub
        End If

        TextS1A.Text = txtApproach.Text
        TextS2A.Text = txtApproach.Text
        TextS3A.Text = txtApproach.Text
        TextS4A.Text = txtApproach.Text
        TextS5A.Text = txtApproach.Text
        TextS6A.Text = txtApproach.Text
        TextS7A.Text = txtApproach.Text
        TextS8A.Text = txtApproach.Text
    End Sub

    ''' <summary>
    ''' Builds the path as directory, backslash, file name, so "dir" and "a.nc" give "dir\a.nc". It
    ''' then starts the configured editor on that path without waiting for it to close.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If CommonModule.English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' FilePath3 is the same path that the roughing time button later checks with File.Exists.
        FilePath3 = txtDir.Text + "\" + txtFile3.Text
        ' The path is wrapped in Chr(34) double quotes so the editor gets it as one argument even
        ' when it contains spaces.
        Call Shell(CommonModule.UseEditor + " " + Chr(34) + FilePath3 + Chr(34) + " ", AppWinStyle.NormalFocus)

    End Sub

    ''' <summary>
    ''' Works like the roughing edit button, but uses txtFile and FilePath, the path that the finish
    ''' time button checks.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If CommonModule.English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        FilePath = txtDir.Text + "\" + txtFile.Text
        Call Shell(CommonModule.UseEditor + " " + Chr(34) + FilePath + Chr(34) + " ", AppWinStyle.NormalFocus)

    End Sub

    ''' <summary>
    ''' Works like the other edit buttons, but uses txtFile2 and FilePath2.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If CommonModule.English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        Call Shell(CommonModule.UseEditor + " " + Chr(34) + FilePath2 + Chr(34) + " ", AppWinStyle.NormalFocus)

    End Sub

    ''' <summary>
    ''' Order matters here: analysis must pass, then the roughing file in FilePath3 must exist, then
    ''' Pmd(3) is set, and only then is the time worked out and shown.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim FormNcTime As New FormNcTime
        ' When analysis returns False, the handler stops quietly and shows no message of its own.
        If analysis() = False Then Exit Sub
        If System.IO.File.Exists(FilePath3) = False Then
            If CommonModule.English Then
                System.Windows.Forms.MessageBox.Show("There is no Roughing NC file.", _
                                                     "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("荒取りＮＣファイル名が存在しません。", _
                                                     "確認")
            End If
            Exit Sub
        End If

        ' Pmd(3) is assigned RapidZ before GetNcTime runs, so the calculation sees the current
        ' RapidZ value.
        Pmd(3) = RapidZ

        ' A return of 1 means an error and stops the handler; any other return value counts as
        ' success.
        If GetNcTime(FilePath3) = 1 Then
            If CommonModule.English Then
                System.Windows.Forms.MessageBox.Show("Ther is an Error. and Can't Excecute.", _
                                                     "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("エラーがあるので実行できません。", _
                                                     "確認")
            End If
            Exit Sub
        Else
            ' The file name label is filled in before ShowDialog, because the modal dialog blocks
            ' until the user closes it and Dispose then frees it.
            FormNcTime.LblFile.Text = txtFile3.Text
            FormNcTime.ShowDialog()
            FormNcTime.Dispose()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps as the roughing time button, but checks FilePath and labels the
    ''' dialog with txtFile.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim FormNcTime As New FormNcTime
        If analysis() = False Then Exit Sub
        If System.IO.File.Exists(FilePath) = False Then
            If CommonModule.English Then
                System.Windows.Forms.MessageBox.Show("There is no Finish NC file.", _
                                                     "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("仕上ＮＣファイル名が存在しません。", _
                                                     "確認")
            End If
            Exit Sub
        End If

        Pmd(3) = RapidZ

        If GetNcTime(FilePath) = 1 Then
            If CommonModule.English Then
                System.Windows.Forms.MessageBox.Show("Ther is an Error. and Can't Excecute.", _
                                                     "Confirmation")
            Else
                System.Windows.Forms.MessageBox.Show("エラーがあるので実行できません。", _
                                                     "確認")
            End If
            Exit Sub
        Else
            FormNcTime.LblFile.Text = txtFile.Text
            FormNcTime.ShowDialog()
            FormNcTime.Dispose()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The file is read positionally, five lines per row in the order x, y, z, L, A for rows S1 to
    ''' S8, which is forty lines in all. Once the file runs out, ReadLine returns Nothing and the
    ''' remaining boxes are cleared; any lines after the fortieth are ignored.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Try
            ' Sets the suggested file name in the dialog before it opens.
            OpenFileDialog1.FileName = "SlideData_In"

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' Ssr is a form-level reader and is not declared in this method.
            Ssr = New System.IO.StreamReader(OpenFileDialog1.FileName)
            TextS1x.Text = Ssr.ReadLine
            TextS1y.Text = Ssr.ReadLine
            TextS1z.Text = Ssr.ReadLine
            TextS1L.Text = Ssr.ReadLine
            TextS1A.Text = Ssr.ReadLine

            TextS2x.Text = Ssr.ReadLine
            TextS2y.Text = Ssr.ReadLine
            TextS2z.Text = Ssr.ReadLine
            TextS2L.Text = Ssr.ReadLine
            TextS2A.Text = Ssr.ReadLine

            TextS3x.Text = Ssr.ReadLine
            TextS3y.Text = Ssr.ReadLine
            TextS3z.Text = Ssr.ReadLine
            TextS3L.Text = Ssr.ReadLine
            TextS3A.Text = Ssr.ReadLine

            TextS4x.Text = Ssr.ReadLine
            TextS4y.Text = Ssr.ReadLine
            TextS4z.Text = Ssr.ReadLine
            TextS4L.Text = Ssr.ReadLine
            TextS4A.Text = Ssr.ReadLine

            TextS5x.Text = Ssr.ReadLine
            TextS5y.Text = Ssr.ReadLine
            TextS5z.Text = Ssr.ReadLine
            TextS5L.Text = Ssr.ReadLine
            TextS5A.Text = Ssr.ReadLine

            TextS6x.Text = Ssr.ReadLine
            TextS6y.Text = Ssr.ReadLine
            TextS6z.Text = Ssr.ReadLine
            TextS6L.Text = Ssr.ReadLine
            TextS6A.Text = Ssr.ReadLine

            TextS7x.Text = Ssr.ReadLine
            TextS7y.Text = Ssr.ReadLine
            TextS7z.Text = Ssr.ReadLine
            TextS7L.Text = Ssr.ReadLine
            TextS7A.Text = Ssr.ReadLine

            TextS8x.Text = Ssr.ReadLine
            TextS8y.Text = Ssr.ReadLine
            TextS8z.Text = Ssr.ReadLine
            TextS8L.Text = Ssr.ReadLine
            TextS8A.Text = Ssr.ReadLine

            Ssr.Close()

            If CommonModule.English Then
                MsgBox("Read end.")
            Else
                MsgBox("読み込みました。")
            End If

        Catch ex As Exception
            ' Any failure while opening or reading the file is shown as its exception message,
            ' with no "read end" confirmation.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the forty values in exactly the order btnRead reads them back, so a saved file loads
    ''' into the same boxes.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim Sswr As System.IO.StreamWriter

        Try
            SaveFileDialog1.FileName = "SlideData_In"

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' Creating the StreamWriter from a path replaces any existing file with that name.
            Sswr = New System.IO.StreamWriter(SaveFileDialog1.FileName)

            Sswr.WriteLine(TextS1x.Text)
            Sswr.WriteLine(TextS1y.Text)
            Sswr.WriteLine(TextS1z.Text)
            Sswr.WriteLine(TextS1L.Text)
            Sswr.WriteLine(TextS1A.Text)

            Sswr.WriteLine(TextS2x.Text)
            Sswr.WriteLine(TextS2y.Text)
            Sswr.WriteLine(TextS2z.Text)
            Sswr.WriteLine(TextS2L.Text)
            Sswr.WriteLine(TextS2A.Text)

            Sswr.WriteLine(TextS3x.Text)
            Sswr.WriteLine(TextS3y.Text)
            Sswr.WriteLine(TextS3z.Text)
            Sswr.WriteLine(TextS3L.Text)
            Sswr.WriteLine(TextS3A.Text)

            Sswr.WriteLine(TextS4x.Text)
            Sswr.WriteLine(TextS4y.Text)
            Sswr.WriteLine(TextS4z.Text)
            Sswr.WriteLine(TextS4L.Text)
            Sswr.WriteLine(TextS4A.Text)

            Sswr.WriteLine(TextS5x.Text)
            Sswr.WriteLine(TextS5y.Text)
            Sswr.WriteLine(TextS5z.Text)
            Sswr.WriteLine(TextS5L.Text)
            Sswr.WriteLine(TextS5A.Text)

            Sswr.WriteLine(TextS6x.Text)
            Sswr.WriteLine(TextS6y.Text)
            Sswr.WriteLine(TextS6z.Text)
            Sswr.WriteLine(TextS6L.Text)
            Sswr.WriteLine(TextS6A.Text)

            Sswr.WriteLine(TextS7x.Text)
            Sswr.WriteLine(TextS7y.Text)
            Sswr.WriteLine(TextS7z.Text)
            Sswr.WriteLine(TextS7L.Text)
            Sswr.WriteLine(TextS7A.Text)

            Sswr.WriteLine(TextS8x.Text)
            Sswr.WriteLine(TextS8y.Text)
            Sswr.WriteLine(TextS8z.Text)
            Sswr.WriteLine(TextS8L.Text)
            Sswr.WriteLine(TextS8A.Text)

            ' Close flushes the buffered lines to disk; if it is skipped, the file can end up
            ' short or empty.
            Sswr.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
