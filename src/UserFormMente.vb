''' <summary>
''' Maintenance: shows the state of the two licence markers (missing, valid, not valid). Read-only.
''' </summary>
Public Class UserFormMente

    Private Sub UserFormMente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim R, S As Boolean

        ' Texts are replaced only when English is set; otherwise the form keeps its own texts.
        If English Then
            Me.Text = "Maintenance"
            Label1.Text = "License marker 1 :"
            Label2.Text = "License marker 2 :"
            btnClose.Text = "Close"
        End If

        ' Each marker is checked in its own Try, so an exception on marker 1 shows its message in
        ' lblS1 and marker 2 is still checked.
        Try
            CheckRegS1(R, S)
            lblS1.Text = Jotai(R, S)
        Catch ex As Exception
            lblS1.Text = ex.Message
        End Try
        Try
            CheckRegS2(R, S)
            lblS2.Text = Jotai(R, S)
        Catch ex As Exception
            lblS2.Text = ex.Message
        End Try

    End Sub

    ' R: 記録あり, S: 正しく復号できた
    Private Function Jotai(ByVal R As Boolean, ByVal S As Boolean) As String
        ' R is tested first: with no record the result is missing whatever S holds, and R True
        ' with S False gives not valid.
        If Not R Then
            Return If(English, "missing", "なし")
        ElseIf S Then
            Return If(English, "valid", "有効")
        Else
            Return If(English, "not valid", "無効")
        End If
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
