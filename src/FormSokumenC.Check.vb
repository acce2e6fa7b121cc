' Checks the form's cutting inputs, converts them into shared fields and copies the grid's cutting
' rows into arrays, returning True only when every check passes. Checks run in a fixed order and
' stop at the first failure, which shows an error in English or Japanese depending on English and
' returns False. Fields are assigned as each check passes, so a later failure leaves earlier
' fields and array slots already overwritten. A non-numeric or out-of-range entry raises a
' conversion exception that is caught once for the whole body, so such input shows one generic
' message instead of a field-specific one.
Partial Public Class FormSokumenC
    Inherits System.Windows.Forms.Form


    Private Function analysis(ByVal ist As Integer) As Boolean

        '空白チェック
        If txtZrapid.Text = "" Or txtZFchange.Text = "" Or txtZFchange2.Text = "" _
            Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" _
            Or txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" _
            Or txtFeed3.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' Only InvalidCastException and OverflowException are caught below; any other exception
        ' leaves this function to the caller.
        Try
        '直径
        CutterD = CDbl(txtDia.Text)
        ' Zero fails as well as negatives, so CutR below is always positive, for example a
        ' diameter of 10 gives a radius of 5.
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        CutR = CutterD / 2

        '切込みピッチ
        Pitch = CDbl(txtPitch.Text)
        ' Pitch must be strictly positive.
        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        '取り代
        Nokoshi = CDbl(txtD.Text)

        '送りスピード
        Feed = CInt(txtFeed.Text)
        '主軸回転
        Speed = CInt(txtSpeed.Text)
        ' CInt rounds fractional text to the nearest integer, half to even, so a feed of 0.4
        ' becomes 0 and is rejected here.
        If Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        'ファイナル用工具直径
        CutterD2 = CDbl(txtDia2.Text)
        ' The finishing tool is checked the same way as the roughing tool, giving CutR2 as half of
        ' CutterD2.
        If CutterD2 <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        CutR2 = CutterD2 / 2

        'ファイナル切込みピッチ
        Kaisu = CInt(txtKaisu.Text)
        ' Kaisu must be at least 1.
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        'ファイナル取り代
        Nokoshi2 = CDbl(txtD2.Text)
        'ファイナル送りスピード
        Feed2 = CInt(txtFeed2.Text)
        'ファイナル主軸回転
        Speed2 = CInt(txtSpeed2.Text)
        'ファイナル直径方向
        Feed3 = CInt(txtFeed3.Text)
        ' All three finishing rates must be positive.
        If Feed2 <= 0 Or Speed2 <= 0 Or Feed3 <= 0 Then
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        'Z Rapid
        RapidZ = CDbl(txtZrapid.Text)
        ' Unlike the diameters, a rapid height of exactly zero is accepted.
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        'Z原点変更高さ
        ZFchange = CDbl(txtZFchange.Text)
        ZFchange2 = CDbl(txtZFchange2.Text)
        ' Both heights accept zero and reject only negative values.
        If ZFchange < 0 Or ZFchange2 < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If


        'G92
        If RdoBtnYes.Checked = True Then
            ' G92 holds 1 when RdoBtnYes is checked and 0 otherwise.
            G92 = 1
        Else
            G92 = 0
        End If

        'unit
        If rbnUnit1.Checked = True Then
            ' DataUnit is 1, 2 or 3, the third value covering any case where neither of the first
            ' two buttons is checked.
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        'NCflag

        If rbnNC.Checked = True Then
            ' NCflag is 1 when rbnNC is checked and 0 otherwise.
            NCflag = 1
        Else
            NCflag = 0
        End If


        'CheckDirectoly

        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFileC.Text = "" Or txtFileC2.Text = "" Then
            ' The directory and all four file names are checked only after every number has
            ' parsed, so a bad number is reported before a missing name.
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If

        'file name
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFileC.Text
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text


        'Datagridview read
        Num = 0
        ' RowCount may include the grid's empty new-entry row; its cells convert to zero and end
        ' the loop at the check below.
        Num2 = DataGridView1.RowCount
        For i As Integer = 0 To Num2 - 1
            strc1 = CStr(DataGridView1.Item(0, i).Value)
            Xv = CDbl(DataGridView1.Item(1, i).Value)
            Yv = CDbl(DataGridView1.Item(2, i).Value)
            Zv = CDbl(DataGridView1.Item(3, i).Value)
            Wv = CDbl(DataGridView1.Item(4, i).Value)
            APv = CDbl(DataGridView1.Item(5, i).Value)
            L1v = CDbl(DataGridView1.Item(6, i).Value)
            L2v = CDbl(DataGridView1.Item(7, i).Value)
            ' A row with X, Y, Z, width and approach all zero ends the reading, and any rows after
            ' it are ignored.
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And APv = 0 Then Exit For

            ' Only the first character of the direction text is used, upper-cased, so "left"
            ' passes as L.
            ch1 = CChar(If(strc1, "").ToUpper)
            If ch1 <> "L" And ch1 <> "R" And ch1 <> "T" And ch1 <> "B" Then
                If English = True Then
                    MessageBox.Show("Direction is not L(Left),R(Right),T(Top),B(Bottom).", "Error!")
                Else
                    MessageBox.Show("方向が L(Left),R(Right),T(Top),B(Bottom) ではありません。", "エラー！")
                End If
                Return False
            End If

            ' Width and approach must be positive, while the roughing and finishing lengths may be
            ' zero.
            If Wv <= 0 Or APv <= 0 Or L1v < 0 Or L2v < 0 Then
                If English = True Then
                    ' The row is reported as i + 1, so the third grid row appears as 3.
                    MessageBox.Show((i + 1) & "Line  Width,Approach length is 0 or minus value, or Roughing length,finish length is minus value.", "Error!")
                Else
                    MessageBox.Show((i + 1) & "行　 幅、アプローチ、が０かマイナスです。または、荒長さ、仕上げ長さがマイナスです。", "エラー！")
                End If
                Return False
            End If

            '取りだし　配列へ
            Num += 1
            DirCA(Num) = ch1   '配列 存在する方向
            XA(Num) = Xv         '配列 切削X座標
            YA(Num) = Yv        '配列 切削Y座標
            ZA(Num) = Zv        '配列 最終深さ
            WA(Num) = Wv        '配列 幅
            APA(Num) = APv         '配列 アプローチ
            L1A(Num) = L1v         '配列 荒残し
            L2A(Num) = L2v       '配列 仕上げ代

        Next

        ' Zero accepted rows, including a first row of all zeros, counts as having no cutting
        ' data.
        If Num = 0 Then

            If English = True Then
                MsgBox("There is no data for cutting.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Return False
        Else
            ' With ist equal to 1, the row count is shown before returning True; any other value
            ' returns silently.
            If ist = 1 Then

                If English = True Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If
            End If
            Return True
        End If
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            ' Reached when a text box or grid cell cannot be converted to a number, or its value
            ' does not fit the target type.
            If English = True Then
                MsgBox("There is a value that is not a number or is too large.", , "Error!")
            Else
                MsgBox("数値でないか、大きすぎる値が入っています。", , "エラー！")
            End If
            Return False
        End Try

    End Function

End Class
