' Event handlers for the slide input form: they copy one Z value or approach length into all eight
' rows, open result files in an external editor, time an NC file, and save or load the forty row
' fields as a text file. Every handler checks its input first and shows an English or Japanese
' message, chosen by the English flag, before exiting. The editor and timing buttons build
' FilePath, FilePath2 or FilePath3 from txtDir plus a file-name box, so those fields hold the last
' path used. Read and write walk the same fixed field order, so a file saved here loads back into
' the same boxes.
Option Strict Off
Option Explicit On


Imports System.IO
Imports Slide_UserMath
Imports System.Management

Partial Public Class FormSlide
    Inherits System.Windows.Forms.Form

    'A2)Z軸入力ボタン 
    Private Sub btnZInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZInput.Click
        ' Only a truly empty box is refused; spaces or non-numeric text pass and are copied
        ' unchanged into all eight rows.
        If textZ.Text = "" Then
            If English Then
                MsgBox("There is no Z Value.", , "Error!")
            Else
                MsgBox("入力するＺ値がありません。", , "エラー！")
            End If
            Exit Sub
        End If
        ' The same text goes to the Z box of rows 1 to 8, replacing whatever each row held.
        TextS1z.Text = textZ.Text
        TextS2z.Text = textZ.Text
        TextS3z.Text = textZ.Text
        TextS4z.Text = textZ.Text
        TextS5z.Text = textZ.Text
        TextS6z.Text = textZ.Text
        TextS7z.Text = textZ.Text
        TextS8z.Text = textZ.Text
    End Sub

    'B2)アプローチ長さ入力ボタン
    Private Sub txtAInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAInput.Click
        ' As with Z, only an empty box is refused and no number check is made before the copy.
        If txtApproach.Text = "" Then
            If English Then
                MsgBox("There is no Approach Length.", , "Error!")
            Else
                MsgBox("入力するアプローチ長さがありません。", , "エラー！")
            End If
            Exit Sub
        End If
        ' Sets the approach field of all eight rows to the one entered length.
        TextS1A.Text = txtApproach.Text
        TextS2A.Text = txtApproach.Text
        TextS3A.Text = txtApproach.Text
        TextS4A.Text = txtApproach.Text
        TextS5A.Text = txtApproach.Text
        TextS6A.Text = txtApproach.Text
        TextS7A.Text = txtApproach.Text
        TextS8A.Text = txtApproach.Text
    End Sub
    '結果１．３　編集ボタン
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        ' Both boxes are tested with Or, so a missing directory or a missing name alone is enough
        ' to stop.
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' Example: txtDir "C:\NC" and txtFile3 "r1.nc" give "C:\NC\r1.nc"; a directory already
        ' ending in a backslash gets a second one.
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        ' The double quotes keep a path containing spaces as one argument to the editor.
        ' analysis() builds FilePath3 the same way from the current boxes.
        Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", vbNormalFocus)
    End Sub
    '結果２．４　編集ボタン
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' Same pattern as the result 1/3 button, but it stores into FilePath from txtFile.
        FilePath = txtDir.Text & "\" & txtFile.Text
        ' Shell starts the editor and returns without waiting, so the form stays usable while the
        ' file is open.
        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", vbNormalFocus)
    End Sub

    ''' <summary>
    ''' Third editor button: same checks and quoting, but it uses txtFile2 and stores the path in
    ''' FilePath2.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", vbNormalFocus)
    End Sub


    'ＮＣ時間の表示　結果１，３
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        ' The result form is created before any check so its label can be filled once timing
        ' succeeds.
        Dim f3 As New FormNcTime

        ' A False result from analysis() ends the click with no further message here.
        If Not analysis() Then Exit Sub
        ' analysis() has just built FilePath3 from the current txtDir and txtFile3.
        If Not File.Exists(FilePath3) Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If


        ' RapidZ is copied into Pmd(3) after analysis() succeeds and before GetNcTime runs; keep
        ' this order when changing either handler.
        Pmd(3) = RapidZ

        ' A return of 1 from GetNcTime is treated as failure; the result form is then never shown.
        If GetNcTime(FilePath3) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub

        End If
        ' The label takes the current text of txtFile3, the same name used for the file timed.
        f3.LblFile.Text = txtFile3.Text
        ' ShowDialog blocks until the user closes the result form, and a form shown modally is not
        ' disposed on close, hence the Dispose call after it.
        f3.ShowDialog()
        f3.Dispose()

    End Sub

    'ＮＣ時間の表示　結果２，４
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        ' Mirrors BtnTimeA_Click for the finish file: FilePath and txtFile in place of FilePath3
        ' and txtFile3.
        Dim f3 As New FormNcTime

        If Not analysis() Then Exit Sub

        ' analysis() has just built FilePath from the current txtDir and txtFile.
        If Not File.Exists(FilePath) Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If


        ' Set here for the same reason as in BtnTimeA_Click, just before timing.
        Pmd(3) = RapidZ

        ' Same failure test as the roughing button: 1 stops and shows the error message.
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub

        End If
        ' Same as above: the label shows txtFile, the name of the file timed.
        f3.LblFile.Text = txtFile.Text
        f3.ShowDialog()
        ' Releases the modal form once it has closed.
        f3.Dispose()

    End Sub

    'リード
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        ' Any failure to open or read the file is caught and only its message is shown.
        Try
            'ファイル名を指定するダイアログへの書き込み
            OpenFileDialog1.FileName = "SlideData_Out"
            ' Cancel leaves every box unchanged.
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            '新しいstreamの生成
            Ssr = New System.IO.StreamReader(OpenFileDialog1.FileName)
            'データを読み込む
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
            ' If the file holds fewer than forty lines, ReadLine gives Nothing at the end, and a
            ' TextBox given Nothing shows an empty box, so the remaining fields are blanked.
            Ssr.Close()
            If English Then
                MsgBox("Read end.")
            Else
                MsgBox("読み込みました。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    'ライト
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        ' Errors from creating or writing the file are reported by message only.
        Try
            'ファイル名を指定するダイアログへの書き込み
            SaveFileDialog1.FileName = "SlideData_Out"
            ' Cancel writes nothing.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            '新しいstreamの生成
            Dim Ssw As New System.IO.StreamWriter(SaveFileDialog1.FileName)
            'データを書き込む
            Ssw.WriteLine(TextS1x.Text)
            ' The write order must match btnRead_Click line for line: rows 1 to 8, each as x, y,
            ' z, L, A, one value per line.
            Ssw.WriteLine(TextS1y.Text)
            Ssw.WriteLine(TextS1z.Text)
            Ssw.WriteLine(TextS1L.Text)
            Ssw.WriteLine(TextS1A.Text)
            Ssw.WriteLine(TextS2x.Text)
            Ssw.WriteLine(TextS2y.Text)
            Ssw.WriteLine(TextS2z.Text)
            Ssw.WriteLine(TextS2L.Text)
            Ssw.WriteLine(TextS2A.Text)
            Ssw.WriteLine(TextS3x.Text)
            Ssw.WriteLine(TextS3y.Text)
            Ssw.WriteLine(TextS3z.Text)
            Ssw.WriteLine(TextS3L.Text)
            Ssw.WriteLine(TextS3A.Text)
            Ssw.WriteLine(TextS4x.Text)
            Ssw.WriteLine(TextS4y.Text)
            Ssw.WriteLine(TextS4z.Text)
            Ssw.WriteLine(TextS4L.Text)
            Ssw.WriteLine(TextS4A.Text)
            Ssw.WriteLine(TextS5x.Text)
            Ssw.WriteLine(TextS5y.Text)
            Ssw.WriteLine(TextS5z.Text)
            Ssw.WriteLine(TextS5L.Text)
            Ssw.WriteLine(TextS5A.Text)
            Ssw.WriteLine(TextS6x.Text)
            Ssw.WriteLine(TextS6y.Text)
            Ssw.WriteLine(TextS6z.Text)
            Ssw.WriteLine(TextS6L.Text)
            Ssw.WriteLine(TextS6A.Text)
            Ssw.WriteLine(TextS7x.Text)
            Ssw.WriteLine(TextS7y.Text)
            Ssw.WriteLine(TextS7z.Text)
            Ssw.WriteLine(TextS7L.Text)
            Ssw.WriteLine(TextS7A.Text)
            Ssw.WriteLine(TextS8x.Text)
            Ssw.WriteLine(TextS8y.Text)
            Ssw.WriteLine(TextS8z.Text)
            Ssw.WriteLine(TextS8L.Text)
            Ssw.WriteLine(TextS8A.Text)
            ' Close flushes the buffered lines to disk; text still in the writer's buffer is not
            ' written until this runs.
            Ssw.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
