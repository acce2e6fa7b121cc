''' <summary>Hint of the L guide forms: DialogHint with their pictures.</summary>
Public Class DialogHintL
    Inherits DialogHint

    Public Sub New()
        PictureBox1.Image = My.Resources.Resources.HintL
        PictureBox2.Image = Nothing
    End Sub
End Class
