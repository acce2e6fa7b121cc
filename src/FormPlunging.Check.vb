' Validates the plunging form's inputs and copies them into the form's working fields before any
' output is produced. The single function reads the text boxes, radio buttons and grid rows in a
' fixed order and stops at the first failed check, showing an English or Japanese message
' depending on Slide.CommonModule.English. On success the shared fields hold the converted
' numbers, option flags, four file paths and the cutting rows in arrays indexed from 1 to Num, so
' code that uses them should run only after this returns True.
Partial Public Class FormPlunging
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every check passes; ist = 1 additionally reports how many cutting
    ''' rows were accepted, and any other value stays silent on success.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean


        ' Only empty text is caught here, and whitespace passes; the remaining boxes on the form,
        ' shown light blue per the message, are allowed to be blank.
        If txtZrapid.Text = "" Or txtZFchange.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" _
                             Or txtPitch.Text = "" Or txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtPitch2.Text = "" Or txtFeed3.Text = "" Then
            If Slide.CommonModule.English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", ,
                    "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。",,
                       "エラー！")
            End If
            Return False
        End If

        '--------------------------
        '数値変換
        '---------------------------
        Try
        ' Each assignment converts the text implicitly, so a value such as "abc" raises
        ' InvalidCastException and jumps to the Catch below instead of reaching the range checks.
        CutterD = txtDia.Text
        If CutterD <= 0 Then
            If Slide.CommonModule.English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", ,
                       "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If

            Return False
        End If
        ' The radius is half the entered diameter, so a diameter of 10 gives CutR = 5.
        CutR = CutterD / 2
        Pitch = txtPitch.Text
        If Pitch <= 0 Then
            If Slide.CommonModule.English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", ,
                          "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        ' Nokoshi and Nokoshi2 are converted but not range-checked, so zero or negative values
        ' pass.
        Nokoshi = txtD.Text
        Feed = txtFeed.Text
        Speed = txtSpeed.Text
        If Feed <= 0 Or Speed <= 0 Then
            If Slide.CommonModule.English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", ,
                          "Error!")
            Else
                MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' The second tool set (diameter, pitch, feed, speed) repeats the same checks as the first,
        ' with its own message for feed and speed.
        CutterD2 = txtDia2.Text
        If CutterD2 <= 0 Then
            If Slide.CommonModule.English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", ,
                               "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        CutR2 = CutterD2 / 2
        Pitch2 = txtPitch2.Text
        If Pitch2 <= 0 Then
            If Slide.CommonModule.English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", ,
                          "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        Nokoshi2 = txtD2.Text
        Feed2 = txtFeed2.Text
        Speed2 = txtSpeed2.Text
        If Feed2 <= 0 Or Speed2 <= 0 Then
            If Slide.CommonModule.English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", ,
                          "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If


        ' Feed3 must be strictly positive, like the other feeds.
        Feed3 = txtFeed3.Text
        If Feed3 <= 0 Then
            If Slide.CommonModule.English = True Then
                MsgBox("Feed Rate of 1 way return is Zero, or Minus Value.", ,
                          "Error!")
            Else
                MsgBox("一方向戻り速度に０か、マイナス値が入っています。", , "エラー！")
            End If

            Return False
        End If


        ' Unlike the feeds, the rapid height and the checking distance may be zero; only negative
        ' values are rejected.
        RapidZ = txtZrapid.Text
        If RapidZ < 0.0 Then
            If Slide.CommonModule.English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", ,
                          "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If

            Return False
        End If

        ZFchange = txtZFchange.Text
        If ZFchange < 0.0 Then
            If Slide.CommonModule.English = True Then
                MsgBox("Distance of checking NC data is Minus Value.", ,
                          "Error!")
            Else
                MsgBox("ＮＣデータ チェック時距離にに、マイナス値が入っています。", , "エラー！")
            End If

            Return False
        End If

        ' Radio choices become integer flags, with the unchecked case as the default, so Way2, G92
        ' and NCflag are always 0 or 1.
        If rdbTwo.Checked = True Then
            Way2 = 1
        Else
            Way2 = 0
        End If

        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If
        '単位の指定
        If rbnUnit1.Checked = True Then
            ' Exactly one of 1, 2 or 3 is stored, and 3 covers any state where neither of the
            ' first two buttons is checked.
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


        'ファイル名の設定
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFileC.Text = "" Or txtFileC2.Text = "" Then
            If Slide.CommonModule.English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If

            Return False
        End If

        ' The paths are joined with a backslash without checking that the directory exists or
        ' already ends in one.
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFileC.Text
        FilePath4 = txtDir.Text & "\" & txtFileC2.Text


        'オープン
        Num = 0

        ' RowCount includes the grid's blank new row when it is shown, and that row is handled by
        ' the zero test below.
        Num2 = DataGridView1.RowCount

        For N As Integer = 0 To Num2 - 1
            strc1 = DataGridView1.Item(0, N).Value
            Xv = DataGridView1.Item(1, N).Value
            Yv = DataGridView1.Item(2, N).Value
            Zv = DataGridView1.Item(3, N).Value
            Wv = DataGridView1.Item(4, N).Value
            L1v = DataGridView1.Item(5, N).Value
            L2v = DataGridView1.Item(6, N).Value

            ' A row whose X, Y, Z and W are all zero ends the scan, so that row and every later
            ' row are ignored; an empty row whose cells convert to zero stops it the same way.
            If Xv = 0.0 And Yv = 0.0 And Zv = 0.0 And Wv = 0.0 Then Exit For

            ' An empty direction cell becomes "" so ToUpper does not fail, and "" is then rejected
            ' as an invalid direction.
            If strc1 Is Nothing Then strc1 = ""
            ch1 = strc1.ToUpper
            ' Lower-case l, r, t and b are accepted because the comparison uses the upper-cased
            ' copy.
            If ch1 <> "L" And ch1 <> "R" And ch1 <> "T" And ch1 <> "B" Then
                If Slide.CommonModule.English = True Then
                    MessageBox.Show("Direction is not L(Left),R(Right),T(Top),B(Bottom).", "Error!")
                Else
                    MessageBox.Show("方向が L(Left),R(Right),T(Top),B(Bottom) ではありません。", "エラー！")
                End If

                Return False
            End If

            ' Width must be positive, while both lengths may be zero; the message gives the
            ' 1-based row number, so the third row reports 3.
            If Wv <= 0 Or L1v < 0 Or L2v < 0 Then
                If Slide.CommonModule.English = True Then
                    MessageBox.Show(N + 1 & "Line " & " Width is 0 or minus value, or Roughing length,finish length is minus value.", "Error!")
                Else
                    MessageBox.Show(N + 1 & "行　 幅が０かマイナスです。または、荒長さ、仕上げ長さがマイナスです。", "エラー！")
                End If
                Return False
            End If

            ' Num is incremented before storing, so the first valid row goes to index 1 and index
            ' 0 of each array is never written.
            Num = Num + 1
            DirCA(Num) = ch1 'A方向
            XA(Num) = Xv
            YA(Num) = Yv     'X,Y座標
            ZA(Num) = Zv
            WA(Num) = Wv
            L1A(Num) = L1v
            L2A(Num) = L2v

            Next

        ' Num stays zero when the first row is all zeros or the grid has no rows.
        If Num = 0 Then
            If Slide.CommonModule.English = True Then
                MsgBox("There is no data for cutting.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If

            Return False

        Else

            If ist = 1 Then
                If Slide.CommonModule.English = True Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If

            End If

            Return True
        End If
        Catch ex As InvalidCastException
            If Slide.CommonModule.English = True Then
                MsgBox("There is data that is not a number.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。", , "エラー！")
            End If
            Return False
        End Try

    End Function

End Class
