Partial Public Class FormHeel
    Inherits System.Windows.Forms.Form

End Class
