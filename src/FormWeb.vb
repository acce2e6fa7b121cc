''' <summary>
''' New information: shows the page whose address FormMain's link shows.
''' </summary>
Public Class FormWeb

    Private Sub FormWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English Then
            Me.Text = "New Information"
        End If

        ' 表示できないとき (ブラウザやネットワークが無いとき) は空のまま
        Try
            WebBrowser1.Navigate(FormMain.LinkLabel1.Text)
        Catch ex As Exception
        End Try
    End Sub
End Class
