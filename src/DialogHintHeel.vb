''' <summary>Hint of the heel guide forms: DialogHint with their pictures.</summary>
Public Class DialogHintHeel
    Inherits DialogHint

    Public Sub New()
        PictureBox1.Image = My.Resources.Resources.HintHeel
        PictureBox2.Image = My.Resources.Resources.HintHeel2
    End Sub
End Class
