' Validates the form's machining inputs and copies them into form-level fields that other parts of
' the class share. The text boxes are checked first and converted to numbers, then the
' radio-button choices become integer flags, then four file paths are built from one directory,
' and finally the grid rows are copied into parallel arrays counted by Num. Every failure shows a
' message in English or Japanese, depending on English, and ends the call with False. The caller
' should use the fields only after a True return.
Option Explicit On

Partial Public Class FormHeel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The fields are assigned as the checks proceed, so on a False return any values converted
    ''' before the failing check have already been overwritten. Passing ist = 1 adds a final message
    ''' that reports how many rows were loaded.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean

        'データー読み込み 

        If txtZrapid.Text = "" Or txtZFchange.Text = "" Or txtZFchange2.Text = "" Or txtApproach.Text = "" _
            Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" _
            Or txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Or txtFeed3.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' Blank boxes are rejected before this point, so the Catch below only sees text that is
        ' present but not numeric. CDbl and CInt raise InvalidCastException for such text, and
        ' every such case gets the same message.
        Try
        CutterD = CDbl(txtDia.Text)
        ' The diameter must be strictly positive because it is halved into CutR, which the
        ' approach check and the row width checks rely on. For example, a diameter of 10 gives
        ' CutR = 5.
        If CutterD <= 0 Then        '割り算が出来るか？
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        CutR = CutterD / 2
        Pitch = CDbl(txtPitch.Text)
        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        ' CInt rounds fractional text to even instead of rejecting it, so "2.5" becomes 2 and
        ' "3.5" becomes 4.
        DNo = CInt(txtD.Text)
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)

        If DNo <= 0 Or Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("オフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        CutterD2 = CDbl(txtDia2.Text)
        If CutterD2 <= 0 Then        '割り算が出来るか？
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        CutR2 = CutterD2 / 2

        ' Kaisu must be at least 1. Zero or a negative count is refused.
        Kaisu = CInt(txtKaisu.Text)
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        DNo2 = CInt(txtD2.Text)
        Feed2 = CInt(txtFeed2.Text)
        Speed2 = CInt(txtSpeed2.Text)
        Feed3 = CInt(txtFeed3.Text)
        ' Feed3 is checked with the finishing values, so a zero in it produces the finish-offset
        ' message.
        If DNo2 <= 0 Or Feed2 <= 0 Or Speed2 <= 0 Or Feed3 <= 0 Then
            If English = True Then
                MsgBox("Finish Offset D No. or Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("仕上げオフセットＤ、送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        RapidZ = CDbl(txtZrapid.Text)

        ' Heights and the approach length may be zero, and only negatives fail. Diameters, feeds
        ' and speeds, by contrast, must be above zero.
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        APrch = CDbl(txtApproach.Text)
        If APrch < 0 Then
            If English = True Then
                MsgBox("Approach Length is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("アプローチ長さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' The approach must exceed the radius of both tools by at least 5. With diameters 10 and
        ' 16 the radii are 5 and 8, so APrch must be at least 13. A value of 12 passes the first
        ' comparison but fails the second.
        If APrch < CutR + 5 Or APrch < CutR2 + 5 Then
            If English = True Then
                MsgBox("Approach Length is too short.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("アプローチ長さが短かすぎます。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If


        ZFchange = CDbl(txtZFchange.Text)
        ZFchange2 = CDbl(txtZFchange2.Text)
        ' Both heights are read before the single combined test, so a negative value in either one
        ' gives the same message.
        If ZFchange < 0 Or ZFchange2 < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If
        Catch ex As InvalidCastException
            If English = True Then
                MsgBox("There is data that is not a number.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値以外のデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End Try

        ' The radio choices sit outside the Try because reading Checked cannot fail to convert.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        'Unit Set
        If rbnUnit1.Checked = True Then
            ' DataUnit is 3 whenever neither of the first two unit buttons is checked.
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

        ' All five names are required even though the numeric checks above have already passed.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFileC.Text = "" Or txtFileC2.Text = "" Then
            If English = True Then
                Call MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                Call MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If

        ' Each path is built as the directory plus a backslash plus the file name.
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFileC.Text
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text

        ' Num is reset so that every call refills the arrays from index 1.
        Num = 0

        ' The row count is read once, before the loop starts.
        Num2 = Me.DataGridView1.RowCount 'RowCountを一度抜き出しておく

        For i As Integer = 0 To Num2 - 1
            strc1 = CStr(Me.DataGridView1.Item(0, i).Value)
            Try
            Xv = CDbl(Me.DataGridView1.Item(1, i).Value)
            Yv = CDbl(Me.DataGridView1.Item(2, i).Value)
            Zv = CDbl(Me.DataGridView1.Item(3, i).Value)
            Wv = CDbl(Me.DataGridView1.Item(4, i).Value)
            W2v = CDbl(Me.DataGridView1.Item(5, i).Value)
            L1v = CDbl(Me.DataGridView1.Item(6, i).Value)
            L2v = CDbl(Me.DataGridView1.Item(7, i).Value)
            Catch ex As InvalidCastException
                If English = True Then
                    MsgBox("There is data that is not a number.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("数値以外のデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End Try
            ' The first row whose X, Y, Z, W and W2 values are all zero ends the scan, and any
            ' rows below it are ignored. L1 and L2 take no part in this test.
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And W2v = 0 Then
                Exit For
            Else
                ' CChar keeps only the first character, and UCase lets lowercase input through, so
                ' "left" is accepted as L.
                ch1 = CChar(UCase(strc1))
                If CStr(ch1) <> "L" And CStr(ch1) <> "R" And CStr(ch1) <> "T" And CStr(ch1) <> "B" Then
                    If English = True Then
                        Call MessageBox.Show("Direction is not L(Left),R(Right),T(Top),B(Bottom).", "Error!")
                    Else
                        Call MessageBox.Show("方向が L(Left),R(Right),T(Top),B(Bottom) ではありません。", "エラー！")
                    End If
                    Return False
                End If
                ' Both widths must be strictly positive. The two lengths only need to be
                ' non-negative, so zero is allowed.
                If Wv <= 0 Or W2v <= 0 Or L1v < 0 Or L2v < 0 Then
                    If English = True Then
                        Call MessageBox.Show(CStr(i + 1) & "Line  Width,Approach length ,is 0 or minus value, or Roughing length,finish length is minus value.", "Error!")
                    Else
                        Call MessageBox.Show(CStr(i + 1) & "行　 幅、アプローチ、が０かマイナスです。または、荒長さ、仕上げ長さがマイナスです。", "エラー！")
                    End If
                    Return False
                End If
                ' W needs 5 of clearance on each side of either tool, and W2 needs 5 beyond either
                ' radius. With diameters 10 and 16, W must be at least 26 and W2 at least 13.
                If Wv < CutterD + 10 Or Wv < CutterD2 + 10 Or W2v < CutR + 5 Or W2v < CutR2 + 5 Then
                    If English = True Then
                        Call MessageBox.Show("Width1 or Width2 is less 5mm than space of Cutter.", "Error!")
                    Else
                        Call MessageBox.Show("幅１、幅２が、荒又は仕上げ工具径に対して、隙間５ｍｍ以下です。", "エラー！")
                    End If
                    Return False
                End If
                ' Num is incremented before the values are stored, so the first row lands at index
                ' 1 and index 0 of each array is never written.
                Num = Num + 1
                DirCA(Num) = ch1
                XA(Num) = Xv
                YA(Num) = Yv
                ZA(Num) = Zv
                W1A(Num) = Wv
                W2A(Num) = W2v
                L1A(Num) = L1v
                L2A(Num) = L2v
            End If
        Next
        ' This check catches an empty grid and also a grid whose first row is all zeros.
        If Num = 0 Then
            If English = True Then
                MsgBox("There is no data for cutting.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        End If

        ' Any value of ist other than 1 returns without showing the count.
        If ist = 1 Then
            If English = True Then
                MsgBox("Data is " & CStr(Num) & " Lines.")
            Else
                MsgBox("データは " & CStr(Num) & " 行です。")
            End If
        End If

        Return True

    End Function

End Class
