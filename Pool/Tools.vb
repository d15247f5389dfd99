Namespace Pool
    ''' <summary>
    ''' Date strings for SQL text, and picture helpers.
    ''' </summary>
    Public Module Tools
        Public Enum DateType
            ''' <summary>yyyyMMdd, comparable with convert(varchar(10),x,112)</summary>
            Normal = 0
            ''' <summary>yyyy-MM-dd HH:mm:ss</summary>
            DateTime = 1
            ''' <summary>yyyy-MM-dd HH:mm:ss.fff</summary>
            Mill = 2
        End Enum

        ''' <summary>The date as text to put inside '…' in SQL.</summary>
        Public Function DateTimeToSQLString(ByVal Dt As Date, Optional ByVal T As DateType = DateType.Normal) As String
            Select Case T
                Case DateType.DateTime
                    Return Dt.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                Case DateType.Mill
                    Return Dt.ToString("yyyy-MM-dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture)
                Case Else
                    Return Dt.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
            End Select
        End Function

        Public Function ByteArrayToImage(ByVal Bytes As Byte()) As Image
            Using Stream As New IO.MemoryStream(Bytes)
                ' A copy, so the picture does not depend on the closed stream.
                Return New Bitmap(Image.FromStream(Stream))
            End Using
        End Function

        Public Function ImageToBytesArray(ByVal Img As Image) As Byte()
            Using Stream As New IO.MemoryStream
                Using Copy As New Bitmap(Img)
                    Copy.Save(Stream, Imaging.ImageFormat.Jpeg)
                End Using
                Return Stream.ToArray()
            End Using
        End Function

        ''' <summary>Text stored as UTF-8 bytes (e.g. XMLFunc.ToByteArray, which starts with a BOM), without the BOM and trailing Chr(0).</summary>
        Public Function GetStringFromBytes(ByVal Bytes As Byte()) As String
            Return Text.Encoding.UTF8.GetString(Bytes).TrimStart(ChrW(&HFEFF)).TrimEnd(Chr(0))
        End Function

        Private MaxImageKB As Integer = -1

        ''' <summary>Re-reads CapturedImage/MaxSize (KB, 20 to 10000, default 100) after it changes.</summary>
        Public Sub UpdateImageSize()
            Dim Size As Integer
            If Not Integer.TryParse(Func.GetNodeValue("CapturedImage/MaxSize"), Size) OrElse Size <= 0 Then Size = 100
            MaxImageKB = Size
        End Sub

        Public Function IsImageTooLarge(ByVal Bytes As Byte(), ByVal ShowMessage As Boolean) As Boolean
            Return IsTooLarge(Bytes.LongLength, ShowMessage)
        End Function

        Public Function IsImageTooLarge(ByVal FileName As String, ByVal ShowMessage As Boolean) As Boolean
            Return IsTooLarge(New IO.FileInfo(FileName).Length, ShowMessage)
        End Function

        Private Function IsTooLarge(ByVal Length As Long, ByVal ShowMessage As Boolean) As Boolean
            If MaxImageKB < 0 Then UpdateImageSize()
            If Length <= MaxImageKB * 1024L Then Return False
            If ShowMessage Then
                MessageBox.Show("图片超过限制大小(" & MaxImageKB & "KB)!", PubDefine.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            Return True
        End Function
    End Module
End Namespace
