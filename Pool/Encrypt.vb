Imports System.Security.Cryptography
Imports System.Text

Namespace Pool
    ''' <summary>
    ''' Reversible encryption of short texts (passwords) for storage in the config file or the
    ''' database: AES with the library's own key, output in Base64. The same text always gives the
    ''' same result, because stored user passwords are compared in SQL.
    ''' </summary>
    Public Class Encrypt
        Private Shared ReadOnly Key As Byte() = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes("Pool.Encrypt/物业/2008"))
        Private Shared ReadOnly IV As Byte() = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes("Pool.Encrypt/IV"))

        Private Shared Function Transform(ByVal Data As Byte(), ByVal Forward As Boolean) As Byte()
            Using Cipher As Aes = Aes.Create()
                Cipher.Key = Key
                Cipher.IV = IV
                Using T As ICryptoTransform = If(Forward, Cipher.CreateEncryptor(), Cipher.CreateDecryptor())
                    Return T.TransformFinalBlock(Data, 0, Data.Length)
                End Using
            End Using
        End Function

        ''' <summary>"" gives "".</summary>
        Public Shared Function EncryptString(ByVal S As String) As String
            If String.IsNullOrEmpty(S) Then Return String.Empty
            Return Convert.ToBase64String(Transform(Encoding.UTF8.GetBytes(S), True))
        End Function

        ''' <summary>"" (a missing setting) gives "".</summary>
        Public Shared Function DeEncryptString(ByVal S As String) As String
            If String.IsNullOrEmpty(S) Then Return String.Empty
            Return Encoding.UTF8.GetString(Transform(Convert.FromBase64String(S), False))
        End Function
    End Class
End Namespace
