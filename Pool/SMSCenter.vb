Namespace Pool
    ''' <summary>
    ''' SMS notices. Its settings are the XML document kept in the sysPara row with Flag 6; the SMS
    ''' gateway is SMS/Server and SMS/Port.
    ''' </summary>
    Public Class SMSCenter
        ''' <summary>The settings document as last read; "" when there is no row.</summary>
        Public Shared Property Setting As String = String.Empty

        ''' <summary>Re-reads the settings, called after the row was written.</summary>
        Public Shared Sub UpdateSetting()
            Setting = MailCenter.ReadSysPara(6)
        End Sub

        Public Shared Function Send(ByVal Number As String, ByVal Message As String, ByRef Result As String) As Boolean
            Return Send(New List(Of String) From {Number}, Message, Result)
        End Function

        ''' <summary>
        ''' One request to the gateway for all numbers: the line "SEND number,number,... length", then
        ''' the text (UTF-8, length bytes). The gateway answers one line, "OK ..." or "ERR reason";
        ''' on False, Result holds the reason.
        ''' </summary>
        Public Shared Function Send(ByVal Numbers As List(Of String), ByVal Message As String, ByRef Result As String) As Boolean
            Try
                If String.IsNullOrEmpty(Setting) Then UpdateSetting()
                Dim X As New XMLFunc(Setting)
                Dim Text As Byte() = System.Text.Encoding.UTF8.GetBytes(Message)
                Using Client As New Net.Sockets.TcpClient(X.GetNodeValue("SMS/Server"), CInt(X.GetNodeValue("SMS/Port")))
                    Client.ReceiveTimeout = 30000
                    Dim Stream As IO.Stream = Client.GetStream
                    Dim Head As Byte() = System.Text.Encoding.UTF8.GetBytes("SEND " & String.Join(",", Numbers.Select(Function(N) N.Trim)) & " " & Text.Length & vbLf)
                    Stream.Write(Head, 0, Head.Length)
                    Stream.Write(Text, 0, Text.Length)
                    Result = New IO.StreamReader(Stream, System.Text.Encoding.UTF8).ReadLine()
                End Using
                If Result IsNot Nothing AndAlso Result.StartsWith("OK") Then
                    Result = String.Empty
                    Return True
                End If
                If Result Is Nothing Then Result = "短信网关无应答"
                Return False
            Catch ex As Exception
                Result = ex.Message
                Return False
            End Try
        End Function
    End Class
End Namespace
