Imports System.Security.Cryptography

''' <summary>
''' TripleDES over a key made from a password: EncryptData gives Base64 text, DecryptData takes
''' it back. The key and IV are the SHA1 hash of the password, cut to their lengths.
''' </summary>
Public NotInheritable Class Simple3Des

    Private TripleDes As New TripleDESCryptoServiceProvider

    Public Sub New(ByVal key As String)
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim hash() As Byte = New SHA1CryptoServiceProvider().ComputeHash(System.Text.Encoding.Unicode.GetBytes(key))
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    Public Function EncryptData(ByVal plaintext As String) As String
        Dim plain() As Byte = System.Text.Encoding.Unicode.GetBytes(plaintext)
        Dim enc() As Byte = TripleDes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length)
        Return Convert.ToBase64String(enc)
    End Function

    Public Function DecryptData(ByVal encryptedtext As String) As String
        Dim enc() As Byte = Convert.FromBase64String(encryptedtext)
        Dim plain() As Byte = TripleDes.CreateDecryptor().TransformFinalBlock(enc, 0, enc.Length)
        Return System.Text.Encoding.Unicode.GetString(plain)
    End Function

End Class
