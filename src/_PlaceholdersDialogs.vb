' TEMPORARY compile placeholders: each piece is replaced by its real file, then this file is deleted.
Public Class UserFormMente
    Inherits Form
End Class
Public Class FormWeb
    Inherits Form
End Class
Public Class DialogHint
    Inherits Form
End Class
Public Class DialogHintHeel
    Inherits Form
End Class
Public Class DialogHintL
    Inherits Form
End Class
Public Class DialogHintNaname
    Inherits Form
End Class
Public Class DialogHintPlunge
    Inherits Form
End Class
Public Module PlaceholderRegistry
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
