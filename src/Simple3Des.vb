Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts and decrypts a string with Triple DES. The key and IV come from the SHA1 hash of the
''' key text (and of an empty text), the cipher text is Base64.
''' </summary>
Public NotInheritable Class Simple3Des
    Private TripleDes As New TripleDESCryptoServiceProvider

    ' 鍵テキストの SHA1 ハッシュを指定の長さに切り詰める
    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim sha1 As New SHA1CryptoServiceProvider
        Dim hash() As Byte = sha1.ComputeHash(Encoding.Unicode.GetBytes(key))
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    Public Sub New(ByVal key As String)
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    Public Function EncryptData(ByVal plaintext As String) As String
        Dim bytes() As Byte = Encoding.Unicode.GetBytes(plaintext)
        Dim ms As New MemoryStream
        Dim cs As New CryptoStream(ms, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)
        cs.Write(bytes, 0, bytes.Length)
        cs.FlushFinalBlock()
        Return Convert.ToBase64String(ms.ToArray)
    End Function

    ''' <summary>Returns "" for text that is not Base64 or does not decrypt.</summary>
    Public Function DecryptData(ByVal encryptedtext As String) As String
        Try
            Dim bytes() As Byte = Convert.FromBase64String(encryptedtext)
            Dim ms As New MemoryStream
            Dim cs As New CryptoStream(ms, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)
            cs.Write(bytes, 0, bytes.Length)
            cs.FlushFinalBlock()
            Return Encoding.Unicode.GetString(ms.ToArray)
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
