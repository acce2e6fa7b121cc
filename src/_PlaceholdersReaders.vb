' TEMPORARY compile placeholders: each piece is replaced by its real file, then this file is deleted.
Public Module PlaceholderReaders
    Public Function GetNumeric(ByVal StrLine As String, ByVal Length As Integer, ByRef Pos As Integer, ByRef Value As Double, ByVal tani As Double) As Boolean
    End Function
    Public Function GetData(ByVal tani As Double, ByVal NCflag As Integer, ByVal StrLine As String, ByVal Nb As Integer, ByRef Out() As Double) As Boolean
    End Function
    Public Function GetData2(ByVal tani As Double, ByVal NCflag As Integer, ByVal StrLine As String, ByVal Nb As Integer, ByRef Out() As Double, ByRef istat As Integer) As Boolean
    End Function
End Module
