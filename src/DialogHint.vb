''' <summary>Hint: the pictures of the tool form's data, and a close button.</summary>
Public Class DialogHint

    Private Sub DialogHint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English Then
            Me.Text = "Hint"
            btnClose.Text = "Close"
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
