Imports System.Security.Cryptography
Imports System.Text
''' <summary>
''' 授权数据的加密解密（AES-256，密钥由本类常量导出，每次加密随机IV，结果为Base64：IV+密文）
''' </summary>
Public Class Crypto
    Private Const KeyText As String = "Solledex.Crypto.2026.授权数据"

    ''' <summary>
    ''' The key is the 32-byte SHA-256 of the constant, giving AES-256; the IV is set separately by
    ''' each caller.
    ''' </summary>
    Private Shared Function CreateAes() As Aes
        Dim A As Aes = Aes.Create()
        Using Sha As SHA256 = SHA256.Create()
            A.Key = Sha.ComputeHash(Encoding.UTF8.GetBytes(KeyText))
        End Using
        Return A
    End Function

    Public Shared Function Encrypt(ByVal PlainText As String) As String
        Using A As Aes = CreateAes()
            ' A fresh IV per call makes the same text encrypt differently each time, so outputs
            ' cannot be compared to find equal texts.
            A.GenerateIV()
            Dim Data As Byte() = Encoding.UTF8.GetBytes(PlainText)
            Using Enc As ICryptoTransform = A.CreateEncryptor()
                Dim Body As Byte() = Enc.TransformFinalBlock(Data, 0, Data.Length)
                ' The layout is a 16-byte IV, then the ciphertext; with the default PKCS7 padding,
                ' "abc" pads to 16 bytes, giving 32 bytes and 44 Base64 characters.
                Return Convert.ToBase64String(A.IV.Concat(Body).ToArray())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' 非本类加密的文本会抛出异常
    ''' </summary>
    Public Shared Function Decrypt(ByVal CipherText As String) As String
        Dim All As Byte() = Convert.FromBase64String(CipherText.Trim)
        ' 32 bytes is the shortest valid output: the IV plus one padded block, as even empty text
        ' pads to 16 bytes.
        If All.Length < 32 Then Throw New CryptographicException("数据不完整")
        Using A As Aes = CreateAes()
            ' The first 16 bytes are the IV written by Encrypt; decryption starts at offset 16.
            A.IV = All.Take(16).ToArray()
            Using Dec As ICryptoTransform = A.CreateDecryptor()
                ' A wrong key or damaged data usually fails the padding check here and throws.
                Return Encoding.UTF8.GetString(Dec.TransformFinalBlock(All, 16, All.Length - 16))
            End Using
        End Using
    End Function
End Class
