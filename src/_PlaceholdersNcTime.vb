' TEMPORARY compile placeholders: each piece is replaced by its real file, then this file is deleted.
Public Class FormNcTime
    Inherits Form
    Friend WithEvents LblFile As New Label
End Class
Public Class FormSet
    Inherits Form
End Class
Public Module PlaceholderNcTime
    Public Pmd(10) As Double
    Public NcRapidLen, NcCutLen, NcRapidTime, NcCutTime, NcTotalTime As Double
    Public NcErrLine As Integer
    Public Function GetNcTime(ByVal FileName As String) As Integer
    End Function
End Module
