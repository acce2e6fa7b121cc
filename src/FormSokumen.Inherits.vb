Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Slide_UserMath

Partial Public Class FormSokumen
    Inherits System.Windows.Forms.Form

End Class
