' Pushes every active person record to every access terminal that has a channel, on either a fixed
' interval or at listed times of day. LoadData reads the settings and normalises the time list,
' and DoCheck arms a thread-pool timer from them. The timer calls DoWork directly or through
' IsTimeCome. DoWork asks each terminal for its stored user IDs, queues deletions for IDs no
' longer active and register requests for every person, then runs them all in a modal command
' form. A shared running flag and the shared ExecuteNow event let ExecuteAtOnce trigger a run
' while keeping instances from overlapping.
Imports System.Collections.Generic
Imports SemacV14.Entity
Imports SemacV14.Request
Imports SemacV14.Service
Imports SemacV14.Define
Imports Pool
Imports Pool.DBCommon
Imports Pool.Func
Imports Pool.PubDefine
Public Class AutoSyncPersonControl
    ''' <summary>
    ''' Current settings from frm_Sync; Interval is held in milliseconds once LoadData has run.
    ''' </summary>
    Private myEn As DBData.PersonAutoSyncSetting = Nothing
    ''' <summary>
    ''' Times of day for EveryDay mode; only the hour and minute are compared.
    ''' </summary>
    Private TimeList As New List(Of DateTime)
    Private myTimer As System.Threading.Timer = Nothing
    ''' <summary>
    ''' Set before terminal ID lists are requested; cleared by OnUserIDList when the last reply
    ''' arrives, ending DoWork's wait loop.
    ''' </summary>
    Dim KeepWait As Boolean = False
    ''' <summary>
    ''' Commands for one run: deletions added by OnUserIDList, then register requests added by
    ''' DoWork.
    ''' </summary>
    Private EaList As New List(Of ExecuteArgz)
    ''' <summary>
    ''' Shared set of active UserIDs from the last run; OnUserIDList tests terminal IDs against it.
    ''' </summary>
    Private Shared UserIDList As New List(Of UInt32)
    ''' <summary>
    ''' Shared across instances, so only one sync runs in the process at a time; guarded by RunLock
    ''' when set.
    ''' </summary>
    Private Shared _IsRunning As Boolean = False
    Private Shared ReadOnly RunLock As New Object

    Private Delegate Sub ExecuteNowEventHandler()
    ''' <summary>
    ''' Shared event, so one raise from ExecuteAtOnce reaches every subscribed instance.
    ''' </summary>
    Private Shared Event ExecuteNow As ExecuteNowEventHandler

    Private Shared SyncDayDic As New Dictionary(Of Int32, Int32)

    ''' <summary>
    ''' Number of terminals asked for their user IDs, and replies received so far; their equality
    ''' ends the wait.
    ''' </summary>
    Private TerTotalCount As Integer = 0
    Private CurrentCount As Integer = 0


    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        AddHandler ExecuteNow, AddressOf OnExecuteNow
        ' Reloads and re-arms the schedule whenever the sync settings form raises OnRefresh.
        AddHandler frm_Sync.OnRefresh, AddressOf LoadData
    End Sub

    Private Sub LoadData()
        myEn = frm_Sync.GetAutoSyncSetting
        ' Settings store minutes; the timer needs milliseconds, e.g. 5 becomes 300000.
        myEn.Interval = myEn.Interval * 60 * 1000

        TimeList.Clear()
        If myEn.IsEnabled Then
            Select Case myEn.Mode
                Case DBData.PersonAutoSyncSetting.CheckMode.Interval
                    ' A zero or negative interval disables auto sync and drops any running timer
                    ' instead of arming one.
                    If myEn.Interval <= 0 Then
                        myEn.IsEnabled = False
                        DisposeTimer()
                        Exit Sub
                    End If
                Case DBData.PersonAutoSyncSetting.CheckMode.EveryDay
                    TimeList.Clear()
                    With myEn
                        For Each T As DateTime In myEn.TimeList
                            TimeList.Add(T)
                        Next
                    End With
                    If TimeList.Count > 0 Then
                        'Slimple Duplicated
                        For Y As Integer = TimeList.Count - 1 To 0 Step -1
                            If Y = 0 Then
                                Exit For
                            End If
                            Dim Ta As DateTime = TimeList(Y)
                            Dim Tb As DateTime = TimeList(Y - 1)
                            If Ta.Hour = Tb.Hour AndAlso Ta.Minute = Tb.Minute Then
                                TimeList.RemoveAt(Y)
                            End If
                        Next
                        ' Treats the list as a ring: with 08:00,12:00,08:00 the first and last
                        ' match, so index 0 is removed, leaving 12:00,08:00.
                        If TimeList.Count >= 2 Then
                            'Checking last one
                            Dim Ta As DateTime = TimeList(0)
                            Dim Tb As DateTime = TimeList(TimeList.Count - 1)
                            If Ta.Hour = Tb.Hour AndAlso Ta.Minute = Tb.Minute Then
                                TimeList.RemoveAt(0)
                            End If

                        End If
                    Else
                        ' EveryDay mode with no times disables auto sync.
                        myEn.IsEnabled = False
                    End If

            End Select
        End If

        DoCheck()
    End Sub

    ''' <summary>
    ''' Re-arms the timer from myEn. It is called after every DoWork outcome, including skips and
    ''' errors, so the schedule continues.
    ''' </summary>
    Private Sub DoCheck()
        DisposeTimer()
        If IsNothing(myEn) Then Exit Sub
        If myEn.IsEnabled = False Then Exit Sub
        If myEn.IsEnabled Then
            Select Case myEn.Mode
                Case DBData.PersonAutoSyncSetting.CheckMode.Interval
                    If IsNothing(myTimer) = False Then
                        ' One-shot timer (period -1): the next interval is counted only after a
                        ' run ends and DoCheck is called again.
                        myTimer.Change(myEn.Interval, -1)
                    Else
                        myTimer = New System.Threading.Timer(AddressOf DoWork, Nothing, myEn.Interval, -1)
                    End If
                Case DBData.PersonAutoSyncSetting.CheckMode.EveryDay
                    If TimeList.Count <= 0 Then
                        DisposeTimer()
                        Exit Sub
                    End If
                    If IsNothing(myTimer) = False Then
                        ' A 50-second period under one minute means every clock minute gets at
                        ' least one tick for IsTimeCome. The 60-second first delay, applied again
                        ' after each run, moves past the minute that has just matched.
                        myTimer.Change(60 * 1000, 50 * 1000)
                    Else
                        myTimer = New System.Threading.Timer(AddressOf IsTimeCome, Nothing, 60 * 1000, 50 * 1000)
                    End If
            End Select
        End If

    End Sub


    ''' <summary>
    ''' Timer callback on a thread-pool thread; runs DoWork at most once per tick, even when several
    ''' listed times match.
    ''' </summary>
    Private Sub IsTimeCome(ByVal obj As Object)
        Try
            Dim BaseT As DateTime = Now
            For Each T As DateTime In TimeList
                If T.Hour = BaseT.Hour AndAlso T.Minute = BaseT.Minute Then
                    DoWork(Nothing)
                    Exit For
                End If
            Next
        Catch ex As Exception
            Pool.Func.WriteLog("AutoSyncPerson.IsTimeCome", ex.Message)
        End Try
    End Sub

    Private Sub DoWork(ByVal obj As Object)
        ' While Para.IsBuse is set, the run is skipped and the timer is re-armed, so the next slot
        ' tries again.
        If Para.IsBuse Then
            WriteLog("Begin", "Busy,Skipped")
            DoCheck()
            Exit Sub
        End If

        ' The test and the set happen under one lock, so two triggers, whether from a timer or
        ' ExecuteAtOnce, cannot both start.
        SyncLock RunLock
            If IsRunning Then
                WriteLog("Begin", "Busy,is running.Skipped")
                DoCheck()
                Exit Sub
            End If
            _IsRunning = True
        End SyncLock

        If IsNothing(myTimer) = False Then
            ' Stops further ticks while the run is in progress; the Finally block's DoCheck builds
            ' a fresh timer.
            myTimer.Change(-1, -1)
        End If


        Dim Cn As System.Data.Common.DbConnection = Nothing

        Try
            Cn = DBFactory.CreateConnection

            Cn.Open()
            Dim Cm As System.Data.Common.DbCommand = Cn.CreateCommand
            Cm.CommandTimeout = 3600

            '全部用户
            Dim PersonDt As System.Data.DataTable = DBCommon.GetDatatable("select * from Persons where CardState=1")
            ' Exits with no active persons. The Finally block still clears the running flag and
            ' re-arms.
            If PersonDt.Rows.Count = 0 Then Exit Sub

            EaList.Clear()
            ' Collects each active UserID once, as the keep-list for the deletion pass in
            ' OnUserIDList.
            UserIDList.Clear()
            For Index As Integer = 0 To PersonDt.Rows.Count - 1
                Dim pID As UInt32 = CType(PersonDt.Rows(Index)("UserID"), UInt32)
                If UserIDList.Contains(pID) = False Then
                    UserIDList.Add(pID)
                End If
            Next


            '生成所有终端  
            Dim TerminalDt As System.Data.DataTable = Terminal.Copy
            If TerminalDt.Rows.Count = 0 Then Exit Sub
            ' Drops terminals without a ChannelID. The loop runs backwards so RemoveAt does not
            ' skip rows.
            For Index As Integer = TerminalDt.Rows.Count - 1 To 0 Step -1
                Dim ChannelID As String = CType(TerminalDt.Rows(Index)("ChannelID"), String)
                Dim TerminalID As Integer = CType(TerminalDt.Rows(Index)("TerminalID"), Integer)
                If String.IsNullOrEmpty(ChannelID) Then
                    TerminalDt.Rows.RemoveAt(Index)
                End If
            Next

            If TerminalDt.Rows.Count <= 0 Then Exit Sub
            TerTotalCount = TerminalDt.Rows.Count
            CurrentCount = 0
            KeepWait = True
            WriteLog("GetTerminalUserIDList", "Start")
            ' Sends one RetrievingUserIDList request per terminal; replies come back
            ' asynchronously through OnUserIDList.
            For Index As Int32 = TerminalDt.Rows.Count - 1 To 0 Step -1
                With TerminalDt.Rows(Index)
                    Dim TerminalID As Int32 = CInt(.Item("TerminalID"))
                    Dim ChannelID As String = CStr(.Item("ChannelID"))

                    Dim Req As New CommonRequest(TerminalID, SemacV14.Define.CommandType.RetrievingUserIDList)

                    Dim Ea As New ExecuteArgz(ChannelID, Req)
                    Dim Ec As New ExecuteOneCommand(Ea)
                    AddHandler Ec.OnExecuteArgzArrival, AddressOf OnUserIDList
                    Ec.Send()

                End With
            Next
            Dim iCount As Integer = 0
            ' Waits at most about 100 seconds (10000 × 10 ms). Afterwards it continues even if
            ' some terminals never replied, whose stale users then get no deletion.
            While KeepWait
                System.Threading.Thread.Sleep(10)
                iCount += 1
                If iCount >= 10000 Then
                    Exit While
                End If
            End While
            Dim GroupMode As Int32 = Para.GetGroupMode

            Dim Fc As New FuncInst

            '*****************Clear all****************
            Dim DefaultFingerSize As Int32 = 384
            Dim OverWrite As Boolean = True

            ' Builds one register request per terminal per person, e.g. 3 terminals × 200 persons
            ' gives 600 requests after any deletions.
            For Each Terrow As DataRow In TerminalDt.Rows
                Dim TerminalID As Integer = CInt(Terrow("TerminalID"))
                Dim ChannelID As String = CStr(Terrow("ChannelID"))
                Dim RType As Para.ModelType = Terminal.GetModelType(TerminalID)

                For Each PRw As System.Data.DataRow In PersonDt.Rows
                    Dim UserID As UInt32 = CType(PRw.Item("UserID"), UInt32)

                    Dim Req As New RegisterModifyUserDataRequest(TerminalID)
                    With PRw
                        Req.UserID = CUInt(.Item("UserID"))
                        ' OverWrite is always True here, so existing terminal entries for the same
                        ' UserID are replaced.
                        Req.OverWrite = OverWrite
                        Req.CardNo = CStr(.Item("CardNo"))
                        If String.IsNullOrEmpty(Req.CardNo) Then
                            ' An empty card number is sent as "0".
                            Req.CardNo = "0"
                        End If
                        Req.EmployeeID = String.Empty
                        Req.UserName = CStr(.Item("UserName"))
                        Req.CheckExpire = CBool(.Item("CheckExpire"))
                        Req.ExpiredFrom = CDate(.Item("CardExpireFrom"))
                        Req.ExpiredTo = CDate(.Item("CardExpireDate"))
                        Req.EnabledStatus = CBool(.Item("CardState"))
                        Req.UserType = SemacV14.Define.UserType.NORMAL_USER

                        ' SemacS3 models take the person's LiftGroup mapped through
                        ' GetTerminalGroupID. Other models get group slots 1 to 4 looked up per
                        ' user and terminal.
                        If RType = Para.ModelType.SemacS3 Then
                            Req.Group01 = CInt(.Item("LiftGroup"))
                            'LiftGroup 就是楼层负责操作分组
                            Req.Group01 = Fc.GetTerminalGroupID(CType(Req, SemacV14.IRequest).TerminalID, Req.Group01)
                        Else
                            Req.Group01 = Fc.GetGroupIDByUserID(Req.UserID, TerminalID, 1)
                            Req.Group02 = Fc.GetGroupIDByUserID(Req.UserID, TerminalID, 2)
                            Req.Group03 = Fc.GetGroupIDByUserID(Req.UserID, TerminalID, 3)
                            Req.Group04 = Fc.GetGroupIDByUserID(Req.UserID, TerminalID, 4)
                        End If
                        Req.BypassTimeZoneLevel = SemacV14.Define.BypassTimeZoneLevel.DORMROOMPRIVILEGE
                        Req.PersonalPassword = CStr(.Item("PersonalPassword"))
                        Req.FingerSize = DefaultFingerSize

                    End With
                    Dim Ea As New ExecuteArgz(ChannelID, Req)
                    EaList.Add(Ea)
                Next
            Next

            Cm.Dispose()
            Cn.Dispose()
            Cn = Nothing

            ' The check cannot fire at this point when persons and terminals exist, because the
            ' register requests were already added.
            If EaList.Count <= 0 Then Exit Sub

            Dim Fa As New frm_AsyncExecuteCommand(EaList)
            Fa.IsBackground = True

            Fa.Text = "人员自动同步"
            Fa.Icon = ApplicationIcon
            Fa.ShowIcon = True
            Fa.ShowInTaskbar = True
            ' Shown modally on this worker thread. DoWork blocks until the form closes, and
            ' _IsRunning stays set until then.
            Fa.ShowDialog()
            Fa.Dispose()

            GC.Collect()

        Catch ex As Exception
            WriteLog("Error", ex.ToString)
        Finally
            ' Cleared on every exit path, including early Exit Sub inside Try.
            _IsRunning = False
            Try
                If IsNothing(Cn) = False Then
                    Cn.Dispose()
                    Cn = Nothing
                End If
            Catch ex As Exception
            End Try
            DoCheck()
        End Try

    End Sub

    ''' <summary>
    ''' Runs once per terminal reply; each reply counts toward TerTotalCount whether it succeeded or
    ''' not.
    ''' </summary>
    Private Sub OnUserIDList(ByVal Ea As ExecuteArgz)
        If Ea.CommandType = SemacV14.Define.CommandType.RetrievingUserIDList Then
            Try
                CurrentCount += 1
                If Ea.IsCompleted Then
                    Dim Entity As RetrievingUserIDListEntity = CType(Ea.CallbackEntity, RetrievingUserIDListEntity)
                    For Each UserID As UInt32 In Entity.Items
                        ' IDs stored on the terminal but not among the active persons get a
                        ' UserDeletionRequest on the same channel.
                        If Not UserIDList.Contains(UserID) Then
                            Dim DeleReq As New UserDeletionRequest(Ea.TerminalID, UserID)
                            Dim DeleEa As New ExecuteArgz(Ea.ChannelID, DeleReq)
                            EaList.Add(DeleEa)
                        End If
                    Next
                Else
                    WriteLog("GetTerminalUserIDList", "Error:" & Ea.ErrorMessage & ",TerminalID:" & CStr(Ea.TerminalID))
                End If
            Catch ex As Exception
            End Try
            ' Releases DoWork's wait loop once every terminal has answered.
            If CurrentCount >= TerTotalCount Then
                KeepWait = False
            End If
        End If
    End Sub

    Private Sub AutoSyncPersonControl_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        If IsNothing(Me.Parent) = False Then
            ' Removes before adding, so the handler also attached in the constructor is not
            ' subscribed twice.
            RemoveHandler ExecuteNow, AddressOf OnExecuteNow
            AddHandler ExecuteNow, AddressOf OnExecuteNow
            LoadData()
        Else
            ' Leaving the parent stops the timer and detaches both events, so a removed control no
            ' longer syncs.
            DoDispose()
        End If
    End Sub

    Private Sub DoDispose()
        If IsNothing(myTimer) = False Then
            myTimer.Dispose()
            myTimer = Nothing
        End If
        RemoveHandler frm_Sync.OnRefresh, AddressOf LoadData
        RemoveHandler ExecuteNow, AddressOf OnExecuteNow
    End Sub

    Private Sub DisposeTimer()
        If IsNothing(myTimer) = False Then
            myTimer.Dispose()
            myTimer = Nothing
        End If
    End Sub

    Public Shared Sub WriteLog(ByVal Action As String, ByVal Detail As String)
        Pool.Func.WriteLog("人员自动同步." & Action, Detail)
    End Sub

    Public Shared ReadOnly Property IsRunning() As Boolean
        Get
            Return _IsRunning
        End Get
    End Property

    ''' <summary>
    ''' Raises the shared event; each subscribed instance queues DoWork, and the running flag lets
    ''' only one proceed.
    ''' </summary>
    Public Shared Sub ExecuteAtOnce()
        Try
            RaiseEvent ExecuteNow()
        Catch ex As Exception
            WriteLog("ExecuteAtOnce", ex.Message)
        End Try
    End Sub

    Private Sub OnExecuteNow()
        Try
            Threading.ThreadPool.QueueUserWorkItem(AddressOf DoWork)
        Catch ex As Exception
            WriteLog("ExecuteAtOnce", ex.Message)
        End Try
    End Sub

End Class
