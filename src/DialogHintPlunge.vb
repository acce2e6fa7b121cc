''' <summary>Hint of the plunging form: DialogHint with their pictures.</summary>
Public Class DialogHintPlunge
    Inherits DialogHint

    Public Sub New()
        PictureBox1.Image = My.Resources.Resources.Plunge1
        PictureBox2.Image = My.Resources.Resources.Plunge2
    End Sub
End Class
