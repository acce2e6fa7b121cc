' Validates the form's tool, feed, height, approach and file-name entries and then its grid of
' corner rows. Each accepted value is copied into shared fields and arrays for later use. Checks
' run in a fixed order, and the function stops at the first failure. On failure it shows a
' message, in English or Japanese depending on English, and returns False. Order matters: CutR and
' CutR2 are computed before the approach and width checks that depend on them. On success it
' returns True, with Num holding the number of stored rows and FilePath to FilePath4 built from
' the directory plus each file name.
Imports System.IO
Partial Public Class FormLGuide
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When ist is 1, a successful run also reports the stored row count; any other value skips
    ''' that message.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean
        '入力されているかを調べる
        If txtZrapid.Text = "" Or txtZFchange.Text = "" Or txtZFchange2.Text = "" Or txtApproach.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Or txtFeed3.Text = "" Then
            ' Uses Or rather than OrElse, so every box is tested, and a single blank among these
            ' fifteen fields aborts.
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If

            Return False
        End If

        ' Runs before the assignments below, which convert the text implicitly into the numeric
        ' fields.
        If Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtZFchange.Text) Or _
            Not IsNumeric(txtZFchange2.Text) Or Not IsNumeric(txtApproach.Text) Or _
            Not IsNumeric(txtDia.Text) Or Not IsNumeric(txtD.Text) Or Not IsNumeric(txtFeed.Text) Or _
            Not IsNumeric(txtSpeed.Text) Or Not IsNumeric(txtPitch.Text) Or _
            Not IsNumeric(txtDia2.Text) Or Not IsNumeric(txtD2.Text) Or Not IsNumeric(txtFeed2.Text) Or _
            Not IsNumeric(txtSpeed2.Text) Or Not IsNumeric(txtKaisu.Text) Or Not IsNumeric(txtFeed3.Text) Then
            If English = True Then
                MsgBox("There is data that is not a number.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。", , "エラー！")
            End If
            Return False
        End If

        ' The diameter must be positive; CutR is half of it, for example 10 gives 5.
        CutterD = txtDia.Text       '加工物用切削Dia

        '取り出した数値の検証　正常か？
        If CutterD <= 0 Then    '加工物用切削Dia
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        Else
            ' CutR is reused below as the roughing clearance in the approach and width checks.
            CutR = CutterD / 2  '半径R
        End If

        ' The roughing pitch must be strictly positive.
        Pitch = txtPitch.Text       '切込ピッチ荒用

        '取り出した数値の検証　正常か？
        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        ' Offset number, feed and speed are checked together, so one message covers any of the
        ' three being zero or negative.
        DNo = txtD.Text     '工具番号　荒用
        Feed = txtFeed.Text     '荒、送り速度
        Speed = txtSpeed.Text   '荒、回転数
        '取り出した数値の検証　正常か？
        If DNo <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If

            Return False
        End If

        ' Same rule for the finishing tool; CutR2 feeds the same clearance checks as CutR.
        CutterD2 = txtDia2.Text         '仕上用
        '取り出した数値の検証　正常か？
        If CutterD2 <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If

            Return False
        Else
            CutR2 = CutterD2 / 2            '半径R
        End If


        ' The number of cutting passes must be positive.
        Kaisu = txtKaisu.Text           '削り回数
        '取り出した数値の検証　正常か？
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If

            Return False
        End If

        DNo2 = txtD2.Text           '工具番号　仕上用
        Feed2 = txtFeed2.Text   '仕上、送り速度
        Speed2 = txtSpeed2.Text '仕上、回転数
        Feed3 = txtFeed3.Text   '側面下、送り速度
        '取り出した数値の検証　正常か？
        If DNo2 <= 0 Or Feed2 <= 0 Or Speed2 <= 0 Or Feed3 <= 0 Then
            If English = True Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If

            Return False
        End If

        ' Zero is allowed for the rapid height; only negative values are rejected.
        RapidZ = txtZrapid.Text         '早送り高さ

        '取り出した数値の検証　正常か？
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If

            Return False
        End If

        'アプローチ長さ
        APrch = txtApproach.Text
        '取り出した数値の検証　正常か？
        If APrch < 0 Then
            If English = True Then
                MsgBox("Approach Length is Minus Value.", , "Error!")
            Else
                MsgBox("アプローチ長さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        ElseIf APrch < CutR + 5 Or APrch < CutR2 + 5 Then
            If English = True Then
                MsgBox("Approach Length is too short.", , "Error!")
            Else
                MsgBox("アプローチ長さが短かすぎます。", , "エラー！")
            End If
            Return False
        End If

        ' Both feed-change heights accept zero; only negatives fail.
        ZFchange = txtZFchange.Text             '切削送り高さの変更　Z
        ZFchange2 = txtZFchange2.Text
        '取り出した数値の検証　正常か？
        If ZFchange < 0 Or ZFchange2 < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' G92 is stored as 1 or 0 for later output.
        If RdoBtnYes.Checked = True Then            'G92使用
            G92 = 1         'ｙｅｓ
        Else
            G92 = 0         'Ｎｏ
        End If

        ' DataUnit is 1, 2 or 3; the third value is the fallback when neither of the first two
        ' buttons is checked.
        If rbnUnit1.Checked = True Then            '単位  1/1000
            DataUnit = 1    '１ミクロン
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2    '１ミリ
        Else
            DataUnit = 3    '１ｉｎｃｈ
        End If

        ' NCflag is stored as 1 or 0.
        If rbnNC.Checked = True Then            'NC_Data使用
            NCflag = 1      'ｙｅｓ
        Else
            NCflag = 0      'Ｎｏ
        End If

        'File_pathが入っているか？
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFileC.Text = "" Or txtFileC2.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If


        '荒用
        FilePath = txtDir.Text & "\" & txtFile.Text             'ファイル_path
        'NC_Data用
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        '荒　輪郭
        FilePath3 = txtDir.Text & "\" & txtFileC.Text
        '仕上　輪郭
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text


        ' Num restarts at zero so that rows left over from an earlier run are not counted. Stored
        ' rows start at index 1, which leaves index 0 of each array unused.
        Num = 0 '行Noのカウントをクリア
        'ＤataGridView　の座標の読込み
        Num2 = DataGridView1.RowCount
        ' Scans grid rows in order and stops at the first row whose X, Y, Z and both widths are
        ' all zero. Rows after that row are ignored even if they are filled.
        For A As Integer = 0 To Num2 - 1

            strc1 = DataGridView1.Item(0, A).Value '方向　　　

            Try
            ' A cell that cannot convert to the target type raises InvalidCastException, which is
            ' reported as non-numeric data.
            Xv = DataGridView1.Item(1, A).Value     '方向）４号　　　内角　　）文字型以外使用） Ｒ
            Yv = DataGridView1.Item(2, A).Value     '方向）４号　　　内角　　）文字型以外使用） Ｒ
            Zv = DataGridView1.Item(3, A).Value     '方向）４号　　　内角　　）文字型以外使用） Ｒ
            Wv = DataGridView1.Item(4, A).Value     '横幅）文字型
            W2v = DataGridView1.Item(5, A).Value    '縦幅）文字型
            L1v = DataGridView1.Item(6, A).Value    '切削範囲　荒）文字型
            L2v = DataGridView1.Item(7, A).Value    '切削範囲　仕上）文字型
            Catch ex As InvalidCastException
                If English = True Then
                    MsgBox("There is data that is not a number.", , "Error!")
                Else
                    MsgBox("数値以外のデータがあります。", , "エラー！")
                End If
                Return False
            End Try

            '値がすべて０なら、読込みを終了する
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then Exit For

            '検証　正常か？
            ch1 = (strc1 & "").ToUpper

            ' Appending "" turns a Nothing cell into an empty string, so ToUpper cannot fail.
            ' Lowercase letters are accepted, and anything other than A to D is rejected.
            If (ch1 = "A") = False And (ch1 = "B") = False And (ch1 = "C") = False And (ch1 = "D") = False Then
                If English = True Then
                    MessageBox.Show("Direction is not A(right up),B(left up),C(left down),D(right down).", "Error!")
                Else
                    MessageBox.Show("方向が A(right up),B(left up),C(left down),D(right down) ではありません。", "エラー！")
                End If
                Return False

            End If
            ' Widths must be strictly positive, while roughing and finishing lengths may be zero.
            ' The row number shown is one-based.
            If Wv <= 0 Or W2v <= 0 Or L1v < 0 Or L2v < 0 Then
                If English = True Then
                    MessageBox.Show((A + 1) & "Line  Horizontal Width, Vertical Width is 0 or minus value, or Roughing length,finish length is minus value.", "Error!")
                Else
                    MessageBox.Show((A + 1) & "行　 横幅、縦幅、が０かマイナスです。または、荒長さ、仕上げ長さがマイナスです。", "エラー！")
                End If
                Return False
            End If
            ' Each width must clear the larger radius by 5. With CutR 5 and CutR2 8, a width of 12
            ' fails and 13 passes.
            If Wv < CutR + 5 Or Wv < CutR2 + 5 Or W2v < CutR + 5 Or W2v < CutR2 + 5 Then
                If English = True Then
                    MessageBox.Show("Horizontal Width or Vertical Width is less 5mm than space of Cutter.", "Error!")
                Else
                    MessageBox.Show("横幅、縦幅が、荒又は仕上げ工具径に対して、隙間５ｍｍ以下です。", "エラー！")
                End If
                Return False
            End If


            ' Incrementing before storing puts the first valid row at index 1, so the arrays need
            ' room for the row count plus one.
            Num = Num + 1

            DirCA(Num) = ch1
            XA(Num) = Xv
            YA(Num) = Yv
            ZA(Num) = Zv
            W1A(Num) = Wv
            W2A(Num) = W2v
            L1A(Num) = L1v
            L2A(Num) = L2v

        Next A

        ' Num is zero when the grid is empty or its first row is all zeros.
        If Num = 0 Then
            If English = True Then
                MsgBox("There is no data for cutting.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Return False
        End If

        ' The count message appears only for ist equal to 1, after every check has passed.
        If ist = 1 Then
            If English = True Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If

        Return True
    End Function

End Class
