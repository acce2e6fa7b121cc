' Checks and loads the form's cutting inputs: roughing and finishing tool settings, heights,
' output options, four output file paths, and one geometry row per grid line. Each value is
' converted from its control into class-level fields, and accepted grid rows go into the arrays
' DirCA, XA, YA, ZA, WA, APA, L1A and L2A from index 1. The first bad input stops the check with a
' message in English or Japanese, chosen by English. A True result means every field and Num rows
' of the arrays hold checked values.
Imports System.IO 'ファイル操作するのに必要
Imports System.Text.Encoding
Partial Public Class FormSokumen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False at the first failed rule and True once at least one geometry row is accepted.
    ''' The ist argument only decides whether the accepted row count is shown.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' Blank boxes are rejected here, so an empty string never reaches the conversions below.
        If txtZrapid.Text = "" Or txtZFchange.Text = "" Or txtZFchange2.Text = "" Or _
           txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or _
           txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Or txtFeed3.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank, except light blue blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False

        End If

        ' Only cast and overflow errors are caught. Fields assigned before the failing box keep
        ' their new values, so text like "abc" in txtPitch still leaves CutterD and CutR updated.
        Try
        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' For a tool diameter of 10, CutR is 5.
        CutR = CutterD / 2
        Pitch = CDbl(txtPitch.Text)
        If Pitch <= 0 Then
            If English Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' CInt rounds fractional text, so "0.4" becomes 0 and is rejected by the check below.
        DNo = CInt(txtD.Text)
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        If DNo <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        '仕上げの直径の分析
        CutterD2 = CDbl(txtDia2.Text)
        If CutterD2 <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' Finishing radius, derived the same way as CutR.
        CutR2 = CutterD2 / 2
        Kaisu = CInt(txtKaisu.Text)
        If Kaisu <= 0 Then
            If English Then
                MsgBox("Cutting Times is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        DNo2 = CInt(txtD2.Text)
        Feed2 = CInt(txtFeed2.Text)
        Speed2 = CInt(txtSpeed2.Text)
        ' Feed3 is read and checked together with the finishing group.
        Feed3 = CInt(txtFeed3.Text)
        If DNo2 <= 0 Or Feed2 <= 0 Or Speed2 <= 0 Or Feed3 <= 0 Then
            If English Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' Zero is accepted here, because only negative heights fail.
        RapidZ = CDbl(txtZrapid.Text) '早送り高さ
        If RapidZ < 0 Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' Each height is only checked for being non-negative. Neither is compared with the other
        ' or with RapidZ.
        ZFchange = CDbl(txtZFchange.Text) '切り込み始めの高さ
        ZFchange2 = CDbl(txtZFchange2.Text) '最終仕上げ高さ
        If ZFchange < 0 Or ZFchange2 < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            If English Then
                MsgBox("There is a value that is not a number or is too large.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値でないか、大きすぎる値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End Try

        ' G92 becomes 1 when RdoBtnYes is checked and 0 otherwise.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' Any state other than the first two buttons gives 3.
        If rbnUnit1.Checked = True Then
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        If rbnNC.Checked = True Then
            NCflag = 1
        Else
            NCflag = 0
        End If

        ' Directory and file names are checked only after every numeric value has passed.
        If txtDir.Text = "" Or txtFile.Text = "" Or _
                txtFile2.Text = "" Or txtFileC.Text = "" Or txtFileC2.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If
        ' Each path is built by plain concatenation of the directory, a backslash and the file
        ' name.
        FilePath = txtDir.Text & "\" & txtFile.Text '荒データの設定
        FilePath2 = txtDir.Text & "\" & txtFile2.Text '仕上げデータの設定
        FilePath3 = txtDir.Text & "\" & txtFileC.Text '荒データチェックリスト
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text '仕上げデータチェックリスト
        '図形情報分析
        Num = 0 '行数
        ' Rows are read in grid order until the end or until the first row that counts as a
        ' terminator.
        Num2 = DataGridView1.RowCount
        For i As Integer = 0 To Num2 - 1
            strc1 = DataGridView1(0, i).Value
            Try
            ' CDbl turns a cell holding Nothing into 0, so a wholly empty row reads as all zeros.
            Xv = CDbl(DataGridView1(1, i).Value)
            Yv = CDbl(DataGridView1(2, i).Value)
            Zv = CDbl(DataGridView1(3, i).Value)
            Wv = CDbl(DataGridView1(4, i).Value)
            APv = CDbl(DataGridView1(5, i).Value)
            L1v = CDbl(DataGridView1(6, i).Value)
            L2v = CDbl(DataGridView1(7, i).Value)
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                If English Then
                    MessageBox.Show(CStr(i + 1) & "Line" & "  There is a value that is not a number or is too large.", "Error!")
                Else
                    MessageBox.Show(CStr(i + 1) & "行" & "　 数値でないか、大きすぎる値が入っています。", "エラー！")
                End If
                Return False
            End Try
            ' A row whose X, Y, Z, W and AP are all zero ends the data, whatever its direction and
            ' lengths. If row 3 is such a row, Num stays 2 even when row 4 is filled in.
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And APv = 0 Then Exit For
            ' A missing direction becomes an empty string, which then fails the direction check.
            If strc1 Is Nothing Then strc1 = ""
            ch1 = strc1.ToUpper '大文字に変換
            ' Because of ToUpper, a lowercase "l" is stored as "L". This message does not give the
            ' row number.
            If ch1 <> "L" And ch1 <> "R" And ch1 <> "T" And ch1 <> "B" Then
                If English Then
                    MessageBox.Show("Direction is not L(Left),R(Right),T(Top),B(Bottom).", "Error!")
                Else
                    MessageBox.Show("方向が L(Left),R(Right),T(Top),B(Bottom) ではありません。", "エラー！")
                End If
                Return False
            End If
            ' Width and approach must be positive, while both lengths may be zero.
            If Wv <= 0 Or APv <= 0 Or L1v < 0 Or L2v < 0 Then
                If English Then
                    MessageBox.Show(CStr(i + 1) & "Line" & "  Width,Approach length is 0 or minus value, or Roughing length,finish length is minus value.", "Error!")
                Else
                    MessageBox.Show(CStr(i + 1) & "行" & "　 幅、アプローチ、が０かマイナスです。または、荒長さ、仕上げ長さがマイナスです。", "エラー！")
                End If
                Return False
            End If
            ' Num is raised before storing, so the first accepted row lands at index 1 and Num
            ' always equals the last filled index.
            Num = Num + 1
            DirCA(Num) = ch1
            XA(Num) = Xv
            YA(Num) = Yv
            ZA(Num) = Zv
            WA(Num) = Wv
            APA(Num) = APv
            L1A(Num) = L1v
            L2A(Num) = L2v
        Next
        ' Num is zero when the grid is empty or its first row is the terminator.
        If Num = 0 Then
            If English Then
                MsgBox("There is no data for cutting.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        Else '計算結果表示
            ' Only ist = 1 shows the row count. Any other value returns True silently.
            If ist = 1 Then
                If English Then
                    MsgBox("Data is " & CStr(Num) & " Lines.")
                Else
                    MsgBox("データは " & CStr(Num) & " 行です。")
                End If
            End If
            Return True
        End If


    End Function


End Class
