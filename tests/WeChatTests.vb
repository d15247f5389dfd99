Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports Pool
Imports Solledex

''' <summary>
''' The WeChat service as the program joins it: frm_wxsetting connected to the gateway stand-in
''' (stubs/WeChatGateway) on loopback, requests typed on the gateway's console, the screens hosted as
''' MainForm hosts them, with the program started (MainWindow), whose status bar frm_wxsetting writes. Each test
''' has a fresh database and a gateway of its own, its web service on a port of its own (urlser), so a gateway the
''' start script left on port 80 is no matter.
''' </summary>
Public Class WeChatTests
    Implements IDisposable, IClassFixture(Of MainWindow)

    ''' <summary>
    ''' Every test starts its own gateway process with key KEY19; connecting with any other key
    ''' exercises the refusal.
    ''' </summary>
    Private G As New Gateway("KEY19")
    ''' <summary>
    ''' Kept so Dispose can close the screen before the gateway goes away.
    ''' </summary>
    Private Service As frm_wxsetting

    Public Sub New()
        NewDatabase()
    End Sub

    ''' <summary>
    ''' The screen closes before the gateway process is killed; ToList copies the open forms first,
    ''' since closing them changes Application.OpenForms during the loop.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Service IsNot Nothing Then Service.Close()
        G.Dispose()
        For Each F In Application.OpenForms.Cast(Of Form).Where(Function(X) Not TypeOf X Is MainForm).ToList
            F.Close()
        Next
    End Sub

    Private Shared Function Status() As String
        ' The status label is read through MainForm's field, the text frm_wxsetting writes.
        Return CType(Field(Instance(Of MainForm)(), "ToolStripStatusLabel1"), ToolStripStatusLabel).Text
    End Function

    ''' <summary>Starts the service as 启动微信服务 does: a new frm_wxsetting shown, user number and key typed, 连接微信服务器.</summary>
    Private Function Connect(ByVal Key As String, Optional ByVal Heartbeat As Integer = 7000, Optional ByVal Port As Integer = 0) As frm_wxsetting
        ' The host and port are written before the form is created; a non-zero Port sends the
        ' program to another listener.
        Pool.Func.WriteConfig("WeChat/Host", "127.0.0.1")
        Pool.Func.WriteConfig("WeChat/Port", If(Port = 0, G.Port, Port).ToString)
        ' Both the new form and the program's own instance get this gateway's urlser, so web calls
        ' through either reach this test's HTTP port.
        Service = New frm_wxsetting With {.urlser = G.Url}
        Instance(Of frm_wxsetting)().urlser = G.Url
        ' A short heartbeat lets a test see several registrations within its wait.
        CType(Field(Service, "Timer1"), Timer).Interval = Heartbeat
        Service.Show()
        Find(Of TextBox)(Service, "TextBox2").Text = "test"
        Find(Of TextBox)(Service, "TextBox3").Text = Key
        Click(Service, "Button1_Click")
        ' On another port there is no gateway to print the connect line, so nothing is awaited.
        If Port = 0 Then G.WaitFor("program connected")
        Return Service
    End Function

    Private Shared Function Wpm(ByVal Sql As String, ByVal OpenId As String) As Object
        Using C As New MySqlConnection("server=db.example;uid=<DB_USER>;pwd=<DB_PASSWORD>;database=wpm"), Cmd As New MySqlCommand(Sql, C)
            Cmd.Parameters.AddWithValue("@openid", OpenId)
            C.Open()
            Return Cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Builds the console line as command, space, JSON; Ask takes everything before the first space
    ''' as the command name.
    ''' </summary>
    Private Shared Function Applicant(ByVal OpenId As String, ByVal Name As String) As String
        Return "yezhu.regist {""weixin"":""" & OpenId & """,""Name"":""" & Name & """,""Sex"":""男"",""Phone"":""13800000000"",""CreNo"":""440100"",""Department"":""1栋101""}"
    End Function

    ''' <summary>Opens 审核 on the listed application of Name, as the operator selects it in 业主注册申请.</summary>
    Private Shared Function Review(ByVal List As frm_Ownerreg, ByVal Name As String) As frm_Ownerreg2
        ' init reloads the list so new applications appear, and clearing the selection first
        ' leaves only the named row selected; First throws if the name is missing.
        List.init()
        Dim Grid = Find(Of DataGridView)(List, "DataGridView1")
        Grid.ClearSelection()
        Grid.Rows.Cast(Of DataGridViewRow).First(Function(R) CStr(R.Cells("UserName").Value) = Name).Selected = True
        Click(List, "Button3_Click")
        ' Takes the review dialog opened last.
        Return Application.OpenForms.OfType(Of frm_Ownerreg2).Last
    End Function

    <Fact>
    Public Sub TheServiceRunsOnHeartbeatsAndStopsWhenTheKeyIsWrongOrTheGatewayIsGone()
        ' With a 300 ms heartbeat two successive registration replies show the heartbeats
        ' repeating.
        Dim F = Connect("KEY19", 300)
        Assert.Equal("微信服务已启动", Status())
        G.WaitFor("> {""res"":""success"",""cmd"":""server.regist.resp""")
        G.WaitFor("> {""res"":""success"",""cmd"":""server.regist.resp""")
        Assert.False(F.IsDisposed)
        ' Killing the gateway makes the screen close itself; Pump waits for that while window
        ' messages run.
        G.Dispose()
        Assert.True(Pump(Function() F.IsDisposed))
        Assert.Equal("微信服务已停止", Status())
        G = New Gateway("KEY19")
        ' A fresh gateway answers a wrong key with failure, and the screen again closes.
        F = Connect("wrong", 300)
        G.WaitFor("> {""res"":""failure""")
        Assert.True(Pump(Function() F.IsDisposed))
        Assert.Equal("微信服务已停止", Status())
    End Sub

    <Fact>
    Public Sub AnOwnersApplicationIsApprovedWithTheCardPushedOrRejectedAndRemovedFromWpm()
        ' House department 7 and owner 5 with card 1001, whose phone and credential match the
        ' application, give the approval a person to bind.
        DBCommon.ExecuteNonQuery("insert into DepartmentHouse(Department,DType,Did) values(N'1栋\101',1,N'7') insert into Persons(UserID,UserName,CardNo,Sex,Department,DepType,PersonalPhone,CredentialNo) values(5,N'张三','1001',1,N'7',0,'13800000000','440100')")
        Connect("KEY19")
        Assert.Contains("""res"":""success""", G.Ask(Applicant("o1", "张三")))
        G.Ask(Applicant("o2", "李四"))
        ' The wpm_user row for o2 lets the rejection be seen to remove it.
        Wpm("replace into wpm_user(openid) values(@openid)", "o2")
        Dim List = Host(Instance(Of frm_Ownerreg)())
        Assert.Equal({"等待审核", "等待审核"}, Find(Of DataGridView)(List, "DataGridView1").Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells("status").Value).ToArray)

        Dim Approve = Review(List, "张三")
        ' The applicant's row shows the JSON fields in column order.
        Dim Applied = Find(Of DataGridView)(Approve, "DataGridView1").Rows(0)
        Assert.False(Applied.IsNewRow)
        Assert.Equal({"张三", "男", "13800000000", "440100", "1栋101"}, Applied.Cells.Cast(Of DataGridViewCell).Select(Function(C) CStr(C.Value)))
        ' The person selected in the second grid supplies the card 1001 that the audit call
        ' carries.
        Find(Of DataGridView)(Approve, "DataGridView2").Rows(0).Selected = True
        ' Approval raises no message; the gateway's web side receives the audit pass with openid
        ' and card, then the notification.
        Assert.Empty(Click(Approve, "Button1_Click_1"))
        G.WaitFor("HTTP GET /wpm/property/audit/pass?openid=o1&cardNo=1001")
        Assert.Contains("content=first:张三|keyword1:业主注册申请|keyword2:审核通过", G.WaitFor("HTTP GET /wpm/notify/trade?toUser=o1"))
        Assert.Equal(1, Count("wx_yezhu where weixin='o1' and UserID='5' and CardNo='1001' and status=N'审核通过'"))

        Dim Reject = Review(List, "李四")
        ' Rejecting opens a dialog asking for the reason.
        Click(Reject, "Button2_Click_1")
        Dim Reason = Application.OpenForms.OfType(Of frm_Ownerreg3).Last
        ' The reason holds a '#', which reaches the notification's remark unchanged.
        Find(Of TextBox)(Reason, "TextBox1").Text = "资料不符#3"
        Assert.Equal({"信息已推送"}, Click(Reason, "Button1_Click"))
        Assert.Contains("keyword2:被拒绝|remark:拒绝理由：资料不符#3", G.WaitFor("HTTP GET /wpm/notify/trade?toUser=o2"))
        ' Rejection deletes both the local record and the wpm_user row.
        Assert.Equal(0, Count("wx_yezhu where weixin='o2'"))
        ' 0L because count(*) comes back from MySQL as a Long.
        Assert.Equal(0L, Wpm("select count(*) from wpm_user where openid=@openid", "o2"))
        ' The refreshed list keeps the approved application alone, and reviewing it again is
        ' refused.
        Assert.Single(Find(Of DataGridView)(List, "DataGridView1").Rows)
        Find(Of DataGridView)(List, "DataGridView1").Rows(0).Selected = True
        Assert.Equal({"该记录是已审核记录"}, Click(List, "Button3_Click"))
    End Sub

    <Fact>
    Public Sub AVisitorsApplicationIsPushedAndItsWeChatOpensTheDoorOnTheOnlineTerminal()
        Dim Started = Ports.Value
        ' Door 33 is registered for WeChat opening.
        DBCommon.ExecuteNonQuery("insert into wx_terminal(door) values(33)")
        Connect("KEY19")
        G.Ask(Applicant("o3", "张三"))
        ' The visit is approved and notified at once; the note is split at "#$", so "送货#$粤B1"
        ' stores 粤B1 as the car found below.
        Assert.Contains("""res"":""success""", G.Ask("fangke.regist {""weixin"":""o3"",""Name"":""王五"",""Phone"":""137"",""time"":""" & Now.ToString("yyyy-MM-ddTHH:mm:ss") & """,""note"":""送货#$粤B1""}"))
        Assert.Contains("content=first:张三|keyword1:王五的访客权限申请|keyword2:审核通过", G.WaitFor("HTTP GET /wpm/notify/trade?toUser=o3"))
        ' A visitor name with '#' reaches the notification intact.
        G.Ask("fangke.regist {""weixin"":""o3"",""Name"":""王五#2"",""Phone"":""137"",""time"":""" & Now.ToString("yyyy-MM-ddTHH:mm:ss") & """,""note"":""送货#$粤B2""}")
        Assert.Contains("keyword1:王五#2的访客权限申请|keyword2:审核通过", G.WaitFor("HTTP GET /wpm/notify/trade?toUser=o3"))
        ' The card value stored for the visit is what the visitor then submits to bind a WeChat
        ' account.
        Dim OpenId = CStr(DBCommon.ExecuteScalar("select card from wx_fangke where visitorname=N'王五' and UserName=N'张三' and car=N'粤B1'"))
        ' Binds account v3 to that card.
        G.Ask("fangke.submit {""cardNo"":""" & OpenId & """,""weixin"":""v3""}")
        Using T = LineClient.Connect(33, False)
            ' The unbound account v4 is refused.
            Assert.Contains("""res"":""failure""", G.Ask("fangke.auth {""uid"":""33"",""weixin"":""v4""}"))
            Dim Reply As String = Nothing
            Doing(Sub() Reply = G.Ask("fangke.auth {""uid"":""33"",""weixin"":""v3""}"))
            ' The bound account succeeds, and terminal 33 receives a pulse-open command.
            Assert.Contains("""res"":""success""", Reply)
            T.WaitFor("CMD PulseOpenDoor OK")
        End Using
    End Sub

    <Fact>
    Public Sub RepairRequestsAreListedSearchedAndTheirStatusAndResultSaved()
        Connect("KEY19")
        G.Ask(Applicant("o4", "张三"))
        ' The repair request from o4 is listed with the name and phone of o4's application.
        Assert.Contains("""res"":""success""", G.Ask("baoxiu.submit {""weixin"":""o4"",""note"":""水管漏水""}"))
        Dim Screen = Host(Instance(Of frm_baoxiu)())
        Dim Grid = Find(Of DataGridView)(Screen, "DataGridView1")
        Assert.Equal({"张三", "13800000000", "等待维修", "水管漏水"}, {"UserName", "PersonalPhone", "status", "note"}.Select(Function(C) Grid.Rows(0).Cells(C).Value).ToArray)
        Find(Of CheckBox)(Screen, "CheckBox1").Checked = True
        ' Each entry is field index, text and expected row count: searching the finished status
        ' finds none yet, phone and name find the one request.
        For Each Search In {({2, "维修完成", 0}), ({1, "13800000000", 1}), ({0, "张三", 1})}
            Find(Of ComboBox)(Screen, "ComboBox1").SelectedIndex = Search(0)
            Find(Of TextBox)(Screen, "TextBox1").Text = Search(1)
            Click(Screen, "Button1_Click")
            Assert.Equal(Search(2), Grid.Rows.Count)
        Next
        Grid.Rows(0).Selected = True
        ' Index 2 of ComboBox2 is the status that the saved row then shows.
        Find(Of ComboBox)(Screen, "ComboBox2").SelectedIndex = 2
        Find(Of TextBox)(Screen, "TextBox2").Text = "已更换水管"
        Assert.Equal({"保存成功"}, Click(Screen, "Button2_Click"))
        ' Saving sets the status, the result and time2.
        Assert.Equal(1, Count("wx_baoxiu where status=N'维修完成' and result=N'已更换水管' and time2 is not null"))
        Assert.Equal("维修完成", Grid.Rows(0).Cells("status").Value)
    End Sub

    <Fact>
    Public Sub NewsIsPublishedSearchedByTitleAndTimeEditedAndDeletedAndWeChatListsIt()
        Connect("KEY19")
        Dim Screen = Host(Instance(Of frm_zixun)())
        Dim Grid = Find(Of DataGridView)(Screen, "DataGridView1")
        ' Two notices are published.
        For Each News In {({"停水通知", "明日停水"}), ({"停电通知", "周六停电"})}
            Find(Of TextBox)(Screen, "TextBox2").Text = News(0)
            Find(Of TextBox)(Screen, "TextBox3").Text = News(1)
            Assert.Equal({"发布成功"}, Click(Screen, "Button2_Click"))
        Next
        ' "ID":0 asks for the list, which holds both notices with their text.
        Dim Listed = G.Ask("zixun.submit {""ID"":0}")
        Assert.Contains("""title"":""停电通知"",""text"":""周六停电""", Listed)
        Assert.Contains("""title"":""停水通知""", Listed)
        ' Each entry is title filter, date filter, start-day offset, title text and expected rows;
        ' the end date is Max(0, offset), so {False,True,1,"",0} searches tomorrow to tomorrow and
        ' finds nothing.
        For Each Search In {({True, False, 0, "停电", 1}), ({False, True, -1, "", 2}), ({False, True, 1, "", 0}), ({True, True, 0, "停水", 1})}
            Find(Of CheckBox)(Screen, "CheckBox1").Checked = Search(0)
            Find(Of CheckBox)(Screen, "CheckBox2").Checked = Search(1)
            Find(Of DateTimePicker)(Screen, "DateTimePicker1").Value = Today.AddDays(Search(2))
            Find(Of DateTimePicker)(Screen, "DateTimePicker2").Value = Today.AddDays(Math.Max(0, Search(2)))
            Find(Of TextBox)(Screen, "TextBox1").Text = Search(3)
            Click(Screen, "Button1_Click")
            Assert.Equal(Search(4), Grid.Rows.Count)
        Next
        ' After the last search the water notice is the single row, and selecting it loads its
        ' text.
        Grid.Rows(0).Selected = True
        Assert.Equal("明日停水", Find(Of TextBox)(Screen, "TextBox3").Text)
        Find(Of TextBox)(Screen, "TextBox3").Text = "后日停水"
        Assert.Equal({"修改成功"}, Click(Screen, "Button3_Click"))
        Assert.Equal(1, Count("wx_zixun where title=N'停水通知' and text=N'后日停水'"))
        ' After the edit the grid again lists both notices, so the other one can be found and
        ' selected.
        Grid.Rows.Cast(Of DataGridViewRow).First(Function(R) R.Cells("title").Value = "停电通知").Selected = True
        Assert.Equal({"确定删除该资讯吗?"}, Click(Screen, "Button4_Click", DialogResult.Yes))
        Assert.Equal({"停水通知"}, Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells("title").Value).ToArray)
    End Sub

    <Fact>
    Public Sub ABillIsAnsweredWithTheDiscountedFeesAndAWeChatPaymentIsRecordedAndListed()
        ' House 101 is 80 m² with ratio 1 at rate 2.5 and a 0.9 fee factor: 80 × 2.5 × 1 × 0.9 =
        ' 180, the group01 in the reply.
        DBCommon.ExecuteNonQuery("insert into DepartmentHouse(Department,DType,Did) values(N'1栋\101',1,N'7') insert into House(HNo,Department,DepType,HSize,HFeeRatio) values(N'101',N'7',0,80,1) " &
            "insert into FeeHouse(FID,FName,FValue) values(1,N'住宅',2.5) insert into Persons(UserID,UserName,Department,DepType) values(6,N'张三',N'7',0) " &
            "insert into wx_yezhu(UserID,UserName,weixin,status) values(N'6',N'张三',N'o6',N'审核通过') update wx_option set fee=N'0.9',water=N'3',elec=N'0.6'")
        Connect("KEY19")
        ' group02 and group03 give the water and electricity prices set in wx_option.
        Assert.Contains("""group01"":""180"",""group02"":""3"",""group03"":""0.6""", G.Ask("zhangdan.init {""weixin"":""o6""}"))
        ' The payment carries group values as amounts and time1x dates as expiry dates.
        Assert.Contains("""res"":""success""", G.Ask("zhangdan.submit {""weixin"":""o6"",""time11"":""2027-01-31"",""time02"":""2026-11-01"",""time12"":""2026-11-30"",""time03"":""2026-11-01"",""time13"":""2026-11-30"",""group01"":""180"",""group02"":""30"",""group03"":""60""}"))
        Dim Grid = Find(Of DataGridView)(Host(Instance(Of frm_zhangdan)()), "DataGridView1")
        ' Three rows, amounts with two decimals, expiry dates from time11, time12 and time13.
        Assert.Equal({"101 物业费 180.00 2027-01-31", "101 水费 30.00 2026-11-30", "101 电费 60.00 2026-11-30"},
                     Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) String.Join(" ", R.Cells("HNo").Value, R.Cells("FeeName").Value, R.Cells("Amount").Value, CDate(R.Cells("ExpireDate").Value).ToString("yyyy-MM-dd"))).ToArray)
    End Sub

    <Fact>
    Public Sub TheVisitorApplicationsAreSearchedFourWaysAndAWeChatDoorIsAddedAndRemoved()
        ' Two applications with different hosts, visitors and phones, plus terminal 41; loading
        ' the terminals lets ComboBox2 offer it.
        DBCommon.ExecuteNonQuery("insert into wx_fangke(UserName,weixin,PersonalPhone,visitorname,visitorphone,note,car,card) values(N'张三','o7','13800000000',N'王五','137',N'送货',N'粤B1','c1') " &
            "insert into wx_fangke(UserName,weixin,PersonalPhone,visitorname,visitorphone,note,car,card) values(N'李四','o8','13900000000',N'赵六','136',N'拜访',N'','c2') insert into Terminal(TerminalID,TerminalName,Department,Note) values(41,N'东门',N'',N'')")
        Terminal.LoadTerminalFromDB()
        Dim Screen = Host(Instance(Of frm_fangke)())
        Dim Grid = Find(Of DataGridView)(Screen, "DataGridView1")
        Assert.Equal(2, Grid.Rows.Count)
        Find(Of CheckBox)(Screen, "CheckBox1").Checked = True
        ' Indexes 0 to 3 search host name, host phone, visitor name and visitor phone; for example
        ' index 3 with "136" finds the second application's visitor.
        For Each Search In {({0, "张三", "王五"}), ({1, "13900000000", "赵六"}), ({2, "王五", "王五"}), ({3, "136", "赵六"})}
            Find(Of ComboBox)(Screen, "ComboBox1").SelectedIndex = Search(0)
            Find(Of TextBox)(Screen, "TextBox1").Text = Search(1)
            Click(Screen, "Button1_Click")
            Assert.Equal({Search(2)}, Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells("visitorname").Value).ToArray)
        Next
        ' Terminal 41 is picked by value; adding it stores a WeChat door that fangkedoorid then
        ' reports.
        Find(Of ComboBox)(Screen, "ComboBox2").SelectedValue = "41"
        Click(Screen, "Button2_Click")
        Dim Doors = Find(Of DataGridView)(Screen, "DataGridView2")
        Assert.Equal(41, Doors.Rows(0).Cells("door").Value)
        Assert.True(DBStore.fangkedoorid(41))
        Doors.Rows(0).Selected = True
        ' Removing the selected door clears the grid and the stored door.
        Click(Screen, "Button3_Click")
        Assert.Empty(Doors.Rows)
        Assert.False(DBStore.fangkedoorid(41))
    End Sub

    <Fact>
    Public Sub AMalformedRequestIsAnsweredFailureAndAnUnknownCommandIsIgnored()
        Connect("KEY19")
        ' Truncated JSON is answered with failure.
        Assert.Contains("""res"":""failure""", G.Ask("yezhu.regist {""weixin"":"))
        ' The unknown command is sent without waiting for a reply; the next application still
        ' being served shows the connection survived.
        G.Send("foo.bar {}")
        Assert.Contains("""res"":""success""", G.Ask(Applicant("o9", "张三")))
        Assert.Equal(1, Count("wx_yezhu"))
    End Sub

    <Fact>
    Public Sub AFrameWithABadLengthIsDroppedAndARequestSplitAcrossTwoReadsIsServed()
        ' A loopback listener on a free port takes the gateway's place, so the test writes raw
        ' frames to the program.
        Dim L As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        L.Start()
        Connect("KEY19", Port:=CType(L.LocalEndpoint, Net.IPEndPoint).Port)
        ' Stopping the listener after the accept refuses further connections.
        Using C = L.AcceptTcpClient(), S = C.GetStream
            L.Stop()
            Dim Json = Text.Encoding.UTF8.GetBytes("{""cmd"":""yezhu.regist"",""seq"":""7"",""content"":{""weixin"":""o10"",""Name"":""张三""}}")
            ' The 4-byte big-endian length counts itself plus the JSON; this JSON is short enough
            ' for the low byte alone.
            Dim Frame = {CByte(0), CByte(0), CByte(0), CByte(Json.Length + 4)}.Concat(Json).ToArray
            ' A frame declaring length 2, shorter than its own header, followed by two bytes, is
            ' dropped.
            S.Write({0, 0, 0, 2, 65, 66}, 0, 6)
            ' A condition that never holds makes Pump wait 500 ms with messages running, so the
            ' pieces arrive in separate reads.
            Pump(Function() False, 500)
            ' The first 10 bytes are the header and 6 JSON bytes; the rest follows after the
            ' pause.
            S.Write(Frame, 0, 10)
            Pump(Function() False, 500)
            S.Write(Frame, 10, Frame.Length - 10)
            Assert.True(Pump(Function() C.Available > 0))
            Dim Reply(C.Available - 1) As Byte
            S.Read(Reply, 0, Reply.Length)
            ' The reply body is read from after the 4-byte header, its byte count taken from the
            ' low length byte.
            Assert.Equal("{""cmd"":""yezhu.regist.resp"",""seq"":""7"",""res"":""success""}", Text.Encoding.UTF8.GetString(Reply, 4, Reply(3)))
            Assert.Equal(1, Count("wx_yezhu where weixin='o10'"))
        End Using
    End Sub

    <Fact>
    Public Sub TheWeChatRegistrationOffersProvinceCityAndAreaAndMailsTheRequest()
        SaveEmail(SmtpPort, {})
        Dim Screen As New frm_weixinreg
        Screen.Show()
        Dim Boxes = {"cmbProvince", "cmbCity", "cmbArea"}.Select(Function(N) Find(Of ComboBox)(Screen, N)).ToArray
        ' Before any choice the boxes hold 34, 1 and 16 items; after choosing they hold 34, 21 and
        ' 12.
        Assert.Equal({34, 1, 16}, Boxes.Select(Function(B) B.Items.Count).ToArray)
        For Each Choice In {({0, "广东省"}), ({1, "广州市"}), ({2, "天河区"})}
            Boxes(Choice(0)).SelectedIndex = Boxes(Choice(0)).FindStringExact(Choice(1))
        Next
        Assert.Equal({34, 21, 12}, Boxes.Select(Function(B) B.Items.Count).ToArray)
        For Each Entry In {({"txtCompanyName", "阳光物业19"}), ({"txtUser", "王五"}), ({"txtPhone", "13800000000"}), ({"txtAddress", "天河路1号"})}
            Find(Of TextBox)(Screen, Entry(0)).Text = Entry(1)
        Next
        Assert.Equal({"发送成功"}, Click(Screen, "btnSend_Click"))
        ' Picks the mail to the registration address that holds the company line.
        Dim Sent = Mails("register@vendor.example").Single(Function(M) M.Contains("公司名称:阳光物业19<br />"))
        Assert.Contains("所在地区:广东省广州市天河区(440106)<br />", Sent)
        ' The request code sent is the disk serial number.
        Assert.Contains("注册申请码:" & Para.GetDiskSerialNo & "<br />", Sent)
    End Sub
End Class

''' <summary>The gateway stand-in as a process: its console lines in, its printed lines out.</summary>
Public Class Gateway
    Implements IDisposable
    ''' <summary>
    ''' Two free ports: one for the program's socket connection, one for the web service.
    ''' </summary>
    Public ReadOnly Port As Integer = FreePort(), Http As Integer = FreePort()
    Private ReadOnly P As Process
    Private ReadOnly Input As IO.StreamWriter
    Private ReadOnly Lines As New Concurrent.BlockingCollection(Of String)

    Public Sub New(ByVal Key As String)
        ' The gateway's DLL is found relative to the test output folder.
        Dim Dll = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../stubs/WeChatGateway/bin/Debug/net10.0/WeChatGateway.dll")
        P = Process.Start(New ProcessStartInfo("dotnet", """" & Dll & """ --port " & Port & " --http " & Http & " --appid test --key " & Key) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
        ' Each printed line is queued for WaitFor; the Nothing raised at end of output is skipped.
        AddHandler P.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then Lines.Add(e.Data)
        P.BeginOutputReadLine()
        ' UTF-8 without a byte-order mark, so the first command is not prefixed with BOM bytes;
        ' AutoFlush sends every line at once.
        Input = New IO.StreamWriter(P.StandardInput.BaseStream, New Text.UTF8Encoding(False)) With {.AutoFlush = True}
        ' The constructor returns only after the gateway reports it is listening.
        WaitFor("listening")
    End Sub

    ''' <summary>The web service's address (urlser) on this gateway: service.example as the hosts file has it, on its own port.</summary>
    Public ReadOnly Property Url As String
        Get
            Return "http://service.example:" & Http & "/wpm"
        End Get
    End Property

    Public Sub Send(ByVal Line As String)
        Input.WriteLine(Line)
    End Sub

    ''' <summary>Types a request on the console and returns the program's reply as the gateway printed it.</summary>
    Public Function Ask(ByVal Line As String) As String
        Send(Line)
        ' Replies print as "< " plus JSON starting with the command and ".resp"; for "zixun.submit
        ' {...}" it waits for `< {"cmd":"zixun.submit.resp"`.
        Return WaitFor("< {""cmd"":""" & Line.Split(" "c)(0) & ".resp""")
    End Function

    ''' <summary>The first printed line from here on that holds Text; the program's window messages run meanwhile.</summary>
    Public Function WaitFor(ByVal Text As String) As String
        ' 20-second deadline; lines that do not match are taken off the queue and lost, so a later
        ' WaitFor cannot see them.
        Dim Deadline = Now.AddSeconds(20), L As String = Nothing
        Do
            ' DoEvents keeps the program's forms and timers running, since they share the test
            ' thread.
            Application.DoEvents()
            If Lines.TryTake(L, 20) AndAlso L.Contains(Text) Then Return L
        Loop While Now < Deadline
        ' Assert.Fail throws, so the Return after it is never reached.
        Assert.Fail("The gateway printed no line with " & Text)
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process is killed only while still running, and WaitForExit makes it gone before the
        ' next gateway starts.
        If Not P.HasExited Then P.Kill() : P.WaitForExit()
    End Sub
End Class
