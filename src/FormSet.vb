''' <summary>
''' Edits the six Parameter.ini values held in CommonModule. OK keeps them in memory; FormMain
''' writes Parameter.ini when it closes. Cancel changes nothing.
''' </summary>
Public Class FormSet

    ''' <summary>
    ''' The boxes start from the shared values through CStr, which uses the current culture's
    ''' decimal separator; CDbl in btnOK_Click reads them back the same way.
    ''' </summary>
    Private Sub FormSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English Then
            Me.Text = "Parameter"
            Label1.Text = "Editor :"
            Label2.Text = "Rapid X :"
            Label3.Text = "Rapid Y :"
            Label4.Text = "Rapid Z :"
            Label5.Text = "G00 Correction :"
            Label6.Text = "G01 Correction :"
            btnOK.Text = "OK"
            btnCancel.Text = "Cancel"
        End If

        txtEditor.Text = UseEditor
        txtFastX.Text = CStr(FastX)
        txtFastY.Text = CStr(FastY)
        txtFastZ.Text = CStr(FastZ)
        txtG00Hosei.Text = CStr(G00Hosei)
        txtG01Hosei.Text = CStr(G01Hosei)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Only an exactly empty box is refused, so an editor made of spaces passes.
        If txtEditor.Text = "" Then
            If English Then
                MsgBox("Enter the editor.", , "Error!")
            Else
                MsgBox("エディタを入力してください。", , "エラー！")
            End If
            txtEditor.Focus()
            Exit Sub
        End If

        ' 早送り速度と補正係数は 0 より大きい数値
        For Each t As TextBox In {txtFastX, txtFastY, txtFastZ, txtG00Hosei, txtG01Hosei}
            ' OrElse keeps CDbl away from non-numeric text. "abc" and "0" fail and "0.5" passes,
            ' and focus goes to the first failing box in array order.
            If Not IsNumeric(t.Text) OrElse CDbl(t.Text) <= 0 Then
                If English Then
                    MsgBox("Enter a value greater than 0.", , "Error!")
                Else
                    MsgBox("０より大きい値を入力してください。", , "エラー！")
                End If
                t.Focus()
                Exit Sub
            End If
        Next

        ' Nothing is assigned until every check passes, so a rejected OK leaves all six values as
        ' they were.
        UseEditor = txtEditor.Text
        FastX = CDbl(txtFastX.Text)
        FastY = CDbl(txtFastY.Text)
        FastZ = CDbl(txtFastZ.Text)
        G00Hosei = CDbl(txtG00Hosei.Text)
        G01Hosei = CDbl(txtG01Hosei.Text)
        ' When the form is shown with ShowDialog, setting DialogResult closes it and returns OK to
        ' the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
