' Checks the form's tool, feed, height, unit, output and file-name entries, copies them into
' form-level fields, and loads the grid's cutting rows into arrays starting at index 1. analysis
' stops at the first failed check, shows a message in English or Japanese depending on English,
' and returns False, so callers should use the fields only after True. Assigning text or cell
' values to the fields converts them, and a value that is not a number lands in the Catch with one
' generic message. Passing ist = 1 also reports how many rows were accepted.
Partial Public Class FormNanameC
    Inherits System.Windows.Forms.Form

  Private Function analysis(ByVal ist As Integer) As Boolean
    ' Or, not OrElse, so every box is tested; the light blue boxes left out of this list may stay
    ' empty.
    If txtZrapid.Text = "" Or txtZFchange.Text = "" Or txtZFchange2.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" _
    Or txtKaisu.Text = "" Or txtFeed3.Text = "" Then
      If English Then
        MsgBox("Fill out the Blank, except light blue blank.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    End If

    ' Fields assigned before a conversion failure keep their new values even though the function
    ' returns False.
    Try
    'Tool Step
    CutterD = txtDia.Text
    If CutterD <= 0 Then
      If English Then
        MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    Else
      ' Radius is half the diameter, e.g. 10 gives 5; CutR2 below follows the same rule.
      CutR = CutterD / 2
    End If

    Pitch = txtPitch.Text
    If Pitch <= 0 Then
      If English Then
        MsgBox("Cutting Deep Rate is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("切込ピッチが０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    End If

    ' The remaining amount is not range checked, so zero or negative values pass; the same holds
    ' for Nokoshi2.
    Nokoshi = txtD.Text
    Feed = txtFeed.Text
    Speed = txtSpeed.Text

    If Feed <= 0 Or Speed <= 0 Then
      If English Then
        MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    End If

    'Finish Tool Step
    CutterD2 = txtDia2.Text
    If CutterD2 <= 0 Then
      If English Then
        MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    Else
      CutR2 = CutterD2 / 2
    End If

    Kaisu = txtKaisu.Text
    If Kaisu <= 0 Then
      If English Then
        MsgBox("Cutting Times is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("切削回数が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    End If

    Nokoshi2 = txtD2.Text
    Feed2 = txtFeed2.Text
    Speed2 = txtSpeed2.Text

    Feed3 = txtFeed3.Text
    If Feed2 <= 0 Or Speed2 <= 0 Or Feed3 <= 0 Then
      If English Then
        MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    End If

    'Processing data
    RapidZ = txtZrapid.Text
    ' Zero is allowed for the heights; only negatives are rejected.
    If RapidZ < 0 Then
      If English Then
        MsgBox("Hight of Rapid Move is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("早送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    End If

    ZFchange = txtZFchange.Text
    ZFchange2 = txtZFchange2.Text
    If ZFchange < 0 Or ZFchange2 < 0 Then
      If English Then
        MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("切削送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    End If

    'Machine type
    If RdoBtnYes.Checked = True Then
      G92 = 1
    Else
      G92 = 0
    End If

    'Data unit
    If rbnUnit1.Checked = True Then
      DataUnit = 1
    ElseIf rbnUnit1000.Checked = True Then
      DataUnit = 2
    Else
      DataUnit = 3
    End If

    'NC output
    If rbnNC.Checked = True Then
      NCflag = 1
    Else
      NCflag = 0
    End If

    'File name
    If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFileC.Text = "" Or txtFileC2.Text = "" Then
      If English Then
        MessageBox.Show("There is no Holder or File name.", "Error!")
      Else
        MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
      End If
      Return False
    Else
      ' The directory and name are joined with a backslash, so a directory already ending in one
      ' gives a doubled separator.
      FilePath = txtDir.Text & "\" & txtFile.Text
      FilePath2 = txtDir.Text & "\" & txtFile2.Text
      FilePath3 = txtDir.Text & "\" & txtFileC.Text
      FilePath4 = txtDir.Text & "\" & txtFileC2.Text
    End If

    ' Num counts accepted rows and is incremented before use, so the first row goes to index 1 and
    ' index 0 is never written.
    Num = 0
    Num2 = DataGridView1.RowCount
    For i As Integer = 0 To Num2 - 1
      AngV = (DataGridView1(0, i).Value)
      Xv = (DataGridView1(1, i).Value)
      Yv = (DataGridView1(2, i).Value)
      Zv = (DataGridView1(3, i).Value)
      W1v = (DataGridView1(4, i).Value)
      W2v = (DataGridView1(5, i).Value)
      W3v = (DataGridView1(6, i).Value)
      APv = (DataGridView1(7, i).Value)
      L1v = (DataGridView1(8, i).Value)
      L2v = (DataGridView1(9, i).Value)

      ' A row whose X, Y, Z, W1, W2, W3 and approach are all zero ends the scan, and every row
      ' after it is ignored; the angle and the two lengths are not part of this test.
      If Xv = 0 And Yv = 0 And Zv = 0 And W1v = 0 And W2v = 0 And W3v = 0 And APv = 0 Then
        Exit For
      End If

      ' Approach must be positive, while both lengths may be zero.
      If APv <= 0 Or L1v < 0 Or L2v < 0 Then
        If English Then
          ' i + 1 gives the row number counted from 1, as the user sees it.
          MessageBox.Show(i + 1 & "Line  Approach length is 0 or minus value, or Roughing length,finish length is minus value.", "Error!")
        Else
          MessageBox.Show(i + 1 & "行　 アプローチ、が０かマイナスです。または、荒長さ、仕上げ長さがマイナスです。", "エラー！")
        End If
        Return False
      End If

      Num += 1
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

    Next

    ' Num stays 0 when the grid has no rows or its first row is all zero.
    If Num = 0 Then
      If English Then
        MsgBox("There is no data for cutting.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    End If

    ' Any ist other than 1 validates without the count message.
    If ist = 1 Then
      If English Then
        MsgBox("Data is " & Num & " Lines.")
      Else
        MsgBox("データは " & Num & " 行です。")
      End If
    End If

    Return True
    Catch ex As InvalidCastException
      ' Only InvalidCastException is caught, and the message does not say which box or cell held
      ' the bad value.
      If English Then
        MsgBox("There is data that is not a number.", MsgBoxStyle.OkOnly, "Error!")
      Else
        MsgBox("数値以外のデータがあります。", MsgBoxStyle.OkOnly, "エラー！")
      End If
      Return False
    End Try

  End Function

End Class
