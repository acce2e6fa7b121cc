' Validates the slide form's input boxes and converts them into the numeric values, file paths and
' flags it stores, returning True only when every check passes. analysis tests the required boxes
' for blanks, converts them in a fixed order, and rejects zero or negative values where they are
' not allowed. It joins three file names to one directory, marks which of eight S slots are fully
' filled, and finally requires the check height to lie at or above every active slot's Z and at or
' below the rapid height. Each failure shows a message in English or Japanese, chosen by English,
' and returns False; values assigned before the failing check stay assigned.
Partial Public Class FormSlide
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every check returns at its first failure, so the order of the checks decides which single
    ''' message the user sees when several inputs are wrong at once.
    ''' </summary>
    Private Function analysis() As Boolean

        ' Only an exactly empty string counts as blank here; text holding spaces or letters passes
        ' this test and is left to the conversions inside the Try block.
        If txtZrapid.Text = "" Or _
          txtAddLen.Text = "" Or _
          txtDia.Text = "" Or _
          txtFeed.Text = "" Or _
          txtDNo.Text = "" Or _
          txtCheck.Text = "" Or _
          txtDir.Text = "" Or _
          txtFile.Text = "" Or _
        txtFile2.Text = "" Or _
          txtZFchange.Text = "" Or _
          txtSpeed.Text = "" Or _
          txtCutTime.Text = "" Or _
        txtSpeed2.Text = "" Or _
        txtFeed2.Text = "" Or _
        txtFeed3.Text = "" Then

            If English Then
                MsgBox("Fill out the Blank(yellow blank,Tool,Directory,File).", 0, "Error!")
            Else
                MsgBox("黄色の入力エリア、工具、ファイル関係が入力されていません。", 0, "エラー！")
            End If
            Return False
        End If

        ' The blank check above does not catch non-numeric text; CDbl raises an exception for it,
        ' which the Catch below turns into a message and False. A diameter of 10 gives CutR 5.
        Try
        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", 0, "Error!")
            Else
                MsgBox("直径が０か、マイナス値が入っています。", 0, "エラー！")
            End If
            Return False
        End If

        'D No.	Speed	Feed
        CutR = CutterD / 2

        ' CInt rounds a decimal entry to the nearest whole number, with exact halves going to the
        ' even value, so a feed of 2.5 becomes 2 and 0.4 becomes 0, which the next check then
        ' rejects.
        DNo = CInt(txtDNo.Text)
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        Feed2 = CInt(txtFeed2.Text)
        Speed2 = CInt(txtSpeed2.Text)
        Feed3 = CInt(txtFeed3.Text)


        ' All six integers must be at least 1; one zero or negative value among them rejects the
        ' whole set with one shared message.
        If Feed <= 0 Or DNo <= 0 Or Speed <= 0 Or Feed2 <= 0 Or Speed2 <= 0 Or Feed3 <= 0 Then
            If English Then
                MsgBox("Feed Rate or Spindle Speed or Offset D No. is Zero, or Minus Value.", 0, "Error!")
            Else
                MsgBox("送り速度、回転数　または　Ｄ番号が０かマイナスです。", 0, "エラー！")
            End If
            Return False
        End If

        'Z Rapid.	Study & Add length after cut finished	Cutting Feed Height

        RapidZ = CDbl(txtZrapid.Text)
        AddLen = CDbl(txtAddLen.Text)
        ZFchange = CDbl(txtZFchange.Text)

        ' A cutting feed height of exactly 0 is accepted; only negative values fail, and RapidZ
        ' and AddLen get no range check of their own.
        If ZFchange < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", 0, "Error!")
            Else
                MsgBox("切削モード高さに、マイナス値が入っています。", 0, "エラー！")
            End If
            Return False
        End If


        ' The cutting count is rounded like the feeds above, so 1.6 becomes 2 and 0.3 becomes 0,
        ' which fails the next test.
        CutTime = CInt(txtCutTime.Text)

        If CutTime <= 0 Then
            If English Then
                MsgBox("Cutting Times is 0 or Minus Value.", 0, "Error!")
            Else
                MsgBox("切削回数が０または、マイナスです。", 0, "エラー！")
            End If
            Return False
        End If

        CheckHeight = CDbl(txtCheck.Text)

        ' The directory and file names are joined with a backslash, so a directory that already
        ' ends in one gives a path with two in a row.
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFile3.Text

        ' G92 becomes 1 only when the Yes radio button is checked, and 0 in every other case.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' A slot is active only when all five of its boxes are filled; if any box is blank, Sstat
        ' is set to 0 and the slot's Sx, Sy, Sz, Sl and Sa keep whatever they held before this
        ' call. Slots 2 to 8 below follow the same pattern.
        If TextS1x.Text = "" Or _
          TextS1y.Text = "" Or _
          TextS1z.Text = "" Or _
          TextS1L.Text = "" Or _
          TextS1A.Text = "" Then
            Sstat(1) = 0
        Else
            Sstat(1) = 1
            Sx(1) = CDbl(TextS1x.Text)
            Sy(1) = CDbl(TextS1y.Text)
            Sz(1) = CDbl(TextS1z.Text)
            Sl(1) = CDbl(TextS1L.Text)
            Sa(1) = CDbl(TextS1A.Text)
        End If

        If TextS2x.Text = "" Or _
          TextS2y.Text = "" Or _
          TextS2z.Text = "" Or _
          TextS2L.Text = "" Or _
          TextS2A.Text = "" Then
            Sstat(2) = 0
        Else
            Sstat(2) = 1
            Sx(2) = CDbl(TextS2x.Text)
            Sy(2) = CDbl(TextS2y.Text)
            Sz(2) = CDbl(TextS2z.Text)
            Sl(2) = CDbl(TextS2L.Text)
            Sa(2) = CDbl(TextS2A.Text)
        End If

        If TextS3x.Text = "" Or _
          TextS3y.Text = "" Or _
          TextS3z.Text = "" Or _
          TextS3L.Text = "" Or _
          TextS3A.Text = "" Then
            Sstat(3) = 0
        Else
            Sstat(3) = 1
            Sx(3) = CDbl(TextS3x.Text)
            Sy(3) = CDbl(TextS3y.Text)
            Sz(3) = CDbl(TextS3z.Text)
            Sl(3) = CDbl(TextS3L.Text)
            Sa(3) = CDbl(TextS3A.Text)
        End If

        If TextS4x.Text = "" Or _
          TextS4y.Text = "" Or _
          TextS4z.Text = "" Or _
          TextS4L.Text = "" Or _
          TextS4A.Text = "" Then
            Sstat(4) = 0
        Else
            Sstat(4) = 1
            Sx(4) = CDbl(TextS4x.Text)
            Sy(4) = CDbl(TextS4y.Text)
            Sz(4) = CDbl(TextS4z.Text)
            Sl(4) = CDbl(TextS4L.Text)
            Sa(4) = CDbl(TextS4A.Text)
        End If

        If TextS5x.Text = "" Or _
          TextS5y.Text = "" Or _
          TextS5z.Text = "" Or _
          TextS5L.Text = "" Or _
          TextS5A.Text = "" Then
            Sstat(5) = 0
        Else
            Sstat(5) = 1
            Sx(5) = CDbl(TextS5x.Text)
            Sy(5) = CDbl(TextS5y.Text)
            Sz(5) = CDbl(TextS5z.Text)
            Sl(5) = CDbl(TextS5L.Text)
            Sa(5) = CDbl(TextS5A.Text)
        End If

        If TextS6x.Text = "" Or _
          TextS6y.Text = "" Or _
          TextS6z.Text = "" Or _
          TextS6L.Text = "" Or _
          TextS6A.Text = "" Then
            Sstat(6) = 0
        Else
            Sstat(6) = 1
            Sx(6) = CDbl(TextS6x.Text)
            Sy(6) = CDbl(TextS6y.Text)
            Sz(6) = CDbl(TextS6z.Text)
            Sl(6) = CDbl(TextS6L.Text)
            Sa(6) = CDbl(TextS6A.Text)
        End If

        If TextS7x.Text = "" Or _
          TextS7y.Text = "" Or _
          TextS7z.Text = "" Or _
          TextS7L.Text = "" Or _
          TextS7A.Text = "" Then
            Sstat(7) = 0
        Else
            Sstat(7) = 1
            Sx(7) = CDbl(TextS7x.Text)
            Sy(7) = CDbl(TextS7y.Text)
            Sz(7) = CDbl(TextS7z.Text)
            Sl(7) = CDbl(TextS7L.Text)
            Sa(7) = CDbl(TextS7A.Text)
        End If

        If TextS8x.Text = "" Or _
          TextS8y.Text = "" Or _
          TextS8z.Text = "" Or _
          TextS8L.Text = "" Or _
          TextS8A.Text = "" Then
            Sstat(8) = 0
        Else
            Sstat(8) = 1
            Sx(8) = CDbl(TextS8x.Text)
            Sy(8) = CDbl(TextS8y.Text)
            Sz(8) = CDbl(TextS8z.Text)
            Sl(8) = CDbl(TextS8L.Text)
            Sa(8) = CDbl(TextS8A.Text)
        End If

        ' Equal heights pass: with RapidZ 50, a CheckHeight of 50 is accepted and 51 is rejected.
        If CheckHeight > RapidZ Then
            If English Then
                MsgBox("Check Height is higher than Rapid Move Height.", 0, "Error!")
            Else
                MsgBox("チェック高さが、早送り高さより、高いです。", 0, "エラー！")
            End If
            Return False
        End If

        Dim Errz As Integer = 0
        Dim i As Integer

        ' Only the slots whose Sstat is 1 in this call are compared here.
        For i = 1 To 8
            ' A slot's Z equal to the check height passes: with CheckHeight 10, an active slot
            ' with Sz 10 is fine, while one with Sz 12 sets Errz and fails the form.
            If Sstat(i) = 1 And Sz(i) > CheckHeight Then
                Errz = 1
            End If
        Next

        If Errz = 1 Then
            If English Then
                MsgBox("Check Height is lower than Cutting Height.", 0, "Error!")
            Else
                MsgBox("チェック高さが、切削高さより、低いです。", 0, "エラー！")
            End If
            Return False
        End If

        Catch ex As InvalidCastException
            ' Only InvalidCastException is handled here, and it gets one message for whichever
            ' conversion in the Try block met non-numeric text.
            If English Then
                MsgBox("There is data that is not a number.", 0, "Error!")
            Else
                MsgBox("数値以外のデータがあります。", 0, "エラー！")
            End If
            Return False
        End Try

        ' Reached only after every check above has passed and all values have been stored.
        Return True
    End Function

End Class
