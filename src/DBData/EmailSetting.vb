Namespace DBData
    ''' <summary>
    ''' 邮件/短信通知设置（sysPara EmailNotify / SMSNotify 中的XML）
    ''' </summary>
    Public Class EmailSetting
        Public IsEnabled As Boolean = False
        Public MailFrom As String = String.Empty
        Public MailTo As String = String.Empty
        Public MailCC As String = String.Empty
        Public SMTPServer As String = String.Empty
        Public SMTPAccount As String = String.Empty
        Public SMTPPassword As String = String.Empty
        ''' <summary>
        ''' Port 25 is the standard SMTP port, used until a setting overrides it.
        ''' </summary>
        Public SMTPPort As Integer = 25
        Public IsSMTPNeedAuthorized As Boolean = False
        Public EnableSsl As Boolean = False
        ''' <summary>
        ''' Both lists are created empty, so code can add to them or loop over them without a null
        ''' check.
        ''' </summary>
        Public EventIDList As New List(Of String)           '触发事件代码
        Public NumberList As New List(Of String)            '手机号/邮箱
        Public IsEnableOweFeeNotify As Boolean = False      '欠费提醒
        Public OweFeeMessage As String = String.Empty
        ''' <summary>
        ''' Send hour and minute are separate integers, both 0 by default.
        ''' </summary>
        Public OweFeeSendHour As Integer = 0
        Public OweFeeSendMinute As Integer = 0
        ''' <summary>
        ''' EveryCount and EveryUnit are plain integers here; their meaning is not fixed in this
        ''' class.
        ''' </summary>
        Public OweFeeEveryCount As Integer = 0
        Public OweFeeEveryUnit As Integer = 0
        Public IsEnablePreOweFeeNotify As Boolean = False   '到期提醒
        Public PreOweFeeMessage As String = String.Empty
        Public PreOweFeeSendHour As Integer = 0
        Public PreOweFeeSendMinute As Integer = 0
        Public PreOweFeeEveryCount As Integer = 0
        Public PreOweFeeEveryUnit As Integer = 0
        ''' <summary>
        ''' PreOweFeeDays starts at 1, the low end of its range, so a new setting is already in
        ''' range.
        ''' </summary>
        Public PreOweFeeDays As Integer = 1                 '提前天数(1-30)
        ''' <summary>
        ''' BatchMessage is not tied to either reminder's enable flag.
        ''' </summary>
        Public BatchMessage As String = String.Empty        '群发内容
    End Class
End Namespace
