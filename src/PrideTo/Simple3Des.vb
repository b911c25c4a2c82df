Namespace PrideTo
' Triple DES under a key and IV derived from the key string: Unicode text in, Base64 text out.
Class Simple3Des
    ''' <summary>
    ''' The provider is built once per instance, and each call makes a fresh encryptor or decryptor
    ''' from its key and IV, so one instance can do both directions.
    ''' </summary>
    Private ReadOnly TripleDes As New System.Security.Cryptography.TripleDESCryptoServiceProvider

    Public Sub New(ByVal key As String)
        ' SHA-256 of the key's UTF-16 bytes gives 32 bytes: the first 24 are the Triple DES key
        ' and the last 8 the IV, so equal key strings always give equal ciphertext for equal text.
        Dim hash As Byte() = New System.Security.Cryptography.SHA256Managed().ComputeHash(System.Text.Encoding.Unicode.GetBytes(key))
        TripleDes.Key = hash.Take(24).ToArray()
        TripleDes.IV = hash.Skip(24).Take(8).ToArray()
    End Sub

    Public Function EncryptData(ByVal plaintext As String) As String
        Dim bytes As Byte() = System.Text.Encoding.Unicode.GetBytes(plaintext)
        Return Convert.ToBase64String(TripleDes.CreateEncryptor().TransformFinalBlock(bytes, 0, bytes.Length))
    End Function

    Public Function DecryptData(ByVal encryptedtext As String) As String
        Dim bytes As Byte() = Convert.FromBase64String(encryptedtext)
        ' Only text encrypted under the same key string decodes back; another key gives other text
        ' or a CryptographicException.
        Return System.Text.Encoding.Unicode.GetString(TripleDes.CreateDecryptor().TransformFinalBlock(bytes, 0, bytes.Length))
    End Function
End Class
End Namespace
