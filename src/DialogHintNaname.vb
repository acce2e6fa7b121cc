''' <summary>Hint of the diagonal cut forms: DialogHint with their pictures.</summary>
Public Class DialogHintNaname
    Inherits DialogHint

    Public Sub New()
        PictureBox1.Image = My.Resources.Resources.HintNaname
        PictureBox2.Image = My.Resources.Resources.HintNaname2
    End Sub
End Class
