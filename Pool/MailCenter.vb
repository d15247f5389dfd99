Imports System.Data.Common
Imports System.Net.Mail

Namespace Pool
    ''' <summary>
    ''' E-mail notices. Its settings are the XML document (nodes under Email/) kept in the sysPara row
    ''' with Flag 5.
    ''' </summary>
    Public Class MailCenter
        ''' <summary>The vendor's mailbox for registration requests (the vendor site is www.vendor.example).</summary>
        Private Const RegisterAddress As String = "register@vendor.example"

        ''' <summary>The settings document as last read; "" when there is no row.</summary>
        Public Shared Property Setting As String = String.Empty

        ''' <summary>Re-reads the settings, called after the row was written.</summary>
        Public Shared Sub UpdateSetting()
            Setting = ReadSysPara(5)
        End Sub

        ''' <summary>Sends Message as a plain-text mail to Address; on False, Result holds the reason.</summary>
        Public Shared Function Send(ByVal Address As String, ByVal Message As String, ByRef Result As String) As Boolean
            Return SendMail(Address, PubDefine.ApplicationTitle, Message, False, Result)
        End Function

        ''' <summary>Mails a registration request (an HTML body) to the vendor.</summary>
        Public Shared Function ApplyForSerialNo(ByVal Body As String, ByRef ErrorMessage As String) As Boolean
            Return SendMail(RegisterAddress, PubDefine.ApplicationTitle & " 注册申请", Body, True, ErrorMessage)
        End Function

        ''' <summary>
        ''' Sends through the SMTP server of the settings (server, port, SSL, and the account when the
        ''' server needs one; the password is stored with Encrypt).
        ''' </summary>
        Private Shared Function SendMail(ByVal Address As String, ByVal Subject As String, ByVal Body As String, ByVal IsHtml As Boolean, ByRef Result As String) As Boolean
            Try
                If [Custom].Email.SendEmailMessageIsForbidden Then Throw New InvalidOperationException("邮件发送已被禁止")
                If String.IsNullOrEmpty(Setting) Then UpdateSetting()
                Dim X As New XMLFunc(Setting)
                Dim Port As String = X.GetNodeValue("Email/SMTPPort")
                Using Mail As New MailMessage(X.GetNodeValue("Email/MailFrom"), Address, Subject, Body),
                      Client As New SmtpClient(X.GetNodeValue("Email/SMTPServer"), If(IsNumeric(Port), CInt(Port), 25))
                    Mail.IsBodyHtml = IsHtml
                    Mail.SubjectEncoding = Text.Encoding.UTF8
                    Mail.BodyEncoding = Text.Encoding.UTF8
                    Client.EnableSsl = X.GetNodeValue("Email/EnableSsl") = "1"
                    If X.GetNodeValue("Email/IsSMTPNeedAuthorized") = "1" Then
                        Client.Credentials = New Net.NetworkCredential(X.GetNodeValue("Email/SMTPAccount"), Encrypt.DeEncryptString(X.GetNodeValue("Email/SMTPPassword")))
                    End If
                    Client.Send(Mail)
                End Using
                Result = String.Empty
                Return True
            Catch ex As Exception
                Result = ex.Message
                If ex.InnerException IsNot Nothing Then Result &= " " & ex.InnerException.Message
                Return False
            End Try
        End Function

        ''' <summary>The text of a sysPara row's Data by its Flag; "" when there is none.</summary>
        Friend Shared Function ReadSysPara(ByVal Flag As Integer) As String
            Using Conn As DbConnection = DBFactory.CreateConnection()
                Dim Cmd As DbCommand = Conn.CreateCommand
                Cmd.CommandText = "select top 1 Data from sysPara where Flag=@Flag"
                Dim P As DbParameter = Cmd.CreateParameter
                P.ParameterName = "@Flag"
                P.Value = Flag
                Cmd.Parameters.Add(P)
                Conn.Open()
                Dim Data As Object = Cmd.ExecuteScalar()
                If TypeOf Data Is Byte() Then Return Tools.GetStringFromBytes(CType(Data, Byte()))
                Return String.Empty
            End Using
        End Function
    End Class
End Namespace
