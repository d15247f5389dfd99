Imports System.Windows.Forms
Imports Pool
Imports SemacV14.Request
Imports SemacV14.Service
Imports Solledex

''' <summary>
''' The terminal layer as the program joins it (MainForm's start-up: WelsarexEventCenter.ini, the
''' terminal listener, the cloud server), with terminals and remote clients speaking the stand-ins'
''' line protocols over loopback. Each test has a fresh database and terminal IDs of its own.
''' </summary>
Public Class TerminalTests
    Implements IDisposable
    ''' <summary>
    ''' The config file is read once per test. Dispose writes it back, so changes such as
    ''' DeleteMonth do not reach other tests.
    ''' </summary>
    Private ReadOnly Config As String = IO.File.ReadAllText(ConfigFile)

    ''' <summary>
    ''' A new instance per test gives each test its own database. Ports.Value is read only for the
    ''' effect of evaluating it.
    ''' </summary>
    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.WriteAllText(ConfigFile, Config)
    End Sub

    ''' <summary>
    ''' Camera goes into CameraIN. Left empty, the door has no camera for snapshots.
    ''' </summary>
    Private Shared Sub AddDoor(ByVal DoorID As Integer, ByVal Tid As Integer, ByVal Index As Integer, Optional ByVal Camera As String = "")
        DBCommon.ExecuteNonQuery(String.Format("insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType,CameraIN,CameraOut,Note,DefaultCamera) values({0},N'东门',{1},{2},0,'{3}','','',0)", DoorID, Tid, Index, Camera))
    End Sub

    ''' <summary>
    ''' The person's card runs from 20200101 to 20990101 with state 1. The second insert grants
    ''' access to DoorID.
    ''' </summary>
    Private Shared Sub AddPerson(ByVal UserID As Integer, ByVal Card As String, ByVal DoorID As Integer)
        DBCommon.ExecuteNonQuery(String.Format("insert into Persons(UserID,UserName,CardNo,CheckExpire,CardExpireFrom,CardExpireDate,CardState,PersonalPassword,LiftGroup,Department,DepType) values({0},N'张三','{1}',0,'20200101','20990101',1,'',0,'3',1) insert into PersonDoorAccession(UserID,DoorID) values({0},{2})", UserID, Card, DoorID))
    End Sub

    ''' <summary>Runs one command through ExecuteOneCommand and waits for its result.</summary>
    Private Shared Function Run(ByVal Request As SemacV14.IRequest) As ExecuteArgz
        ' The channel is looked up by terminal ID. SendAndReceive blocks until the reply or a
        ' timeout, and the returned args carry IsCompleted and ErrorMessage.
        Return New ExecuteOneCommand(New ExecuteArgz(Terminal.GetChannelID(Request.TerminalID), Request)).SendAndReceive
    End Function


    <Fact>
    Public Sub ATerminalConnectsOnlineWithDefaultGroupsAndGoesOfflineOnDisconnect()
        Using T = LineClient.Connect(11)
            ' While connected, the terminal's row is online with model S1.
            Dim Row = Terminal.Copy.Select("TerminalID='11'")(0)
            Assert.Equal("在线", Row("Status"))
            Assert.Equal("S1", Row("ModelName"))
        End Using
        ' Disposing the client disconnects it, which sets the row offline and clears its
        ' ChannelID.
        Dim Off = Terminal.Copy.Select("TerminalID='11'")(0)
        Assert.Equal("离线", Off("Status"))
        Assert.Equal("", Off("ChannelID"))
    End Sub

    <Fact>
    Public Sub ACardSwipeIsSavedToDoorLogWithItsSnapshot()
        AddDoor(1201, 12, 1, "10.0.0.8")
        AddPerson(5, "12345678", 1201)
        Using T = LineClient.Connect(12)
            ' The card is registered on the terminal first, so the swipe that follows is granted.
            Assert.True(Run(New RegisterModifyUserDataRequest(12) With {.UserID = 5, .CardNo = "12345678", .EnabledStatus = True, .Group01 = 251}).IsCompleted)
            T.Send("SWIPE 1 12345678 IN")
            Assert.StartsWith("LOG 1 1 CardAccessGranted 5", T.WaitFor("LOG "))
            ' The terminal acknowledges the real-time record, and only then is the DoorLog row
            ' read.
            T.WaitFor("CMD RealtimeTransactionAck OK")
            Dim Log = DBCommon.GetDatatable("select * from DoorLog where TerminalID=12").Rows(0)
            Assert.Equal({5, "12345678", "刷卡开门", "进", "刷卡", 1}, {Log("UserID"), Log("CardNo"), Log("EventAlarmCode"), Log("InOutIndication"), Log("VerificationSource"), Log("DepType")})
            ' The snapshot is saved separately from the log, so the count is polled rather than
            ' read once.
            Assert.True(Until(Function() Count("DoorCaptured where TerminalID=12 and UserID=5 and LogIndex=1") = 1))
            Dim Jpeg = CType(DBCommon.ExecuteScalar("select CapturedImage from DoorCaptured"), Byte())
            ' FF D8 is the JPEG start-of-image marker.
            Assert.True(Jpeg(0) = &HFF AndAlso Jpeg(1) = &HD8)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnknownCardIsLoggedWithoutAPersonAndADoorWithoutCameraGetsNoSnapshot()
        AddDoor(1301, 13, 1)
        Using T = LineClient.Connect(13, False)
            T.Send("SWIPE 1 777")
            Assert.StartsWith("LOG 1 2 UnknownCard 0", T.WaitFor("LOG "))
            Assert.True(Until(Function() Count("DoorLog where TerminalID=13 and UserID=0 and CardNo='777' and EventAlarmCode=N'未登记卡'") = 1))
            ' The half second gives any snapshot time to be written before checking that none was.
            Threading.Thread.Sleep(500)
            Assert.Equal(0, Count("DoorCaptured"))
        End Using
    End Sub

    <Fact>
    Public Sub ABatchInTheProgressWindowDownloadsLogsAndControlsLocks()
        ' Door 0 gives the person no door right, and the swipe below is logged as 无通行权限.
        AddPerson(31, "3131", 0)
        Using T = LineClient.Connect(14, False)
            Assert.True(Run(New RegisterModifyUserDataRequest(14) With {.UserID = 31, .CardNo = "3131", .EnabledStatus = True}).IsCompleted)
            T.Send("SWIPE 2 3131") : T.Send("ALARM 3 DoorForcedOpen")
            Assert.True(Until(Function() Count("DoorLog where TerminalID=14") = 2))
            ' The real-time rows are deleted, so the rows counted after the batch come only from
            ' the downloaded log.
            DBCommon.ExecuteNonQuery("delete from DoorLog")
            Doing(Sub() Executor.CreateForm(New List(Of ExecuteArgz) From {New ExecuteArgz(Terminal.GetChannelID(14), New CommonRequest(14, SemacV14.Define.CommandType.DOWNLOAD_DOOR_LOG))}).ShowDialog())
            Assert.Equal(2, Count("DoorLog where TerminalID=14"))
            Assert.Equal(1, Count("DoorLog where EventAlarmCode=N'门被强行打开' and DoorNo=3"))
            Assert.Equal(1, Count("DoorLog where UserID=31 and EventAlarmCode=N'无通行权限' and InOutIndication=N'进'"))
            ' Forces door 2 of terminal 14 open as a single door.
            Doing(Sub() RemoteControlClass.RelayControlDoor(New List(Of Integer) From {14}, RelayRemoteControlForDoorLockRequest.LockState.ForceOpen, RemoteControlClass.RelayControlDoorType.SingleDoor, New List(Of Integer) From {2}))
            T.WaitFor("CMD RelayRemoteControlForDoorLock OK Door 2 ForceOpen")
        End Using
    End Sub

    <Fact>
    Public Sub ABatchForATerminalThatDisconnectedEndsItsRowWithTheError()
        Dim Channel As String
        Using T = LineClient.Connect(15, False)
            ' The channel is taken while connected. The client is then disconnected before the
            ' batch is built.
            Channel = Terminal.GetChannelID(15)
        End Using
        Dim Frm As Form = Nothing
        ' Frm is declared first so the completion callback can close the window it belongs to.
        Frm = Executor.CreateForm(New List(Of ExecuteArgz) From {New ExecuteArgz(Channel, New UserDeletionRequest(15, 1)), New ExecuteArgz(Channel, New UserDeletionRequest(15, 2))}, Sub() Frm.Close())
        Using Frm
            Frm.ShowDialog()
            Assert.Equal("执行完成", Frm.Text)
            ' The row's note shows the send error for the terminal that has gone.
            Assert.Equal("Error:Terminal not connected", Frm.Controls.Find("lbl_Note", True)(0).Text)
        End Using
    End Sub

    ''' <summary>A row listens from its creation: a reply of the terminal's that comes before the row's first send is not its own.</summary>
    <Fact>
    Public Sub ARowOfTheProgressWindowTakesNoReplyBeforeItsFirstCommand()
        Using T = LineClient.Connect(21, False), Main As New Form
            ' The row is made before the other command runs. The reply to user 8 therefore arrives
            ' while the row already listens, and the row must still report success for its own
            ' user 7.
            Dim Row As New AsyncExecuteControl(New List(Of ExecuteArgz) From {New ExecuteArgz(Terminal.GetChannelID(21), New RegisterModifyUserDataRequest(21) With {.UserID = 7, .CardNo = "7"})}, 21)
            Assert.True(Run(New RegisterModifyUserDataRequest(21) With {.UserID = 8, .CardNo = "8"}).IsCompleted)
            Main.Show()
            Main.Controls.Add(Row)
            Dim Note = Find(Of Label)(Row, "lbl_Note")
            ' Pump processes messages until the note begins with 执行成功. The note's text is the
            ' failure message.
            Assert.True(Pump(Function() Note.Text.StartsWith("执行成功")), Note.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ASingleCommandWithoutAnAnswerTimesOut()
        Using T = LineClient.Connect(16, False)
            Dim Ea = Run(New CommonRequest(16, SemacV14.Define.CommandType.DownloadRawLogs))
            ' The terminal does not answer this command, so the result is not completed and
            ' carries "TimeOut".
            Assert.Equal({False, "TimeOut"}, {Ea.IsCompleted, Ea.ErrorMessage})
        End Using
    End Sub

    <Fact>
    Public Sub ExeCommandOpensADoorAndDeletesUsersOnEveryOnlineTerminal()
        AddDoor(1701, 17, 2)
        AddDoor(1702, 99, 1)
        Using T = LineClient.Connect(17, False), U = LineClient.Connect(18, False)
            Assert.True(ExeCommand.OpenDoor(1701))
            T.WaitFor("CMD PulseOpenDoor OK Door 2 opened")
            ' Door 1702 belongs to a terminal that is not connected, and 4242 is no door, so both
            ' opens return False.
            Assert.False(ExeCommand.OpenDoor(1702))
            Assert.False(ExeCommand.OpenDoor(4242))
            For Each Tid In {17, 18}
                Assert.True(Run(New RegisterModifyUserDataRequest(Tid) With {.UserID = 7, .CardNo = "7"}).IsCompleted)
            Next
            ' User 7 was registered on both terminals, and the deletion reaches each online one.
            Doing(Sub() ExeCommand.DeleteUser(New List(Of UInteger) From {7}))
            T.WaitFor("CMD UserDeletion OK User 7 deleted")
            U.WaitFor("CMD UserDeletion OK User 7 deleted")
        End Using
    End Sub

    <Fact>
    Public Sub ARemoteClientLogsInListsTerminalsOpensADoorAndGetsTheDatabase()
        AddDoor(1901, 19, 1)
        Using T = LineClient.Connect(19, False), C As New LineClient(Ports.Value(1))
            C.WaitFor("HELLO CloudServer")
            C.Send("LOGIN admin wrong")
            C.WaitFor("ERR account or password wrong")
            C.Send("LOGIN admin")
            C.WaitFor("OK LOGIN admin")
            C.Send("TERMINALS")
            ' The terminal list reports terminal 19 as online.
            Assert.Contains("IsOnline=True", C.WaitFor("TerminalID=19"))
            C.Send("OPEN 1901")
            C.WaitFor("OK 0 Success")
            T.WaitFor("CMD PulseOpenDoor OK Door 1 opened")
            C.Send("DBINFO")
            ' DBINFO replies with the name of the current database.
            Assert.Contains(Func.GetNodeValue("Connection/DatabaseName"), C.WaitFor("OK "))
        End Using
    End Sub

    <Fact>
    Public Sub AutoSyncRegistersActivePersonsWithTheirGroupsAndRemovesUnknownIDs()
        AddDoor(2001, 20, 1)
        AddPerson(21, "2121", 2001)
        Using Ctl As New AutoSyncPersonControl, T = LineClient.Connect(20)
            ' User 99 is on the terminal but not in Persons. The sync deletes it and registers
            ' person 21.
            Assert.True(Run(New RegisterModifyUserDataRequest(20) With {.UserID = 99, .CardNo = "99"}).IsCompleted)
            AutoSyncPersonControl.ExecuteAtOnce()
            T.WaitFor("CMD UserDeletion OK User 99 deleted")
            T.WaitFor("CMD RegisterModifyUserData OK User 21 registered")
            T.Send("SWIPE 1 2121")
            ' The granted swipe shows the sync gave person 21 the groups for door 2001.
            Assert.StartsWith("LOG 1 1 CardAccessGranted 21", T.WaitFor("LOG "))
        End Using
    End Sub

    <Fact>
    Public Sub EachAutoSyncRunSendsOnlyTheRequestsItFound()
        AddDoor(2201, 22, 1)
        AddPerson(31, "3131", 2201)
        AddPerson(32, "3232", 2201)
        Using Ctl As New AutoSyncPersonControl, T = LineClient.Connect(22)
            For Each RunNo In {1, 2}
                ' A run of this control, as its timer runs it; a swipe afterwards marks its end.
                OnTimer(Ctl, "DoWork")
                T.Send("SWIPE 1 3131")
                Dim Registered As Integer = 0, Line As String
                Do
                    ' Any next line is taken. Registrations are counted until the swipe's LOG line
                    ' closes the run.
                    Line = T.WaitFor("")
                    If Line.StartsWith("CMD RegisterModifyUserData OK") Then Registered += 1
                Loop Until Line.StartsWith("LOG ")
                ' Both runs register exactly the two persons, so the second run does not resend
                ' the first run's requests.
                Assert.Equal(2, Registered)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SnapshotsOlderThanTheConfiguredMonthsAreDeleted()
        Func.WriteConfig("CapturedImage/DeleteMonth", "6")
        ' Rows dated seven and five months back, as yyyyMMdd. With a limit of six months only
        ' LogIndex 1 is too old.
        DBCommon.ExecuteNonQuery("insert into DoorCaptured([DateTime],TerminalID,DoorNo,LogIndex,UserID) values('" & Now.AddMonths(-7).ToString("yyyyMMdd") & "',1,1,1,0) insert into DoorCaptured([DateTime],TerminalID,DoorNo,LogIndex,UserID) values('" & Now.AddMonths(-5).ToString("yyyyMMdd") & "',1,1,2,0)")
        Using Ctl As New DeleteCapturedImageControl
            ' The control deletes on its own once created, so the count is polled.
            Assert.True(Until(Function() Count("DoorCaptured") = 1))
            Assert.Equal(2, CInt(DBCommon.ExecuteScalar("select LogIndex from DoorCaptured")))
        End Using
    End Sub
End Class
