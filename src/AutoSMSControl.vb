' Runs automatic SMS or email notifications as a hidden control, with the channel fixed when it is
' constructed. It takes settings from the matching settings form on construction and again on
' every SettingChanged event. Matching realtime door-log transactions are forwarded at once. Two
' thread-pool timers tick every minute, but they only act at the configured hour and minute: they
' rebuild snapshot tables, query houses and parking spaces whose fees have lapsed or will soon
' lapse, and show a send dialog on the UI thread. The settings in myEn and the flags IsEnabled and
' IsRunning are shared by the timer threads and the event handler, and RunLock stops the two fee
' checks from running at once.
Imports Pool

Public Class AutoSMSControl

    ''' <summary>
    ''' Holds the IsEnabled value of the last applied settings. Every handler tests it first, so
    ''' turning notifications off stops work even if a timer callback is already queued.
    ''' </summary>
    Public IsEnabled As Boolean = False
    ''' <summary>
    ''' Holds the latest settings object, which each refresh replaces whole. The timer threads and
    ''' the transaction handler read it without locking.
    ''' </summary>
    Dim myEn As DBData.EmailSetting = Nothing

    ''' <summary>
    ''' Calls OweCheck on a thread-pool thread. It exists only while overdue notification is enabled
    ''' and is Nothing otherwise; PreOweTimer follows the same rule for PreOweCheck.
    ''' </summary>
    Dim OweTimer As System.Threading.Timer = Nothing
    Dim PreOweTimer As System.Threading.Timer = Nothing

    ''' <summary>
    ''' Timer due time and period in milliseconds. The checks compare only the hour and minute, so a
    ''' tick once a minute is what lets the configured minute be hit. Both checks also use this
    ''' value to re-arm their timer.
    ''' </summary>
    ReadOnly CheckInterval As Integer = 60000
    ''' <summary>
    ''' True while a fee check is running. It is tested and set only under RunLock, and both timers
    ''' share it, so an overdue check and a pre-expiry check never overlap.
    ''' </summary>
    Dim IsRunning As Boolean = False
    ReadOnly RunLock As New Object

    ''' <summary>
    ''' Channel served by this instance. It is also written into the check queries as the LogType
    ''' value.
    ''' </summary>
    Dim myT As DBData.SMSLog.TypeOfLog = DBData.SMSLog.TypeOfLog.SMS

    Dim sTitle As String = String.Empty

    ''' <summary>
    ''' Subscribes to the SettingChanged event of the settings form for this channel and applies
    ''' that form's current data at once, so the timers can start before the control is ever shown.
    ''' Any other channel value leaves the control unsubscribed with no settings.
    ''' </summary>
    Public Sub New(ByVal T As DBData.SMSLog.TypeOfLog)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        myT = T

        Select Case T
            Case DBData.SMSLog.TypeOfLog.SMS
                AddHandler frm_SMS.SettingChanged, AddressOf OnRefresh
                sTitle = "自动短信通知"
                Dim En As DBData.EmailSetting = frm_SMS.GetData()
                OnRefresh(En)
            Case DBData.SMSLog.TypeOfLog.Email
                AddHandler frm_Email.SettingChanged, AddressOf OnRefresh
                sTitle = "自动邮件通知"
                Dim En As DBData.EmailSetting = frm_Email.GetData()
                OnRefresh(En)
        End Select
        Visible = False
        ' A hidden control gets no handle from its parent, and under Mono InvokeRequired is then False
        ' on the timer threads; this handle keeps SendInvoke's BeginInvoke on the UI thread.
        CreateHandle()
    End Sub

    ''' <summary>
    ''' Applies a new settings object, from the constructor or from SettingChanged. It stores the
    ''' object, then either tears everything down or starts and adjusts the listeners. En must not
    ''' be Nothing, because its IsEnabled is read before anything else.
    ''' </summary>
    Private Sub OnRefresh(ByVal En As DBData.EmailSetting)
        IsEnabled = En.IsEnabled
        myEn = En

        If Not IsEnabled Then
            DoDispose()
            Return
        End If

        DoStart()
    End Sub

    ''' <summary>
    ''' Can be called repeatedly. The handler is removed before it may be added back, so repeated
    ''' refreshes never attach it twice. A timer that already exists is kept, so its schedule is not
    ''' reset, and the timer for a disabled option is disposed. Exceptions here are dropped without
    ''' logging, unlike in DoDispose.
    ''' </summary>
    Private Sub DoStart()
        Try
            RemoveHandler WelsarexEventCenter.OnRealtimeTransaction, AddressOf OnRealtimeDoorLog
            ' Subscribes only when there are event codes to match, so an empty list turns realtime
            ' forwarding off.
            If myEn.EventIDList.Count > 0 Then
                AddHandler WelsarexEventCenter.OnRealtimeTransaction, AddressOf OnRealtimeDoorLog
            End If

            If myEn.IsEnableOweFeeNotify Then
                If IsNothing(OweTimer) Then
                    OweTimer = New System.Threading.Timer(AddressOf OweCheck, Nothing, CheckInterval, CheckInterval)
                End If
            Else
                If Not IsNothing(OweTimer) Then
                    OweTimer.Dispose()
                    OweTimer = Nothing
                End If
            End If

            If myEn.IsEnablePreOweFeeNotify Then
                If IsNothing(PreOweTimer) Then
                    PreOweTimer = New System.Threading.Timer(AddressOf PreOweCheck, Nothing, CheckInterval, CheckInterval)
                End If
            Else
                If Not IsNothing(PreOweTimer) Then
                    PreOweTimer.Dispose()
                    PreOweTimer = Nothing
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Detaches the transaction handler and disposes both timers when notifications are turned off.
    ''' Removing a handler that was never added has no effect, so this can run from any state.
    ''' </summary>
    Private Sub DoDispose()
        Try
            RemoveHandler WelsarexEventCenter.OnRealtimeTransaction, AddressOf OnRealtimeDoorLog
            If Not IsNothing(OweTimer) Then
                OweTimer.Dispose()
                OweTimer = Nothing
            End If

            If Not IsNothing(PreOweTimer) Then
                PreOweTimer.Dispose()
                PreOweTimer = Nothing
            End If
        Catch ex As Exception
            Func.WriteLog(sTitle & ".DoDispose", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For each door-log entry whose integer event code is in the configured list, builds one text
    ''' with the event, time, name, property and user ID. For SMS it makes one call to every number;
    ''' for email it makes one call per address. Each failed send is logged with the reason returned
    ''' in Res. An exception abandons the rest of the batch.
    ''' </summary>
    Private Sub OnRealtimeDoorLog(ByVal Ea As SemacV14.Service.ExecuteArgz)
        If Not IsEnabled Then Return


        Try
            ' Batches that carry no entity list are ignored.
            If IsNothing(Ea.EntityList) Then Return

            Dim T As String
            For Each item As SemacV14.Entity.DoorLogEntity In Ea.EntityList
                If myEn.EventIDList.Contains(item.EventAlarmCodeInt32) Then
                    T = "事件:" & item.EventAlarmCode & ",时间:" & item.EntryDate.ToString
                    T &= ",姓名:" & item.UserName & ",物业:" & item.Department & ",用户编号:" & item.UserID.ToString

                    Dim Res As String = String.Empty

                    ' For any other channel the text is built but not sent.
                    Select Case myT
                        Case DBData.SMSLog.TypeOfLog.SMS
                            If Not SMSCenter.Send(myEn.NumberList, T, Res) Then
                                Func.WriteLog(sTitle & ".RealtimeLog", Res)
                            End If
                        Case DBData.SMSLog.TypeOfLog.Email
                            For Each Num As String In myEn.NumberList
                                If Not MailCenter.Send(Num, T, Res) Then
                                    Func.WriteLog(sTitle & ".RealtimeLog", Res)
                                End If
                            Next
                    End Select
                End If
            Next
        Catch ex As Exception
            Func.WriteLog(sTitle & ".RealtimeLog", ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Timer callback for overdue fees. Once the clock matches, it claims IsRunning, pauses its own
    ''' timer while the queries run, refreshes the snapshot tables, selects houses and parking
    ''' spaces that have lapsed and were not yet notified, and hands both lists to Send. The Finally
    ''' block releases the flag and re-arms the timer on every path.
    ''' </summary>
    Private Sub OweCheck(ByVal obj As Object)
        ' Records that this call set IsRunning, so Finally clears the flag only when this call set
        ' it. Early returns and busy skips leave another check's claim alone.
        Dim Owned As Boolean = False
        Try
            If Not IsEnabled Then Return
            If Not myEn.IsEnableOweFeeNotify Then Return

            ' Only a tick inside the configured minute goes on. For example, with hour 8 and
            ' minute 30, a tick at 08:30:40 runs, while ticks at 08:29:40 and 08:31:40 return
            ' here.
            If myEn.OweFeeSendHour <> Now.Hour OrElse myEn.OweFeeSendMinute <> Now.Minute Then Return

            ' The other check shares this flag. If it is busy, this tick is logged and skipped,
            ' and it is not retried unless a later tick still falls inside the configured minute.
            SyncLock RunLock
                If IsRunning Then
                    Func.WriteLog(sTitle & ".OweCheck", "系统忙,跳过本次检查")
                    Return
                End If

                IsRunning = True
                Owned = True
            End SyncLock
            OweTimer.Change(-1, -1)


            ' Both queries read the tmp tables, so RefreshTable must run before them.
            RefreshTable()
            Dim NowDT As Date = Now
            Dim NowT As String = Tools.DateTimeToSQLString(NowDT, Tools.DateType.Mill)
            Dim SQL As String = String.Empty

            Dim PotentialList As DataTable
            ' A count of zero or less means one notice per lapse. The query selects houses with no
            ' fee expiring after now. It excludes houses whose latest successful notice on this
            ' channel is dated after their latest expiry, and houses that have a notice but no fee
            ' record at all.
            If myEn.OweFeeEveryCount <= 0 Then
                SQL = "select *,DepartmentHouse.Department as DepartmentName  from House  left join DepartmentHouse ON DepartmentHouse.Did=House.Department " & _
                      "where House.ID not IN(select distinct HouseID from tmpDetailFeeOwner where ExpireDate>'" & NowT & "') AND " & _
                      "House.ID NOT IN(select distinct PersonID from tmpOwnerSMSLog SMSLog inner join tmpDetailFeeOwner DetailFeeOwner ON SMSLog.PersonID=DetailFeeOwner.HouseID " & _
                      "where SMSLog.AddDate>DetailFeeOwner.ExpireDate AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType IN(0,1) " & _
                      "union " & _
                      "select distinct PersonID from tmpOwnerSMSLog SMSLog where PersonID NOT IN(select distinct HouseID from tmpDetailFeeOwner) AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType IN(0,1))"
            Else
                ' A positive count makes notices repeat. Only notices since LimitDT exclude a
                ' house, so it is notified again once its last notice is older than the period.
                ' For example, unit 1 with count 2 gives now minus 14 days, and a notice from 15
                ' days ago no longer counts.
                Dim LimitDT As Date = Now
                Select Case myEn.OweFeeEveryUnit
                    Case 0
                        LimitDT = NowDT.AddDays(-myEn.OweFeeEveryCount)
                    Case 1
                        LimitDT = NowDT.AddDays(-myEn.OweFeeEveryCount * 7)
                    Case 2
                        LimitDT = NowDT.AddMonths(-myEn.OweFeeEveryCount)
                    ' Unit values are 0 for days, 1 for weeks and 2 for months. Any other value
                    ' abandons the whole check, and Finally still releases the flag and re-arms
                    ' the timer.
                    Case Else
                        Func.WriteLog(sTitle & ".OweCheck", "未正确设置重复检查的时间")
                        Return
                End Select
                Dim LimitT As String = Tools.DateTimeToSQLString(LimitDT, Tools.DateType.Mill)
                SQL = "select *,DepartmentHouse.Department as DepartmentName from House  left join DepartmentHouse ON DepartmentHouse.Did=House.Department " & _
                      " where House.ID not IN(select distinct HouseID from tmpDetailFeeOwner where ExpireDate>'" & NowT & "') AND " & _
                      "House.ID NOT IN(select distinct PersonID from tmpOwnerSMSLog SMSLog inner join tmpDetailFeeOwner DetailFeeOwner ON SMSLog.PersonID=DetailFeeOwner.HouseID " & _
                      "where SMSLog.AddDate>='" & LimitT & "' AND SMSLog.AddDate>DetailFeeOwner.ExpireDate AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType IN(0,1) " & _
                      "union " & _
                      "select distinct PersonID from tmpOwnerSMSLog SMSLog where PersonID NOT IN(select distinct HouseID from tmpDetailFeeOwner) AND SMSLog.AddDate>='" & LimitT & "' AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType IN(0,1))"
            End If


            PotentialList = DBCommon.GetDatatable(SQL)

            ' Makes the same selection for parking spaces, using the car fee snapshot and the car
            ' log snapshot with DepType 2. The period is computed again from the same NowDT, so
            ' both lists share one limit.
            Dim PotentialList2 As DataTable
            If myEn.OweFeeEveryCount <= 0 Then
                SQL = "select *,DepartmentCar.Department as DepartmentName from CarPlace  left join DepartmentCar ON DepartmentCar.Did=CarPlace.Department " & _
                      "where CarPlace.ID not IN(select distinct HouseID from tmpDetailFeeStaticCar where ExpireDate>'" & NowT & "') AND " & _
                      "CarPlace.ID NOT IN(select distinct PersonID from tmpCarSMSLog SMSLog inner join tmpDetailFeeStaticCar DetailFeeStaticCar ON SMSLog.PersonID=DetailFeeStaticCar.HouseID " & _
                      "where SMSLog.AddDate>DetailFeeStaticCar.ExpireDate AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType=2 " & _
                      "union " & _
                      "select distinct PersonID from tmpCarSMSLog SMSLog where PersonID NOT IN(select distinct HouseID from tmpDetailFeeStaticCar) AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType=2)"
            Else
                Dim LimitDT As Date = Now
                Select Case myEn.OweFeeEveryUnit
                    Case 0
                        LimitDT = NowDT.AddDays(-myEn.OweFeeEveryCount)
                    Case 1
                        LimitDT = NowDT.AddDays(-myEn.OweFeeEveryCount * 7)
                    Case 2
                        LimitDT = NowDT.AddMonths(-myEn.OweFeeEveryCount)
                    Case Else
                        Func.WriteLog(sTitle & ".OweCheck", "未正确设置重复检查的时间")
                        Return
                End Select
                Dim LimitT As String = Tools.DateTimeToSQLString(LimitDT, Tools.DateType.Mill)
                SQL = "select *,DepartmentCar.Department as DepartmentName from CarPlace  left join DepartmentCar ON DepartmentCar.Did=CarPlace.Department " & _
                      "where CarPlace.ID not IN(select distinct HouseID from tmpDetailFeeStaticCar where ExpireDate>'" & NowT & "') AND " & _
                      "CarPlace.ID NOT IN(select distinct PersonID from tmpCarSMSLog SMSLog inner join tmpDetailFeeStaticCar DetailFeeStaticCar ON SMSLog.PersonID=DetailFeeStaticCar.HouseID " & _
                      "where SMSLog.AddDate>='" & LimitT & "' AND SMSLog.AddDate>DetailFeeStaticCar.ExpireDate AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType=2 " & _
                      "union " & _
                      "select distinct PersonID from tmpCarSMSLog SMSLog where PersonID NOT IN(select distinct HouseID from tmpDetailFeeStaticCar) AND SMSLog.AddDate>='" & LimitT & "' AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType=2)"
            End If
            PotentialList2 = DBCommon.GetDatatable(SQL)

            ' The house list goes with flag 0 and the parking list with flag 2. The configured
            ' overdue text and the reason label travel with them.
            Send(PotentialList, 0, PotentialList2, 2, myEn.OweFeeMessage, "自动欠费发送")
        Catch ex As Exception
            Func.WriteLog(sTitle & ".OweCheck", ex.Message)
        Finally
            ' Finally also runs after early returns, so the timer is re-armed on every tick. If
            ' DoDispose has already disposed the timer or set it to Nothing, the empty Catch
            ' absorbs the resulting exception.
            If Owned Then IsRunning = False
            Try
                OweTimer.Change(CheckInterval, CheckInterval)
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Timer callback for reminders before expiry. It uses the same time match, locking and pausing
    ''' as OweCheck, but selects houses and spaces whose latest expiry lies 0 to PreOweFeeDays days
    ''' ahead. For example, with 7 days and an expiry 5 days away, datediff gives 5 and the house is
    ''' selected.
    ''' </summary>
    Private Sub PreOweCheck(ByVal obj As Object)
        Dim Owned As Boolean = False
        Try
            If Not IsEnabled Then Return
            If Not myEn.IsEnablePreOweFeeNotify Then Return
            ' A value below 1 turns reminders off entirely.
            If myEn.PreOweFeeDays < 1 Then Return

            If myEn.PreOweFeeSendHour <> Now.Hour OrElse myEn.PreOweFeeSendMinute <> Now.Minute Then Return

            SyncLock RunLock
                If IsRunning Then
                    Func.WriteLog(sTitle & ".PreOweCheck", "系统忙,跳过本次检查")
                    Return
                End If

                IsRunning = True
                Owned = True
            End SyncLock
            PreOweTimer.Change(-1, -1)

            Dim NowDT As Date = Now
            Dim NowT As String = Tools.DateTimeToSQLString(NowDT, Tools.DateType.Mill)
            Dim LimitT As String = String.Empty
            Dim SQL As String = String.Empty


            RefreshTable()
            Dim PotentialList As DataTable

            ' A count of zero or less means one reminder per expiry. A successful notice dated
            ' within PreOweFeeDays before the current expiry excludes the house until a later
            ' expiry is recorded.
            If myEn.PreOweFeeEveryCount <= 0 Then
                SQL = "select *,DepartmentHouse.Department as DepartmentName from House   left join DepartmentHouse ON DepartmentHouse.Did=House.Department " & _
                      " where House.ID IN(select distinct HouseID from tmpDetailFeeOwner where datediff(day,'" & NowT & "',ExpireDate) between 0 and " & myEn.PreOweFeeDays & ") AND " & _
                      "House.ID NOT IN(select distinct PersonID from tmpOwnerSMSLog SMSLog inner join tmpDetailFeeOwner DetailFeeOwner ON SMSLog.PersonID=DetailFeeOwner.HouseID " & _
                      "where datediff(day,SMSLog.AddDate,ExpireDate) between 0 and " & myEn.PreOweFeeDays & " AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType IN(0,1))"
            Else
                ' A positive count makes reminders repeat. That notice must also be on or after
                ' LimitDT to exclude the house. For example, with unit 0 and count 3, a reminder
                ' from four days ago no longer counts, so the house is reminded again while it
                ' stays inside the window.
                Dim LimitDT As Date = NowDT
                Select Case myEn.PreOweFeeEveryUnit
                    Case 0
                        LimitDT = NowDT.AddDays(-myEn.PreOweFeeEveryCount)
                    Case 1
                        LimitDT = NowDT.AddDays(-myEn.PreOweFeeEveryCount * 7)
                    Case 2
                        LimitDT = NowDT.AddMonths(-myEn.PreOweFeeEveryCount)
                    Case Else
                        Func.WriteLog(sTitle & ".PreOweCheck", "未正确设置重复检查的时间")
                        Return
                End Select
                LimitT = Tools.DateTimeToSQLString(LimitDT, Tools.DateType.Mill)
                SQL = "select *,DepartmentHouse.Department as DepartmentName from House   left join DepartmentHouse ON DepartmentHouse.Did=House.Department " & _
                      " where House.ID IN(select distinct HouseID from tmpDetailFeeOwner where datediff(day,'" & NowT & "',ExpireDate) between 0 and " & myEn.PreOweFeeDays & ") AND " & _
                      "House.ID NOT IN(select distinct PersonID from tmpOwnerSMSLog SMSLog inner join tmpDetailFeeOwner DetailFeeOwner ON SMSLog.PersonID=DetailFeeOwner.HouseID " & _
                      "where SMSLog.AddDate>='" & LimitT & "' AND datediff(day,SMSLog.AddDate,ExpireDate) between 0 and " & myEn.PreOweFeeDays & " AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType IN(0,1))"
            End If
            PotentialList = DBCommon.GetDatatable(SQL)


            Dim PotentialList2 As DataTable
            If myEn.PreOweFeeEveryCount <= 0 Then
                SQL = "select *,DepartmentCar.Department as DepartmentName from CarPlace  left join DepartmentCar ON DepartmentCar.Did=CarPlace.Department " & _
                      " where CarPlace.ID IN(select distinct HouseID from tmpDetailFeeStaticCar where datediff(day,'" & NowT & "',ExpireDate) between 0 and " & myEn.PreOweFeeDays & ") AND " & _
                      "CarPlace.ID NOT IN(select distinct PersonID from tmpCarSMSLog SMSLog inner join tmpDetailFeeStaticCar DetailFeeStaticCar ON SMSLog.PersonID=DetailFeeStaticCar.HouseID " & _
                      "where datediff(day,SMSLog.AddDate,ExpireDate) between 0 and " & myEn.PreOweFeeDays & " AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType=2)"
            Else
                Dim LimitDT As Date = NowDT
                Select Case myEn.PreOweFeeEveryUnit
                    Case 0
                        LimitDT = NowDT.AddDays(-myEn.PreOweFeeEveryCount)
                    Case 1
                        LimitDT = NowDT.AddDays(-myEn.PreOweFeeEveryCount * 7)
                    Case 2
                        LimitDT = NowDT.AddMonths(-myEn.PreOweFeeEveryCount)
                    Case Else
                        Func.WriteLog(sTitle & ".PreOweCheck", "未正确设置重复检查的时间")
                        Return
                End Select
                LimitT = Tools.DateTimeToSQLString(LimitDT, Tools.DateType.Mill)
                SQL = "select *,DepartmentCar.Department as DepartmentName from CarPlace  left join DepartmentCar ON DepartmentCar.Did=CarPlace.Department " & _
                      " where CarPlace.ID IN(select distinct HouseID from tmpDetailFeeStaticCar where datediff(day,'" & NowT & "',ExpireDate) between 0 and " & myEn.PreOweFeeDays & ") AND " & _
                      "CarPlace.ID NOT IN(select distinct PersonID from tmpCarSMSLog SMSLog inner join tmpDetailFeeStaticCar DetailFeeStaticCar ON SMSLog.PersonID=DetailFeeStaticCar.HouseID " & _
                      "where SMSLog.AddDate>='" & LimitT & "' AND datediff(day,SMSLog.AddDate,ExpireDate) between 0 and " & myEn.PreOweFeeDays & " AND IsSuccess=1 AND LogType=" & myT & " AND SMSLog.DepType=2)"
            End If
            PotentialList2 = DBCommon.GetDatatable(SQL)
            Send(PotentialList, 0, PotentialList2, 2, myEn.PreOweFeeMessage, "自动将到期提醒")


        Catch ex As Exception
            Func.WriteLog(sTitle & ".PreOweCheck", ex.Message)
        Finally
            If Owned Then IsRunning = False
            Try
                PreOweTimer.Change(CheckInterval, CheckInterval)
            Catch

            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Drops and recreates four ordinary dbo tables in one batch, not session temp tables. They
    ''' hold the latest Flag 0 expiry per HouseID for houses and for parking spaces, and the latest
    ''' successful log row per person on this channel, split into DepType 0/1 and DepType 2. Because
    ''' the tables are shared, whichever instance runs last decides their contents.
    ''' </summary>
    Private Sub RefreshTable()
        ' Maps the channel to the LogType values, 0 for SMS and 1 for email. Because only the
        ' latest successful log row per person is kept, the check queries judge only the most
        ' recent notice.
        Dim ConditionT As Integer = 0
        Select Case myT
            Case DBData.SMSLog.TypeOfLog.SMS
                ConditionT = 0
            Case DBData.SMSLog.TypeOfLog.Email
                ConditionT = 1
        End Select
        Dim SQL As String = String.Empty


        SQL = "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[tmpDetailFeeOwner]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) drop table [dbo].[tmpDetailFeeOwner] " & _
                "select HouseID,MAX(ExpireDate) as ExpireDate  into tmpDetailFeeOwner from DetailFeeOwner where Flag=0 group by HouseID " & _
                "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[tmpOwnerSMSLog]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) drop table [dbo].[tmpOwnerSMSLog] " & _
                "select * into tmpOwnerSMSLog from SMSLog where ID IN(select MAX(ID) from SMSLog where IsSuccess=1  AND LogType=" & ConditionT & " AND SMSLog.DepType IN(0,1) group by PersonID)" & _
                "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[tmpDetailFeeStaticCar]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) drop table [dbo].[tmpDetailFeeStaticCar] " & _
                "select HouseID,MAX(ExpireDate) as ExpireDate  into tmpDetailFeeStaticCar from DetailFeeStaticCar where Flag=0 group by HouseID " & _
                "if exists (select * from dbo.sysobjects where id = object_id(N'[dbo].[tmpCarSMSLog]') and OBJECTPROPERTY(id, N'IsUserTable') = 1) drop table [dbo].[tmpCarSMSLog] " & _
                "select * into tmpCarSMSLog from SMSLog where ID IN(select MAX(ID) from SMSLog where IsSuccess=1  AND LogType=" & ConditionT & " AND SMSLog.DepType=2 group by PersonID)"

        DBCommon.ExecuteNonQuery(SQL)

    End Sub


    Private Sub Send(ByVal Tbl As DataTable, ByVal Flag As Integer, ByVal Tbl2 As DataTable, ByVal Flag2 As Integer, ByVal Msg As String, ByVal SendReason As String)
        ' Nothing is shown when both lists are empty; the parking-space list is handed over as
        ' the second list.
        If Tbl.Rows.Count > 0 OrElse Tbl2.Rows.Count > 0 Then
            ' Builds the form on the calling timer thread, but only SendInvoke shows it. The house
            ' list and its flag go to the constructor; the parking list and its flag go through
            ' UserInfo2 and UserInfoType2.
            Dim tmpForm As New frmSendSMS(Tbl, Flag, Msg, myT)
            tmpForm.IsBackground = False
            tmpForm.UserInfo2 = Tbl2
            tmpForm.UserInfoType2 = Flag2
            tmpForm.SendReason = SendReason
            SendInvoke(tmpForm, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Has the EventHandler signature so it can be its own BeginInvoke target when called off the
    ''' UI thread. BeginInvoke does not wait, so the timer thread clears IsRunning and re-arms its
    ''' timer while the dialog may still be open. On the UI thread the modal dialog blocks until it
    ''' is closed, and then the form is disposed.
    ''' </summary>
    Private Sub SendInvoke(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New System.EventHandler(AddressOf SendInvoke), New Object() {sender, Nothing})
            Return
        End If
        DirectCast(sender, frmSendSMS).ShowDialog()
        DirectCast(sender, frmSendSMS).Dispose()
    End Sub
End Class
