''' <summary>Hint of the slide cut forms: pictures of the data, and a close button. The other hint dialogs inherit it.</summary>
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
