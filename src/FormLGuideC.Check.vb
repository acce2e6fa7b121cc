' Checks the cutting inputs typed into this form, converts them into class-level fields, and
' copies the rows of DataGridView1 into 1-based arrays. A True result means the fields and arrays
' are filled for later use by the class. Each check shows its message in English or Japanese,
' depending on the English flag. The function returns False at the first failed check, and fields
' assigned by earlier steps keep their new values. Only one function, analysis, does all of this,
' working straight from the controls and writing the shared fields.
Partial Public Class FormLGuideC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The ist argument only controls the row-count message at the end; the checks and assignments
    ''' are the same for any value.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean
        ' 入力データの整合性の検討

        If txtZrapid.Text = "" Or _
            txtZFchange.Text = "" Or txtZFchange2.Text = "" Or txtApproach.Text = "" Or _
            txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or _
            txtSpeed.Text = "" Or txtPitch.Text = "" Or _
            txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or _
            txtSpeed2.Text = "" Or txtKaisu.Text = "" Or txtFeed3.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' This covers the same fifteen boxes as the blank check. The blank check runs first, so an
        ' empty box gets the blank-field message rather than this one.
        If Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtZFchange.Text) Or _
            Not IsNumeric(txtZFchange2.Text) Or Not IsNumeric(txtApproach.Text) Or _
            Not IsNumeric(txtDia.Text) Or Not IsNumeric(txtD.Text) Or Not IsNumeric(txtFeed.Text) Or _
            Not IsNumeric(txtSpeed.Text) Or Not IsNumeric(txtPitch.Text) Or _
            Not IsNumeric(txtDia2.Text) Or Not IsNumeric(txtD2.Text) Or Not IsNumeric(txtFeed2.Text) Or _
            Not IsNumeric(txtSpeed2.Text) Or Not IsNumeric(txtKaisu.Text) Or Not IsNumeric(txtFeed3.Text) Then
            If English Then
                MsgBox("There is data that is not a number.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' 工具径
        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' CutR is the rough tool radius, used in the approach and width checks; for example, a
        ' diameter of 10 gives 5.
        CutR = CutterD / 2.0#

        ' 切込ピッチ
        Pitch = txtPitch.Text
        If Pitch <= 0 Then
            If English Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' 仕上代
        Nokoshi = CDbl(txtD.Text)

        ' 送り速度　回転数
        Feed = CInt(txtFeed.Text)
        ' CInt rounds to the nearest integer, with halves going to the even number, so 0.4 becomes
        ' 0 and is rejected below, and 120.5 becomes 120.
        Speed = CInt(txtSpeed.Text)
        If Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' 仕上げ工具径
        CutterD2 = CDbl(txtDia2.Text)
        If CutterD2 <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' CutR2 is the finish tool radius, used beside CutR in the clearance checks.
        CutR2 = CutterD2 / 2.0#

        ' 切削回数
        Kaisu = CInt(txtKaisu.Text)
        If Kaisu <= 0 Then
            If English Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' 仕上代
        Nokoshi2 = CDbl(txtD2.Text)

        ' 送り速度　回転数
        Feed2 = CInt(txtFeed2.Text)
        Speed2 = CInt(txtSpeed2.Text)
        ' Feed3 is checked together with the finish feed and speed, so all three must be whole
        ' numbers above zero after rounding.
        Feed3 = CInt(txtFeed3.Text)
        If Feed2 <= 0 Or Speed2 <= 0 Or Feed3 <= 0 Then
            If English Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' 早送り高さ
        RapidZ = CDbl(txtZrapid.Text)
        ' Zero is accepted for the rapid height, the approach and both cutting feed heights; only
        ' negatives are refused.
        If RapidZ < 0 Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' アプローチ長さ
        APrch = CDbl(txtApproach.Text)
        If APrch < 0 Then
            If English Then
                MsgBox("Approach Length is Minus Value.", , "Error!")
            Else
                MsgBox("アプローチ長さに、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        ElseIf APrch < CutR + 5.0# Or APrch < CutR2 + 5.0# Then
            If English Then
                MsgBox("Approach Length is too short.", , "Error!")
            Else
                MsgBox("アプローチ長さが短かすぎます。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' 切削送り高さ
        ZFchange = CDbl(txtZFchange.Text)
        ZFchange2 = CDbl(txtZFchange2.Text)
        If ZFchange < 0 Or ZFchange2 < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' G92の有無
        If RdoBtnYes.Checked = True Then G92 = 1 Else G92 = 0

        ' データユニット
        If rbnUnit1.Checked = True Then
            ' The three unit radio buttons are stored as 1, 2 or 3, and 3 is used whenever neither
            ' of the first two is checked.
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        ' NCフラグ
        If rbnNC.Checked = True Then NCflag = 1 Else NCflag = 0

        ' Dir name ,File Name
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFileC.Text = "" Or txtFileC2.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            analysis = False
            Exit Function
        Else
            ' All four output paths share one directory and are joined with a backslash.
            FilePath = txtDir.Text + "\" + txtFile.Text
            FilePath2 = txtDir.Text + "\" + txtFile2.Text
            FilePath3 = txtDir.Text + "\" + txtFileC.Text
            FilePath4 = txtDir.Text + "\" + txtFileC2.Text
        End If

        '      DataGridViewにより、データ収集
        Num = 0
        Num2 = DataGridView1.RowCount

        Dim id As Integer
        For id = 0 To Num2 - 1
            ' Column 0 holds the direction letter, and columns 1 to 7 hold X, Y, Z, the two widths
            ' and the two lengths.
            strc1 = DataGridView1.Item(0, id).Value
            Try
            ' Only InvalidCastException is caught here. A cell with no value converts to 0, so an
            ' untouched row reads as all zeros.
            Xv = CDbl(DataGridView1.Item(1, id).Value)
            Yv = CDbl(DataGridView1.Item(2, id).Value)
            Zv = CDbl(DataGridView1.Item(3, id).Value)
            Wv = CDbl(DataGridView1.Item(4, id).Value)
            W2v = CDbl(DataGridView1.Item(5, id).Value)
            L1v = CDbl(DataGridView1.Item(6, id).Value)
            L2v = CDbl(DataGridView1.Item(7, id).Value)
            Catch ex As InvalidCastException
                If English Then
                    MsgBox("There is data that is not a number.", , "Error!")
                Else
                    MsgBox("数値以外のデータがあります。", , "エラー！")
                End If
                analysis = False
                Exit Function
            End Try

            ' The first row whose X, Y, Z and both widths are all zero ends the scan, and any
            ' filled rows after it are ignored. The two lengths are not part of this test.
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then
                Exit For
            End If

            ' Appending an empty string keeps a missing value from failing the conversion. CChar
            ' keeps only the first character, so lower case is accepted and text such as "ax"
            ' passes as A.
            ch1 = CChar((strc1 & "").ToUpper)
            If CStr(ch1) <> "A" And CStr(ch1) <> "B" And CStr(ch1) <> "C" And CStr(ch1) <> "D" Then
                If English Then
                    MessageBox.Show("Direction is not A(right up),B(left up),C(left down),D(right down).", "Error!")
                Else
                    MessageBox.Show("方向が A(right up),B(left up),C(left down),D(right down) ではありません。", "エラー！")
                End If
                analysis = False
                Exit Function
            ElseIf Wv <= 0 Or W2v <= 0 Or L1v < 0 Or L2v < 0 Then
                If English Then
                    MessageBox.Show(id + 1 & "Line  Horizontal Width, Vertical Width is 0 or minus value, or Roughing length,finish length is minus value.", "Error!")
                Else
                    MessageBox.Show(id + 1 & "行　 横幅、縦幅、が０かマイナスです。または、荒長さ、仕上げ長さがマイナスです。", "エラー！")
                End If
                analysis = False
                Exit Function
            ElseIf Wv < CutR + 5.0# Or Wv < CutR2 + 5.0# Or W2v < CutR + 5.0# Or W2v < CutR2 + 5.0# Then
                If English Then
                    MessageBox.Show("Horizontal Width or Vertical Width is less 5mm than space of Cutter.", "Error!")
                Else
                    MessageBox.Show("横幅、縦幅が、荒又は仕上げ工具径に対して、隙間５ｍｍ以下です。", "エラー！")
                End If
                analysis = False
                Exit Function
            End If

            ' The arrays are filled from index 1, so the first accepted row goes to index 1 and
            ' index 0 is left as it was.
            Num = Num + 1
            DirCA(Num) = ch1
            XA(Num) = Xv
            YA(Num) = Yv
            ZA(Num) = Zv
            W1A(Num) = Wv
            W2A(Num) = W2v
            L1A(Num) = L1v
            L2A(Num) = L2v
        Next

        ' Num stays 0 when the grid has no rows or when its first row is all zeros.
        If Num = 0 Then
            If English Then
                MsgBox("There is no data for cutting.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' データ表示
        If ist = 1 Then
            If English Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If

        ' OK
        analysis = True
    End Function
End Class
