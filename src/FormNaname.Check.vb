' Checks the roughing and finishing inputs on the form, copies them into form-level fields, and
' loads the coordinate grid into arrays indexed from 1. analysis reads the controls in a fixed
' order and stops at the first invalid value, showing an English or Japanese message and returning
' False. When it returns True, the tool, feed, height, option flags, the four file paths, the row
' arrays and Num are all set for later code to read.
Partial Public Class FormNaname
    Inherits System.Windows.Forms.Form

#Region "Function解析"
    ''' <summary>
    ''' ist = 1 also reports the accepted row count on success; any other value only validates.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean
        ' Because Or does not short-circuit, every box is tested. Directory and file names are not
        ' in this list and are checked separately after the numeric values.
        If txtZrapid.Text = "" Or txtZFchange.Text = "" Or txtZFchange2.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Or txtFeed3.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            Return False
        End If
        ' Text that cannot be converted by these assignments and comparisons raises
        ' InvalidCastException, which is handled at the end with a single message.
        Try
        ' Get Roughing Data
        CutterD = txtDia.Text
        ' Zero is rejected along with negatives because the diameter is halved into a radius next.
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' The radius is half the diameter, so a diameter of 10 gives CutR = 5.
        CutR = CutterD / 2
        Pitch = txtPitch.Text
        If Pitch <= 0 Then
            If English Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        DNo = txtD.Text
        Feed = txtFeed.Text
        Speed = txtSpeed.Text
        ' One message covers all three values, so it does not say which one failed.
        If DNo <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' Get Finish Data
        CutterD2 = txtDia2.Text
        If CutterD2 <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' This is the finishing radius, kept separate from the roughing CutR.
        CutR2 = CutterD2 / 2
        Kaisu = txtKaisu.Text
        If Kaisu <= 0 Then
            If English Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        DNo2 = txtD2.Text
        Feed2 = txtFeed2.Text
        Speed2 = txtSpeed2.Text
        Feed3 = txtFeed3.Text
        If DNo2 <= 0 Or Feed2 <= 0 Or Speed2 <= 0 Or Feed3 <= 0 Then
            If English Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        RapidZ = txtZrapid.Text
        ' Unlike the tool values, a rapid height of zero is accepted; only negatives fail.
        If RapidZ < 0 Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ZFchange = txtZFchange.Text
        ZFchange2 = txtZFchange2.Text
        If ZFchange < 0 Or ZFchange2 < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' G92 is stored as 1 or 0 from the Yes button.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If
        ' DataUnit becomes 3 whenever neither of the first two buttons is checked.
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

        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFileC.Text = "" Or txtFileC2.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If
        ' Each path joins the directory and file name with a backslash, so "dir" and "a.nc" give
        ' "dir\a.nc".
        FilePath = txtDir.Text + "\" + txtFile.Text
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        FilePath3 = txtDir.Text + "\" + txtFileC.Text
        FilePath4 = txtDir.Text + "\" + txtFileC2.Text

        '座標を読み込み、配列にセットする。
        Dim i As Integer
        ' Num counts accepted rows and serves as the array index, so the first row goes to slot 1
        ' and slot 0 is left untouched.
        Num = 0
        Num2 = DataGridView1.RowCount

        For i = 0 To Num2 - 1
            AngV = DataGridView1(0, i).Value
            Xv = DataGridView1(1, i).Value
            Yv = DataGridView1(2, i).Value
            Zv = DataGridView1(3, i).Value
            W1v = DataGridView1(4, i).Value
            W2v = DataGridView1(5, i).Value
            W3v = DataGridView1(6, i).Value
            APv = DataGridView1(7, i).Value
            L1v = DataGridView1(8, i).Value
            L2v = DataGridView1(9, i).Value
            ' A row whose X, Y, Z, W1, W2, W3 and approach values are all zero ends the scan, and
            ' any rows below it are ignored. Angle, L1 and L2 are not part of this test.
            If Xv = 0 And Yv = 0 And Zv = 0 And W1v = 0 And W2v = 0 And W3v = 0 And APv = 0 Then
                Exit For
            ElseIf APv <= 0 Or L1v < 0 Or L2v < 0 Then
                If English Then
                    MessageBox.Show((i + 1) & "Line  Approach length is 0 or minus value, or Roughing length,finish length is minus value.", "Error!")
                Else
                    MessageBox.Show((i + 1) & "行　 アプローチ、が０かマイナスです。または、荒長さ、仕上げ長さがマイナスです。", "エラー！")
                End If
                Return False
            Else
                Num = Num + 1
                AngA(Num) = AngV
                XA(Num) = Xv
                YA(Num) = Yv
                ZA(Num) = Zv
                W1A(Num) = W1v
                W2A(Num) = W2v
                W3A(Num) = W3v
                APA(Num) = APv
                L1A(Num) = L1v
                L2A(Num) = L2v
            End If
        Next
        ' If the first row is all zeros, no rows are stored and this error is shown.
        If Num = 0 Then
            If English Then
                MsgBox("There is no data for cutting.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Return False
        End If
        If ist = 1 Then
            If English Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If
        Return True
        Catch ex As InvalidCastException
            If English Then
                MsgBox("There is data that is not a number.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。", , "エラー！")
            End If
            Return False
        End Try
    End Function
#End Region
End Class
