' Validates the form's NC input boxes and copies their values into the form's shared fields in a
' single pass, returning True only when every check passes. Required boxes are first tested for
' emptiness. Each value is then converted and range-checked in turn, and the first failing check
' shows a message in English or Japanese, chosen by English, and returns False. Up to eight
' optional slots are read into the S arrays, with Sstat marking which ones are in use. Finally the
' heights are compared against each other. Read the shared fields only after a True result, since
' a failure can leave some of them already overwritten.
Imports System.IO
Imports System.Math
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Management

Partial Public Class FormSlideU

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' NCを任意の状態にする解析ルーチン
    ''' </summary>
    Private Function analysis() As Boolean

        ' txtFile3 and the eight slot rows are not in this required list. A blank slot row is
        ' handled later by switching that slot off rather than by an error.
        If txtZrapid.Text = "" Or txtAddLen.Text = "" Or txtDia.Text = "" Or txtFeed.Text = "" Or txtDNo.Text = "" Or txtCheck.Text = "" Or txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtZFchange.Text = "" Or txtSpeed.Text = "" Or txtCutTime.Text = "" Or txtSpeed2.Text = "" Or txtFeed2.Text = "" Or txtFeed3.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank(yellow blank,Tool,Directory,File).", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("黄色の入力エリア、工具、ファイル関係が入力されていません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' Only emptiness is checked above; text that CDbl or CInt cannot convert throws an
        ' exception, which the Catch below turns into a message and False.
        Try
        ' Fields are assigned as each value is read, so when a later check fails, the fields set
        ' before it keep their new values even though False is returned.
        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            analysis = False
            Exit Function
        End If
        ' The radius is half the diameter, so a diameter of 10 gives a radius of 5.
        CutR = CutterD / 2

        ' CInt accepts decimal text and rounds it, so 12.6 becomes 13. Only values that end up at
        ' zero or below are rejected by the next check.
        DNo = CInt(txtDNo.Text)
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        Feed2 = CInt(txtFeed2.Text)
        Speed2 = CInt(txtSpeed2.Text)
        Feed3 = CInt(txtFeed3.Text)
        If Feed <= 0 Or DNo <= 0 Or Speed <= 0 Or Feed2 <= 0 Or Speed2 <= 0 Or Feed3 <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed or Offset D No. is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("送り速度、回転数　または　Ｄ番号が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            analysis = False
            Exit Function
        End If

        ' RapidZ and AddLen get no range check. ZFchange only has to be non-negative, so zero
        ' passes here, unlike the feeds and speeds.
        RapidZ = CDbl(txtZrapid.Text)
        AddLen = CDbl(txtAddLen.Text)
        ZFchange = CDbl(txtZFchange.Text)

        If ZFchange < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削モード高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' This is an integer like the feeds, so text such as 0.4 rounds to 0 and is rejected.
        CutTime = CInt(txtCutTime.Text)
        If CutTime <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削回数が０または、マイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        CheckHeight = CDbl(txtCheck.Text)
        ' The directory and file name are joined with a backslash, so a directory of dir and a
        ' file of a.nc give dir\a.nc.
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        ' txtFile3 was not required above, so this path can end in the separator alone.
        FilePath3 = txtDir.Text & "\" & txtFile3.Text

        ' G92 is stored as a flag: 1 when the Yes radio button is checked, otherwise 0.
        If RdoBtnYes.Checked Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' A slot is used only when all five of its boxes hold text. If any box is blank, Sstat is
        ' 0 and the slot's earlier Sx, Sy, Sz, Sl and Sa values are left untouched. The same
        ' pattern repeats for slots 2 to 8, and index 0 of the arrays is never written here.
        If TextS1x.Text = "" Or TextS1y.Text = "" Or TextS1z.Text = "" Or TextS1L.Text = "" Or TextS1A.Text = "" Then
            Sstat(1) = 0
        Else
            Sstat(1) = 1
            Sx(1) = CDbl(TextS1x.Text)
            Sy(1) = CDbl(TextS1y.Text)
            Sz(1) = CDbl(TextS1z.Text)
            Sl(1) = CDbl(TextS1L.Text)
            Sa(1) = CDbl(TextS1A.Text)
        End If

        If TextS2x.Text = "" Or TextS2y.Text = "" Or TextS2z.Text = "" Or TextS2L.Text = "" Or TextS2A.Text = "" Then
            Sstat(2) = 0
        Else
            Sstat(2) = 1
            Sx(2) = CDbl(TextS2x.Text)
            Sy(2) = CDbl(TextS2y.Text)
            Sz(2) = CDbl(TextS2z.Text)
            Sl(2) = CDbl(TextS2L.Text)
            Sa(2) = CDbl(TextS2A.Text)
        End If

        If TextS3x.Text = "" Or TextS3y.Text = "" Or TextS3z.Text = "" Or TextS3L.Text = "" Or TextS3A.Text = "" Then
            Sstat(3) = 0
        Else
            Sstat(3) = 1
            Sx(3) = CDbl(TextS3x.Text)
            Sy(3) = CDbl(TextS3y.Text)
            Sz(3) = CDbl(TextS3z.Text)
            Sl(3) = CDbl(TextS3L.Text)
            Sa(3) = CDbl(TextS3A.Text)
        End If

        If TextS4x.Text = "" Or TextS4y.Text = "" Or TextS4z.Text = "" Or TextS4L.Text = "" Or TextS4A.Text = "" Then
            Sstat(4) = 0
        Else
            Sstat(4) = 1
            Sx(4) = CDbl(TextS4x.Text)
            Sy(4) = CDbl(TextS4y.Text)
            Sz(4) = CDbl(TextS4z.Text)
            Sl(4) = CDbl(TextS4L.Text)
            Sa(4) = CDbl(TextS4A.Text)
        End If

        If TextS5x.Text = "" Or TextS5y.Text = "" Or TextS5z.Text = "" Or TextS5L.Text = "" Or TextS5A.Text = "" Then
            Sstat(5) = 0
        Else
            Sstat(5) = 1
            Sx(5) = CDbl(TextS5x.Text)
            Sy(5) = CDbl(TextS5y.Text)
            Sz(5) = CDbl(TextS5z.Text)
            Sl(5) = CDbl(TextS5L.Text)
            Sa(5) = CDbl(TextS5A.Text)
        End If

        If TextS6x.Text = "" Or TextS6y.Text = "" Or TextS6z.Text = "" Or TextS6L.Text = "" Or TextS6A.Text = "" Then
            Sstat(6) = 0
        Else
            Sstat(6) = 1
            Sx(6) = CDbl(TextS6x.Text)
            Sy(6) = CDbl(TextS6y.Text)
            Sz(6) = CDbl(TextS6z.Text)
            Sl(6) = CDbl(TextS6L.Text)
            Sa(6) = CDbl(TextS6A.Text)
        End If

        If TextS7x.Text = "" Or TextS7y.Text = "" Or TextS7z.Text = "" Or TextS7L.Text = "" Or TextS7A.Text = "" Then
            Sstat(7) = 0
        Else
            Sstat(7) = 1
            Sx(7) = CDbl(TextS7x.Text)
            Sy(7) = CDbl(TextS7y.Text)
            Sz(7) = CDbl(TextS7z.Text)
            Sl(7) = CDbl(TextS7L.Text)
            Sa(7) = CDbl(TextS7A.Text)
        End If

        If TextS8x.Text = "" Or TextS8y.Text = "" Or TextS8z.Text = "" Or TextS8L.Text = "" Or TextS8A.Text = "" Then
            Sstat(8) = 0
        Else
            Sstat(8) = 1
            Sx(8) = CDbl(TextS8x.Text)
            Sy(8) = CDbl(TextS8y.Text)
            Sz(8) = CDbl(TextS8z.Text)
            Sl(8) = CDbl(TextS8L.Text)
            Sa(8) = CDbl(TextS8A.Text)
        End If

        ' The check height must not exceed the rapid height, though equal values pass. For
        ' example, RapidZ 50 with CheckHeight 60 fails here, before the slot heights are examined.
        If CheckHeight > RapidZ Then
            If English = True Then
                MsgBox("Check Height is higher than Rapid Move Height.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("チェック高さが、早送り高さより、高いです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' Only the Sz entries of used slots (Sstat = 1) are compared. A cutting height equal to
        ' the check height passes.
        Dim SZChk As Integer = 0
        For SCntChk As Integer = 1 To 8
            If Sstat(SCntChk) = 1 AndAlso Sz(SCntChk) > CheckHeight Then SZChk = 1
        Next
        ' For example, a check height of 20 fails when a used slot has Sz 25. An unused slot with
        ' the same Sz is ignored.
        If SZChk = 1 Then
            If English = True Then
                MsgBox("Check Height is lower than Cutting Height.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("チェック高さが、切削高さより、低いです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        Catch ex As InvalidCastException
            ' Only InvalidCastException is caught here, and the message is the same whichever
            ' field failed to convert.
            If English = True Then
                MsgBox("There is data that is not a number.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値以外のデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            analysis = False
            Exit Function
        End Try
        ' This line is reached only after every check has passed and all fields and slot arrays
        ' have been filled.
        analysis = True
    End Function

End Class
