Namespace Pool
    ''' <summary>
    ''' SMS notices. Its settings are the XML document kept in the sysPara row with Flag 6.
    ''' </summary>
    Public Class SMSCenter
        ''' <summary>The settings document as last read; "" when there is no row.</summary>
        Public Shared Property Setting As String = String.Empty

        ''' <summary>Re-reads the settings, called after the row was written.</summary>
        Public Shared Sub UpdateSetting()
            Setting = MailCenter.ReadSysPara(6)
        End Sub
    End Class
End Namespace
