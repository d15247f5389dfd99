Namespace Custom
    ''' <summary>The program's mail switch: while SendEmailMessageIsForbidden is True, MailCenter sends nothing.</summary>
    Public Class Email
        Public Shared Property SendEmailMessageIsForbidden As Boolean = False
    End Class
End Namespace
