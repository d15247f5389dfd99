' Stand-in for the outside SemacV14 door/lift controller SDK: one connected terminal (a TCP client speaking
' a plain line protocol, see README) and the memory the stand-in keeps for it.
Imports System.Net.Sockets
Imports SemacV14.Define
Imports SemacV14.Entity
Imports SemacV14.Request
Imports SemacV14.Service

Namespace SemacV14
    ' What a terminal holds: users, groups, lift floors, doors, parameters, passwords, clock and logs.
    ' Kept per terminal ID, so it survives a reconnect while the program runs.
    Friend Class DeviceState
        Friend Shared ReadOnly All As New Dictionary(Of Integer, DeviceState)
        Friend ReadOnly Users As New Dictionary(Of UInteger, RegisterModifyUserDataRequest)
        Friend ReadOnly Groups As New Dictionary(Of Integer, GroupEntity)
        Friend ReadOnly Floors As New Dictionary(Of Integer, Byte())
        Friend ReadOnly Doors As GetDoorSettingEntity() = {Nothing, New GetDoorSettingEntity, New GetDoorSettingEntity, New GetDoorSettingEntity, New GetDoorSettingEntity}
        Friend ReadOnly Locks As RelayRemoteControlForDoorLockRequest.LockState() = New RelayRemoteControlForDoorLockRequest.LockState(4) {}
        Friend ReadOnly DoorOpen As Boolean() = New Boolean(4) {}
        Friend ReadOnly SysPara As New GetSystemParameterEntity
        Friend ReadOnly Web As New Dictionary(Of GetWebLogonPasswordRequest.UserLevel, GetWebLogonPasswordEntity)
        Friend ReadOnly AccessPasswords As String() = {"", ""}
        Friend ClockOffset As TimeSpan
        Friend ReadOnly Logs As New List(Of DoorLogEntity)
        Friend ReadOnly Retrieved As New HashSet(Of Integer)
        Friend NextLogIndex As Integer = 1
        Friend ListType As SetLiftUserlistTypeRequest.LiftUserType = SetLiftUserlistTypeRequest.LiftUserType.Whitelist
        Friend FireDetection As Boolean = True, Burgled As Boolean

        Friend Sub New()
            For i = 0 To 2
                Web(CType(i, GetWebLogonPasswordRequest.UserLevel)) = New GetWebLogonPasswordEntity With {.Account = {"operator", "admin", "user"}(i), .Password = ""}
            Next
            For i = 1 To 4
                Locks(i) = RelayRemoteControlForDoorLockRequest.LockState.BacktoNormal
            Next
        End Sub
        Friend ReadOnly Property Clock As Date
            Get
                Return Date.Now + ClockOffset
            End Get
        End Property
        Friend Shared Function ForTerminal(tid As Integer) As DeviceState
            SyncLock All
                If Not All.ContainsKey(tid) Then All(tid) = New DeviceState
                Return All(tid)
            End SyncLock
        End Function
        Friend Function AddLog(tid As Integer, door As Integer, code As Integer, inOut As Integer, verify As Integer, card As String, user As RegisterModifyUserDataRequest) As DoorLogEntity
            Dim l As New DoorLogEntity With {.EntryDate = Clock, .TerminalID = tid, .DoorNo = door, .LogIndex = NextLogIndex,
                .EventAlarmCodeInt32 = code, .InOutIndicationInt32 = inOut, .VerificationSourceInt32 = verify, .CardNo = card, .EventAlarmCode = CType(code, EventAndAlarmCode).ToString}
            NextLogIndex += 1
            If user IsNot Nothing Then l.UserID = user.UserID : l.UserName = user.UserName : l.EmployeeID = user.EmployeeID
            Logs.Add(l)
            Return l
        End Function
        ' The event a card swipe at a door gives.
        Friend Function CheckCard(card As String, door As Integer, isLift As Boolean, ByRef user As RegisterModifyUserDataRequest) As EventAndAlarmCode
            user = Users.Values.FirstOrDefault(Function(u) u.CardNo = card AndAlso card <> "0" AndAlso card <> "")
            If user Is Nothing Then Return EventAndAlarmCode.UnknownCard
            If Not user.EnabledStatus Then Return EventAndAlarmCode.CardDisabled
            If user.CheckExpire AndAlso (Clock.Date < user.ExpiredFrom.Date OrElse Clock.Date > user.ExpiredTo.Date) Then Return EventAndAlarmCode.CardExpired
            Dim userGroups = {user.Group01, user.Group02, user.Group03, user.Group04}
            ' Group 1 is the terminal's own always-open group (never uploaded): group N set to 1 opens door N.
            If userGroups(door - 1) = 1 OrElse isLift AndAlso userGroups.Contains(1) Then Return EventAndAlarmCode.CardAccessGranted
            For Each g In userGroups
                If g <> 0 AndAlso Groups.ContainsKey(g) AndAlso (isLift OrElse Groups(g).CanOpen(door)) Then Return EventAndAlarmCode.CardAccessGranted
            Next
            Return EventAndAlarmCode.NoAccessRight
        End Function
    End Class

    Friend Class Session
        Private Shared ReadOnly Sessions As New Dictionary(Of String, Session)
        Private Shared Counter As Integer
        Private ReadOnly Client As TcpClient
        Private Reader As IO.StreamReader, Writer As IO.StreamWriter
        Private ReadOnly Queue As New Concurrent.BlockingCollection(Of ExecuteArgz)
        Friend Info As New TerminalEntity
        Private State As DeviceState
        Friend ReadOnly Ended As New Threading.ManualResetEvent(False)

        Friend Sub New(c As TcpClient)
            Client = c
        End Sub
        Friend Shared Function Find(channelID As String) As Session
            If String.IsNullOrEmpty(channelID) Then Return Nothing
            SyncLock Sessions
                Return If(Sessions.ContainsKey(channelID), Sessions(channelID), Nothing)
            End SyncLock
        End Function
        Friend Shared Function FindTerminal(tid As Integer) As Session
            SyncLock Sessions
                Return Sessions.Values.FirstOrDefault(Function(s) s.Info.TerminalID = tid)
            End SyncLock
        End Function
        Friend Sub Start()
            Dim t As New Threading.Thread(AddressOf Run) With {.IsBackground = True, .Name = "SemacV14 terminal"}
            t.Start()
        End Sub
        Friend Function Enqueue(ea As ExecuteArgz) As Boolean
            Try
                Return Queue.TryAdd(ea)
            Catch ex As InvalidOperationException
                Return False
            End Try
        End Function
        Friend Sub WriteLine(s As String)
            SyncLock Client
                Writer.WriteLine(s)
            End SyncLock
        End Sub
        Friend Sub Close()
            Client.Close()
        End Sub

        ' Reader thread: the HELLO line, then card swipes, alarms, door states and raw answers.
        Private Sub Run()
            Dim online As Boolean = False
            Try
                Dim ns = Client.GetStream()
                Reader = New IO.StreamReader(ns, Text.Encoding.UTF8)
                Writer = New IO.StreamWriter(ns, New Text.UTF8Encoding(False)) With {.AutoFlush = True, .NewLine = vbLf}
                Client.ReceiveTimeout = 30000
                Dim hello = Split(Reader.ReadLine())
                Client.ReceiveTimeout = 0
                If hello.Length < 4 OrElse hello(0).ToUpper <> "HELLO" OrElse Not IsNumeric(hello(1)) Then
                    WriteLine("ERR expected: HELLO <terminalId> <model> <mac> [serial] [firmware]")
                    Return
                End If
                Dim ep = CType(Client.Client.RemoteEndPoint, Net.IPEndPoint)
                Dim model = hello(2).ToUpper
                With Info
                    .TerminalID = CInt(hello(1)) : .ModelName = model : .MacAddress = hello(3)
                    .ModelID = If(model.Contains("S3"), 2, If(model.Contains("S2"), 1, 0))
                    .SerialNo = If(hello.Length > 4, hello(4), "SN" & hello(1)) : .FirmwareVersion = If(hello.Length > 5, hello(5), "1.0")
                    .IPAddress = ep.Address.ToString : .Name = model & "-" & hello(1) : .MaxUserCapacity = 30000
                    .ChannelID = ep.ToString & "#" & Threading.Interlocked.Increment(Counter)
                End With
                State = DeviceState.ForTerminal(Info.TerminalID)
                Dim old = FindTerminal(Info.TerminalID)
                If old IsNot Nothing Then old.Close() : old.Ended.WaitOne(5000)
                SyncLock Sessions
                    Sessions(Info.ChannelID) = Me
                End SyncLock
                online = True
                Dim worker As New Threading.Thread(AddressOf Work) With {.IsBackground = True, .Name = "SemacV14 commands"}
                worker.Start()
                WriteLine("OK " & Info.ChannelID)
                CurrentService.RaiseConnected(Info.Copy())
                Do
                    Dim line = Reader.ReadLine()
                    If line Is Nothing OrElse line.Trim.ToUpper = "BYE" Then Exit Do
                    Try
                        If line.Trim <> "" Then HandleLine(Split(line))
                    Catch ex As Exception
                        Tell("ERR " & ex.Message)
                    End Try
                Loop
            Catch ex As Exception
            Finally
                Client.Close()
                Queue.CompleteAdding()
                If online Then
                    SyncLock Sessions
                        Sessions.Remove(Info.ChannelID)
                    End SyncLock
                    Info.Status = ""
                    CurrentService.RaiseDisconnected(Info.Copy())
                End If
                Ended.Set()
            End Try
        End Sub

        Private Shared Function Split(line As String) As String()
            Return If(line, "").Split({" "c, vbTab(0)}, StringSplitOptions.RemoveEmptyEntries)
        End Function

        Private Sub HandleLine(p As String())
            Dim door As Integer = 0
            If p.Length > 1 Then Integer.TryParse(p(1), door)
            Dim cmd = p(0).ToUpper
            If cmd = "RAW" AndAlso p.Length > 1 Then
                Dim b = Enumerable.Range(0, p(1).Length \ 2).Select(Function(i) Convert.ToByte(p(1).Substring(i * 2, 2), 16)).ToArray()
                If b.Length > 0 Then Events.RaiseBytes(b, Info.TerminalID, CType(b(0), CommandType))
                Return
            End If
            If door < 1 OrElse door > 4 OrElse p.Length < 3 Then
                WriteLine("ERR expected: SWIPE <door 1-4> <cardNo> [IN|OUT] | ALARM <door> <code> | DOOR <door> OPEN|CLOSED | RAW <hex> | BYE")
                Return
            End If
            Dim log As DoorLogEntity = Nothing
            Select Case cmd
                Case "SWIPE"
                    Dim inOut = If(p.Length > 3 AndAlso p(3).ToUpper = "OUT", 2, 1)
                    SyncLock State
                        Dim user As RegisterModifyUserDataRequest = Nothing
                        Dim code = State.CheckCard(p(2), door, Info.ModelID = 2, user)
                        log = State.AddLog(Info.TerminalID, door, code, inOut, 1, p(2), user)
                    End SyncLock
                Case "ALARM"
                    Dim code As EventAndAlarmCode
                    If Not [Enum].TryParse(p(2), True, code) Then WriteLine("ERR unknown alarm code") : Return
                    SyncLock State
                        log = State.AddLog(Info.TerminalID, door, code, 0, 0, "", Nothing)
                    End SyncLock
                Case "DOOR"
                    SyncLock State
                        State.DoorOpen(door) = (p(2).ToUpper = "OPEN")
                    End SyncLock
                    WriteLine("OK DOOR " & door & " " & p(2).ToUpper)
                    Events.RaiseDoorStatus(Info.TerminalID)
                    Return
                Case Else
                    WriteLine("ERR unknown line")
                    Return
            End Select
            WriteLine("LOG " & log.LogIndex & " " & log.EventAlarmCodeInt32 & " " & CType(log.EventAlarmCodeInt32, EventAndAlarmCode).ToString & " " & log.UserID & " " & log.UserName)
            Dim ea As New ExecuteArgz(Info.ChannelID, Nothing) With {.TerminalID = Info.TerminalID, .CommandType = CommandType.RealtimeTransactionReport,
                .IsCompleted = True, .EntityList = New List(Of IEntity) From {log.Copy()}}
            Events.RaiseRealtime(ea)
        End Sub

        ' Command thread: runs the queued requests in order, one result event each.
        Private Sub Work()
            For Each ea In Queue.GetConsumingEnumerable()
                Dim r = ea.Reply(Info.ChannelID)
                Dim list As List(Of IEntity) = Nothing
                Try
                    If Queue.IsAddingCompleted Then Throw New InvalidOperationException("Terminal disconnected")
                    SyncLock State
                        r.CallbackEntity = Execute(ea.Request, list)
                    End SyncLock
                    r.IsCompleted = True
                    r.EntityList = list
                    Tell("CMD " & r.CommandType.ToString & " OK " & If(list IsNot Nothing, "Amount:" & list.Count, r.CallbackEntity.ToMyString))
                Catch ex As Exception
                    r.ErrorMessage = ex.Message
                    r.CallbackEntity = New TextEntity(ex.Message)
                    Tell("CMD " & r.CommandType.ToString & " ERR " & ex.Message)
                End Try
                If r.IsCompleted AndAlso list IsNot Nothing Then
                    Events.RaiseList(r)
                ElseIf IsListCommand(r.CommandType) OrElse Not r.IsCompleted AndAlso Queue.IsAddingCompleted Then
                    Events.RaiseError(r)
                Else
                    Events.RaiseData(r)
                End If
                If r.IsCompleted AndAlso (TypeOf ea.Request Is PulseOpenDoorRequest OrElse TypeOf ea.Request Is RelayRemoteControlForDoorLockRequest) Then Events.RaiseDoorStatus(Info.TerminalID)
            Next
        End Sub

        ' Writes to the terminal when it is still there.
        Private Sub Tell(s As String)
            Try
                WriteLine(s)
            Catch ex As Exception
            End Try
        End Sub

        Private Shared Function IsListCommand(c As CommandType) As Boolean
            Return c = CommandType.DownloadRawLogs OrElse c = CommandType.RetrievingDoorLog OrElse c = CommandType.RetrievingLimitedLogsWithSnapshot OrElse c = CommandType.DownloadLogsWithSnapshot
        End Function

        Private Shared Function CheckDoor(d As Integer) As Integer
            If d < 1 OrElse d > 4 Then Throw New ArgumentException("Invalid door number " & d)
            Return d
        End Function

        ' Carries out one request on the terminal's memory (caller holds its lock). Returns the reply entity,
        ' or sets list for log downloads; throws with the device's error message on failure.
        Private Function Execute(req As IRequest, ByRef list As List(Of IEntity)) As IEntity
            Dim st = State
            Select Case req.CommandType
                Case CommandType.GET_TERMINAL_INFO
                    Dim t = Info.Copy()
                    t.RegisteredUserNo = st.Users.Count
                    t.CurrentDefenseState = If(st.Burgled, "Alarm", "Normal")
                    t.FireAlarmDetection = If(st.FireDetection, "Enabled", "Disabled")
                    t.CurrentFireAlarmInputState = "Normal"
                    Return t
                Case CommandType.SHUT_DOWN_TERMINAL
                    Return New TextEntity("Terminal " & Info.TerminalID & " shutting down")
                Case CommandType.SearchBF50BF20, CommandType.BF50BF20Status
                    Return New TextEntity("BF50/BF20: none connected")
                Case CommandType.GET_DOOR_LOG_AMOUNT
                    Return New TextEntity("Amount:" & st.Logs.Count & ",Not retrieved:" & st.Logs.Where(Function(l) Not st.Retrieved.Contains(l.LogIndex)).Count())
                Case CommandType.GET_TERMINAL_DATE_TIME
                    Return New TextEntity("DateTime:" & st.Clock.ToString("yyyy-MM-dd HH:mm:ss"))
                Case CommandType.SetNewTimeAndDate
                    st.ClockOffset = DirectCast(req, SetNewTimeAndDateRequest).Time - Date.Now
                    Return New TextEntity("DateTime:" & st.Clock.ToString("yyyy-MM-dd HH:mm:ss"))
                Case CommandType.DownloadRawLogs, CommandType.RetrievingDoorLog, CommandType.RetrievingLimitedLogsWithSnapshot, CommandType.DownloadLogsWithSnapshot
                    Dim logs = If(req.CommandType = CommandType.DownloadRawLogs, st.Logs, st.Logs.Where(Function(l) Not st.Retrieved.Contains(l.LogIndex)).ToList())
                    For Each l In logs
                        st.Retrieved.Add(l.LogIndex)
                    Next
                    list = logs.Select(Function(l) CType(l.Copy(), IEntity)).ToList()
                    Return Nothing
                Case CommandType.DeleteAllLogs
                    Dim n = st.Logs.Count
                    st.Logs.Clear() : st.Retrieved.Clear()
                    Return New TextEntity("Deleted:" & n)
                Case CommandType.RealtimeTransactionAck
                    Dim i = DirectCast(req, RealtimeTransactionRequest).LogIndex
                    If Not st.Logs.Any(Function(l) l.LogIndex = i) Then Throw New ArgumentException("No log " & i)
                    st.Retrieved.Add(i)
                    Return New TextEntity("Log " & i & " acknowledged")
                Case CommandType.RetrievingUserIDList
                    Dim e As New RetrievingUserIDListEntity
                    e.Items.AddRange(st.Users.Keys.OrderBy(Function(k) k))
                    Return e
                Case CommandType.GetUserData
                    Dim id = DirectCast(req, GetUserDataRequest).UserID
                    If Not st.Users.ContainsKey(id) Then Throw New ArgumentException("User " & id & " not found")
                    Dim u = st.Users(id)
                    Return New TextEntity(String.Format("UserID:{0},Name:{1},Card:{2},Enabled:{3},Groups:{4}/{5}/{6}/{7}", u.UserID, u.UserName, u.CardNo, u.EnabledStatus, u.Group01, u.Group02, u.Group03, u.Group04))
                Case CommandType.RegisterModifyUserData
                    Dim u = DirectCast(req, RegisterModifyUserDataRequest).Copy()
                    If u.UserID = 0 Then Throw New ArgumentException("Invalid UserID 0")
                    If u.CardNo Is Nothing OrElse u.CardNo = "" Then u.CardNo = "0"
                    Dim other = st.Users.Values.FirstOrDefault(Function(x) x.CardNo = u.CardNo AndAlso u.CardNo <> "0" AndAlso x.UserID <> u.UserID)
                    If other IsNot Nothing Then
                        If Not u.OverWrite Then Throw New InvalidOperationException("CardNo " & u.CardNo & " is used by user " & other.UserID)
                        st.Users.Remove(other.UserID)
                    End If
                    If st.Users.Count >= Info.MaxUserCapacity AndAlso Not st.Users.ContainsKey(u.UserID) Then Throw New InvalidOperationException("User capacity full")
                    st.Users(u.UserID) = u
                    Return New TextEntity("User " & u.UserID & " registered")
                Case CommandType.UserDeletion
                    Dim id = DirectCast(req, UserDeletionRequest).UserID
                    If Not st.Users.Remove(id) Then Throw New ArgumentException("User " & id & " not found")
                    Return New TextEntity("User " & id & " deleted")
                Case CommandType.AddGroup
                    For Each g In DirectCast(req, AddGroupRequest).Groups
                        If g.Index < 1 OrElse g.Index > 255 Then Throw New ArgumentException("Invalid group " & g.Index)
                        st.Groups(g.Index) = g
                    Next
                    Return New TextEntity("Groups:" & st.Groups.Count)
                Case CommandType.SetAccessibleFloorForSpecifiedGroup
                    Dim q = DirectCast(req, SetAccessibleFloorForSpecifiedGroupRequest)
                    If Not st.Groups.ContainsKey(q.GroupID) Then Throw New ArgumentException("Group " & q.GroupID & " not found")
                    st.Floors(q.GroupID) = q.FloorData
                    Return New TextEntity("Group " & q.GroupID & " floors set")
                Case CommandType.Lift_ClearAllSetting
                    st.Floors.Clear()
                    st.ListType = SetLiftUserlistTypeRequest.LiftUserType.Whitelist
                    Return New TextEntity("Lift settings cleared")
                Case CommandType.READ_LIFT_USERLIST_TYPE
                    Return New LiftUserlistTypeEntity With {.UserlistType = st.ListType}
                Case CommandType.SetLiftUserlistType
                    st.ListType = DirectCast(req, SetLiftUserlistTypeRequest).ListType
                    Return New TextEntity("UserlistType:" & st.ListType.ToString)
                Case CommandType.RemotePulseOpenOneFloor
                    Dim f = DirectCast(req, RemotePulseOpenOneFloorRequest).FloorIndex
                    If Info.ModelID <> 2 Then Throw New InvalidOperationException("Not a lift controller")
                    If f < 1 OrElse f > 64 Then Throw New ArgumentException("Invalid floor " & f)
                    Return New TextEntity("Floor " & f & " released")
                Case CommandType.PulseOpenDoor
                    Dim doors = DirectCast(req, PulseOpenDoorRequest).Doors
                    Dim opened = doors.SelectMany(Function(d) If(d = DoorNo.ALL, {1, 2, 3, 4}, {CheckDoor(d)})).Distinct().ToList()
                    If opened.Any(Function(d) st.Locks(d) = RelayRemoteControlForDoorLockRequest.LockState.ForceClose) Then Throw New InvalidOperationException("Door is locked closed")
                    Return New TextEntity("Door " & String.Join(",", opened) & " opened")
                Case CommandType.RelayRemoteControlForDoorLock
                    Dim q = DirectCast(req, RelayRemoteControlForDoorLockRequest)
                    For Each d In If(q.Door = 255, {1, 2, 3, 4}, {CheckDoor(q.Door)})
                        st.Locks(d) = q.State
                    Next
                    Return New TextEntity("Door " & If(q.Door = 255, "ALL", q.Door.ToString) & " " & q.State.ToString)
                Case CommandType.ChangeAlarmDefenseState
                    Dim q = DirectCast(req, ChangeAlarmDefenseStateRequest)
                    If q.Alarm = ChangeAlarmDefenseStateRequest.AlarmType.Fire Then
                        st.FireDetection = (q.Enable = ChangeAlarmDefenseStateRequest.EnabledOrNot.Enabled)
                    Else
                        st.Burgled = False
                    End If
                    Return New TextEntity(q.Alarm.ToString & " " & q.Enable.ToString)
                Case CommandType.GetWebLogonUserPassword
                    Dim w = st.Web(DirectCast(req, GetWebLogonPasswordRequest).Level)
                    Return New GetWebLogonPasswordEntity With {.Account = w.Account, .Password = w.Password}
                Case CommandType.SetWebLogonPassword
                    Dim q = DirectCast(req, SetWebLogonPasswordRequest)
                    st.Web(q.Level) = New GetWebLogonPasswordEntity With {.Account = q.Account, .Password = q.Password}
                    Return New TextEntity(q.Level.ToString & " password set")
                Case CommandType.GetAdminCommonPassword
                    Return New GetAdminCommonPasswordEntity With {.Password = st.AccessPasswords(CheckKind(DirectCast(req, GetAdminCommonPasswordRequest).Kind))}
                Case CommandType.ChangeAdminCommonPassword
                    Dim q = DirectCast(req, ChangeAdminCommonPasswordRequest)
                    st.AccessPasswords(CheckKind(q.Kind)) = If(q.Password, "")
                    Return New TextEntity(q.Kind.ToString & " password set")
                Case CommandType.GetSystemParameter
                    Dim e = st.SysPara.Copy()
                    e.SEMACParameter = DirectCast(req, GetSystemParameterRequest).Parameter
                    If e.SemacIPAddress = "" Then e.SemacIPAddress = Info.IPAddress
                    If e.ListenPort = 0 Then e.ListenPort = CType(Client.Client.LocalEndPoint, Net.IPEndPoint).Port
                    Return e
                Case CommandType.ConfigureSystemParameter
                    Return Configure(DirectCast(req, ConfigureSystemParameterRequest))
                Case CommandType.GetDoorSetting
                    Return st.Doors(CheckDoor(DirectCast(req, GetDoorSettingRequest).DoorIndex)).Copy()
                Case CommandType.DoorSetting
                    Dim q = DirectCast(req, DoorSettingRequest)
                    Dim e = st.Doors(CheckDoor(q.DoorIndex)).Copy()
                    For Each p In q.Paras
                        ApplyDoorPara(e, p)
                    Next
                    st.Doors(q.DoorIndex) = e
                    Return e
                Case Else
                    Throw New NotSupportedException("Command not supported: " & req.CommandType.ToString)
            End Select
        End Function

        Private Shared Function CheckKind(k As PasswordType) As Integer
            If k <> PasswordType.Administrator AndAlso k <> PasswordType.Common Then Throw New ArgumentException("Invalid password type")
            Return k
        End Function

        Private Function Configure(q As ConfigureSystemParameterRequest) As IEntity
            Dim sp = State.SysPara
            Dim v = If(q.Value, "").Split("|"c)
            Select Case q.Parameter
                Case ConfigureSystemParameterRequest.ParameterType.AntiDuress
                    If v.Length <> 2 OrElse Not {"0", "1"}.Contains(v(0)) OrElse v(1).Length > 3 Then Throw New ArgumentException("AntiDuress value must be <0|1>|<password up to 3>")
                    sp.AntiDuress = CInt(v(0)) : sp.AntiDuressPassword = v(1)
                Case ConfigureSystemParameterRequest.ParameterType.AntiPassBack
                    Dim t As Integer
                    If v.Length <> 2 OrElse Not {"0", "1"}.Contains(v(0)) OrElse Not Integer.TryParse(If(v(1) = "", "0", v(1)), t) Then Throw New ArgumentException("AntiPassBack value must be <0|1>|<time>")
                    sp.AntiPassBack = CInt(v(0)) : sp.AntiPassBackToleranceTime = t
                Case ConfigureSystemParameterRequest.ParameterType.SystemBoot
                    Return New TextEntity("Rebooting")
                Case ConfigureSystemParameterRequest.ParameterType.ListenPort, ConfigureSystemParameterRequest.ParameterType.WebManagementPort
                    Dim port As Integer
                    If Not Integer.TryParse(q.Value, port) OrElse port < 1 OrElse port > 65535 Then Throw New ArgumentException("Invalid port " & q.Value)
                    If q.Parameter = ConfigureSystemParameterRequest.ParameterType.ListenPort Then sp.ListenPort = port Else sp.WebManagementPort = port
                Case Else
                    Dim ip As Net.IPAddress = Nothing
                    If Not Net.IPAddress.TryParse(q.Value, ip) Then Throw New ArgumentException("Invalid IP address " & q.Value)
                    CallByName(sp, q.Parameter.ToString, CallType.Let, ip.ToString)
            End Select
            Return New TextEntity(q.Parameter.ToString & " set")
        End Function

        Private Shared Sub ApplyDoorPara(e As GetDoorSettingEntity, p As DoorSettingRequest.DoorPara)
            Select Case p.Kind
                Case DoorSettingRequest.ParameterType.AntiPassBackLevel
                    e.AntiPassBackINLevel = p.Value : e.AntiPassBackOutLevel = p.Value2
                Case DoorSettingRequest.ParameterType.LockReleaseTime, DoorSettingRequest.ParameterType.DoorOpenDelayTime
                    If p.Value < 1 OrElse p.Value > 65535 Then Throw New ArgumentException(p.Kind.ToString & " out of range")
                    CallByName(e, p.Kind.ToString, CallType.Let, p.Value)
                Case Else
                    CallByName(e, p.Kind.ToString, CallType.Let, p.Value)
                    ' The second value: double/triple badge, or first card needed for lock release.
                    Select Case p.Kind
                        Case DoorSettingRequest.ParameterType.MultipleBadgeTimeZoneIndex, DoorSettingRequest.ParameterType.MultipleBadgeAndPersonalPasswordTimeZoneIndex, DoorSettingRequest.ParameterType.MultipleBadgeAndAdminPasswordTimeZoneIndex
                            CallByName(e, p.Kind.ToString & "_DoubleTriple", CallType.Let, p.Value2)
                        Case DoorSettingRequest.ParameterType.LockReleaseTimeZoneIndex
                            e.LockReleaseTimeZoneIndex_AfterFirstCardNeeded = p.Value2
                    End Select
            End Select
        End Sub
    End Class
End Namespace
