Imports System.Security.Cryptography

Namespace S3DSEncDec

    ''' <summary>
    ''' Triple DES encryption of short texts (the remembered passwords in the settings file). The
    ''' key and IV are hashed from a fixed pass phrase; EncryptData gives Base64 text that
    ''' DecryptData turns back into the original.
    ''' </summary>
    Public Class S3DS
        Private TripleDes As New TripleDESCryptoServiceProvider

        Public Sub New()
            TripleDes.Key = TruncateHash("QuaviRio.S3DS", TripleDes.KeySize \ 8)
            TripleDes.IV = TruncateHash(String.Empty, TripleDes.BlockSize \ 8)
        End Sub

        Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
            Dim sha As New SHA256Managed
            Dim hash() As Byte = sha.ComputeHash(System.Text.Encoding.Unicode.GetBytes(key))
            ReDim Preserve hash(length - 1)
            Return hash
        End Function

        Public Function EncryptData(ByVal plaintext As String) As String
            Dim plaintextBytes() As Byte = System.Text.Encoding.Unicode.GetBytes(plaintext)
            Dim ms As New IO.MemoryStream
            Dim encStream As New CryptoStream(ms, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)
            encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
            encStream.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray)
        End Function

        Public Function DecryptData(ByVal encryptedtext As String) As String
            Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)
            Dim ms As New IO.MemoryStream
            Dim decStream As New CryptoStream(ms, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)
            decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
            decStream.FlushFinalBlock()
            Return System.Text.Encoding.Unicode.GetString(ms.ToArray)
        End Function
    End Class

End Namespace
