Option Explicit On

Imports System
Imports Microsoft.VisualBasic
Imports System.IO.File
Imports Microsoft.Win32
Imports Slide_UserMath

Partial Public Class FormSlide

    Inherits System.Windows.Forms.Form

End Class
