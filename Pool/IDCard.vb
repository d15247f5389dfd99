Imports IDCardReader

Namespace Pool
    ''' <summary>The ID-card reader.</summary>
    Public Class IDCard
        Public Class IDEntity
            Public UserName As String
            Public Sex As String
            Public Nation As String
            Public IDNo As String
            Public Address As String
            ''' <summary>Nothing when the card holds no photo.</summary>
            Public Photo As Image
        End Class

        ''' <summary>The card on the reader; Nothing with the reason in ErrMsg when there is none.</summary>
        Public Shared Function Read(ByRef ErrMsg As String) As IDEntity
            Dim C As CardContent = Nothing
            Select Case Reader.ReadCard(C)
                Case Status.NoReader
                    ErrMsg = "未连接身份证阅读器"
                    Return Nothing
                Case Status.NoCard
                    ErrMsg = "请将身份证放在阅读器上"
                    Return Nothing
            End Select
            Dim En As New IDEntity With {.UserName = C.Name, .Sex = C.Sex, .Nation = C.Nation, .IDNo = C.IDNo, .Address = C.Address}
            If C.Photo IsNot Nothing Then
                ' A copy, so the image does not depend on the stream staying open.
                Using Stream As New IO.MemoryStream(C.Photo), Img As Image = Image.FromStream(Stream)
                    En.Photo = New Bitmap(Img)
                End Using
            End If
            Return En
        End Function
    End Class
End Namespace
