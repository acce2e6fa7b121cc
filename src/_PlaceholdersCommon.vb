' TEMPORARY compile placeholders: each piece is replaced by its real file, then this file is deleted.
Public Module PlaceholderCommon
    Public Pmd(10) As Double
    Public NcRapidLen, NcCutLen, NcRapidTime, NcCutTime, NcTotalTime As Double
    Public NcErrLine As Integer
    Public Function GetNcTime(ByVal FileName As String) As Integer
    End Function
    Public Function GetNumeric(ByVal StrLine As String, ByVal Length As Integer, ByRef Pos As Integer, ByRef Value As Double, ByVal tani As Double) As Boolean
    End Function
    Public Function GetData(ByVal tani As Double, ByVal NCflag As Integer, ByVal StrLine As String, ByVal Nb As Integer, ByRef Out() As Double) As Boolean
    End Function
    Public Function GetData2(ByVal tani As Double, ByVal NCflag As Integer, ByVal StrLine As String, ByVal Nb As Integer, ByRef Out() As Double, ByRef istat As Integer) As Boolean
    End Function
    Public Function GetKey(ByVal Hive As Integer) As Microsoft.Win32.RegistryKey
        Return Nothing
    End Function
    Public Function OpenSKey(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String) As Microsoft.Win32.RegistryKey
        Return Nothing
    End Function
    Public Function GetRegistry(ByVal Key As Microsoft.Win32.RegistryKey, ByVal ValueName As String) As Object
        Return Nothing
    End Function
    Public Function CreateSKey(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String) As Microsoft.Win32.RegistryKey
        Return Nothing
    End Function
    Public Function SetRegistry(ByVal Key As Microsoft.Win32.RegistryKey, ByVal ValueName As String, ByVal Value As Object) As Boolean
    End Function
End Module
Public NotInheritable Class Simple3Des
    Public Sub New(ByVal key As String)
    End Sub
    Public Function EncryptData(ByVal plaintext As String) As String
        Return ""
    End Function
    Public Function DecryptData(ByVal encryptedtext As String) As String
        Return ""
    End Function
End Class
