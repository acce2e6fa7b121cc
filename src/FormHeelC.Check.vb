' Checks every entry on the form before output: required text boxes, tool diameters, feeds,
' speeds, heights, approach length, file names, and then each row of the cutting grid. analysis
' converts the text into the class's shared fields and arrays. At the first problem it shows an
' English or Japanese message box and returns False, so callers should rely on those fields only
' after it returns True. Grid rows are copied into arrays starting at index 1, stopping at the
' first all-zero row, and Num holds how many were copied.
Partial Public Class FormHeelC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ist = 1 adds a message box with the accepted row count on success; any other value validates
    ''' silently.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean
        ' Only these fifteen boxes are required here; the directory and file-name boxes are
        ' checked later, after the numeric values have already been stored.
        If txtZrapid.Text = "" _
        Or txtZFchange.Text = "" _
        Or txtZFchange2.Text = "" _
        Or txtApproach.Text = "" _
        Or txtDia.Text = "" _
        Or txtD.Text = "" _
        Or txtFeed.Text = "" _
        Or txtSpeed.Text = "" _
        Or txtPitch.Text = "" _
        Or txtDia2.Text = "" _
        Or txtD2.Text = "" _
        Or txtFeed2.Text = "" _
        Or txtSpeed2.Text = "" _
        Or txtKaisu.Text = "" _
        Or txtFeed3.Text = "" Then
            ' The English flag picks the message language for every error in this function.
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", vbOKOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        ' CDbl and CInt raise InvalidCastException on non-numeric text; the Catch at the end turns
        ' that into one generic message.
        Try
        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        ' The radius drives the later clearance tests; for example, diameter 10 gives CutR 5.
        CutR = CutterD / 2
        Pitch = CDbl(txtPitch.Text)
        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        ' Nokoshi and Nokoshi2 have no range test, so zero or negative values pass.
        Nokoshi = CDbl(txtD.Text)
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        If Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        CutterD2 = CDbl(txtDia2.Text)
        If CutterD2 <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        CutR2 = CutterD2 / 2
        ' The cutting count must be at least 1.
        Kaisu = CInt(txtKaisu.Text)
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        Nokoshi2 = CDbl(txtD2.Text)
        Feed2 = CInt(txtFeed2.Text)
        Speed2 = CInt(txtSpeed2.Text)
        Feed3 = CInt(txtFeed3.Text)
        If Feed2 <= 0 Or Speed2 <= 0 Or Feed3 <= 0 Then
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        ' Rapid height and both feed-change heights accept zero; only negative values are
        ' rejected.
        RapidZ = CDbl(txtZrapid.Text)
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        APrch = CDbl(txtApproach.Text)
        If APrch < 0 Then
            If English = True Then
                MsgBox("Approach Length is Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("アプローチ長さに、マイナス値が入っています。", vbOKOnly, "エラー！")
            End If
            Return False
        ElseIf APrch < CutR + 5 Or APrch < CutR2 + 5 Then
            If English = True Then
                MsgBox("Approach Length is too short.", vbOKOnly, "Error!")
            Else
                MsgBox("アプローチ長さが短かすぎます。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        ZFchange = CDbl(txtZFchange.Text)
        ZFchange2 = CDbl(txtZFchange2.Text)
        If ZFchange < 0 Or ZFchange2 < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", vbOKOnly, "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        ' These radio buttons become numeric codes: G92 is 1 or 0, DataUnit is 1, 2 or 3, and
        ' NCflag is 1 or 0.
        If RdoBtnYes.Checked Then
            G92 = 1
        Else
            G92 = 0
        End If
        If rbnUnit1.Checked Then
            DataUnit = 1
        ElseIf rbnUnit1000.Checked Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If
        If rbnNC.Checked Then
            NCflag = 1
        Else
            NCflag = 0
        End If
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" _
        Or txtFileC.Text = "" Or txtFileC2.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If
        ' Each path is built as directory, backslash, file name, with no check that the directory
        ' or file exists.
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFileC.Text
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text

        Dim ir As Integer
        ' Num restarts at 0 on every call, so earlier array contents past the new count are simply
        ' ignored rather than cleared.
        Num = 0
        Num2 = DataGridView1.RowCount()
        For ir = 0 To Num2 - 1
            strc1 = DataGridView1(0, ir).Value
            Xv = DataGridView1(1, ir).Value
            Yv = DataGridView1(2, ir).Value
            Zv = DataGridView1(3, ir).Value
            Wv = DataGridView1(4, ir).Value
            W2v = DataGridView1(5, ir).Value
            L1v = DataGridView1(6, ir).Value
            L2v = DataGridView1(7, ir).Value
            ' A row whose X, Y, Z, W and W2 are all zero marks the end of the data, and later rows
            ' are never read. L1 and L2 are not part of this test.
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then
                Exit For
            End If
            ' Concatenating with "" turns an empty cell into an empty string before ToUpper, so it
            ' fails the direction test instead of throwing.
            ch1 = (strc1 & "").ToUpper
            If ch1 <> "L" And ch1 <> "R" And ch1 <> "T" And ch1 <> "B" Then
                If English = True Then
                    MessageBox.Show("Direction is not L(Left),R(Right),T(Top),B(Bottom).", "Error!")
                Else
                    MessageBox.Show("方向が L(Left),R(Right),T(Top),B(Bottom) ではありません。", "エラー！")
                End If
                Return False
            End If
            If Wv <= 0 Or W2v <= 0 Or L1v < 0 Or L2v < 0 Then
                If English = True Then
                    MessageBox.Show(ir + 1 & "Line  Width,Approach length ,is 0 or minus value, or Roughing length,finish length is minus value.", "Error!")
                Else
                    MessageBox.Show(ir + 1 & "行　 幅、アプローチ、が０かマイナスです。または、荒長さ、仕上げ長さがマイナスです。", "エラー！")
                End If
                Return False
            End If
            ' With diameters 10 and 16, W must be at least 26 (16 + 10) and W2 at least 13 (8 +
            ' 5).
            If Wv < (CutterD + 10) Or Wv < (CutterD2 + 10) Or W2v < (CutR + 5) Or W2v < (CutR2 + 5) Then
                If English = True Then
                    MessageBox.Show("Width1 or Width2 is less 5mm than space of Cutter.", "Error!")
                Else
                    MessageBox.Show("幅１、幅２が、荒又は仕上げ工具径に対して、隙間５ｍｍ以下です。", "エラー！")
                End If
                Return False
            End If

            ' Rows are stored only after passing every check, at indexes 1 to Num. Rows accepted
            ' before a failing row stay in the arrays even though the function returns False.
            Num = Num + 1
            DirCA(Num) = ch1
            XA(Num) = Xv
            YA(Num) = Yv
            ZA(Num) = Zv
            W1A(Num) = Wv
            W2A(Num) = W2v
            L1A(Num) = L1v
            L2A(Num) = L2v
        Next ir
        ' This also covers a grid whose first row is all zero.
        If Num = 0 Then
            If English = True Then
                MsgBox("There is no data for cutting.", vbOKOnly, "Error!")
                Return False
            Else
                MsgBox("切削データがありません。", vbOKOnly, "エラー！")
            End If
            Return False
        End If
        ' The count is shown only after every check has passed.
        If ist = 1 Then
            If English = True Then
                MsgBox("Data is " & Num & " Lines.")
            Else
                MsgBox("データは " & Num & " 行です。")
            End If
        End If

        Return True
        Catch ex As InvalidCastException
            ' Any InvalidCastException in the block, from a text box or a grid cell, ends up here
            ' and returns False.
            If English = True Then
                MsgBox("There is data that is not a number.", vbOKOnly, "Error!")
            Else
                MsgBox("数値以外のデータがあります。", vbOKOnly, "エラー！")
            End If
            Return False
        End Try
    End Function
End Class
