Namespace DBData
    ''' <summary>
    ''' 短信/邮件发送日志（SMSLog 表）
    ''' </summary>
    Public Class SMSLog
        ''' <summary>
        ''' The values are fixed: SMS is 0 and Email is 1.
        ''' </summary>
        Public Enum TypeOfLog
            SMS = 0
            Email = 1
        End Enum
        Public Phone As String = String.Empty
        Public Memo As String = String.Empty
        Public SendReason As String = String.Empty
        Public Message As String = String.Empty
        Public Note As String = String.Empty
        Public IsSuccess As Boolean = False
        Public PersonID As ULong = 0
        Public DepType As Integer = 0
        ''' <summary>
        ''' Defaults to SMS, so an email entry has to set this explicitly.
        ''' </summary>
        Public LogType As TypeOfLog = TypeOfLog.SMS
    End Class
End Namespace
