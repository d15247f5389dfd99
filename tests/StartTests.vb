Imports System.Reflection
Imports System.Windows.Forms
Imports Pool
Imports Solledex
Imports Solledex.DBData

''' <summary>
''' The program's start: the data update (DBHelp), the login (frm_Logon) and the start-up settings (ini),
''' each on a fresh database.
''' </summary>
Public Class StartTests
    Implements IDisposable
    ''' <summary>
    ''' Name of the environment variable that marks the child run of
    ''' WithoutTheDatabaseTheStartSaysSoAndEnds. Its value is the path of the file where the child
    ''' writes the message it was shown.
    ''' </summary>
    Private Const ChildRun As String = "START_WITHOUT_DATABASE"

    ''' <summary>
    ''' xunit makes a new instance for each test, so every test here starts on a database of its
    ''' own. Ports.Value is read only for the effect of evaluating it, and the local is never used.
    ''' </summary>
    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
    End Sub

    ''' <summary>
    ''' Puts back process-wide state that the tests change: the logon as admin, with the cached
    ''' rights cleared, and the temp-car sector and key on MifareCenter, which the card-reader test
    ''' changes through ini.DoIni.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        LogOnAs(New UserEntity With {.UserName = "admin"})
        MifareCenter.SetSectorOfTempCar(1)
        MifareCenter.SetPasswordOfTempCar("FFFFFFFFFFFF")
    End Sub

    ''' <summary>Para keeps the logged-on role's rights for the life of the process, as one logon does; each logon here starts afresh.</summary>
    Friend Shared Sub LogOnAs(ByVal User As UserEntity)
        Para.LogonUser = User
        ' Para's private static rights caches are reset by reflection. The table goes to Nothing
        ' and the dictionary is emptied, so the next rights check loads the new user's role. If
        ' either field is renamed, GetField returns Nothing and SetValue throws.
        GetType(Para).GetField("_UserAccessionTable", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        GetType(Para).GetField("_AccessionDic", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, New Dictionary(Of Integer, AppAccession))
    End Sub

    ''' <summary>Points Connection/* at a new database that has nothing in it, as the start script creates it.</summary>
    Friend Shared Sub EmptyDatabase()
        ' "N" formats the GUID as 32 hex digits without hyphens, and the first 12 are kept. The
        ' result is a 13-character name that starts with a letter, for example "E3f2a9c01b7d4",
        ' and it is new on each call.
        Dim Name As String = "E" & Guid.NewGuid.ToString("N").Substring(0, 12)
        UseStandIn()
        ' The database is created before Connection/DatabaseName names it, so later DBCommon calls
        ' that follow the config reach the new, empty database.
        DBCommon.ExecuteNonQuery("CREATE DATABASE [" & Name & "]")
        Func.WriteConfig("Connection/DatabaseName", Name)
    End Sub

    <Fact>
    Public Sub ANewDatabaseGetsTheSchemaAndSeedRowsAndAnExistingOneKeepsItsData()
        EmptyDatabase()
        ' "0" marks the database as not yet updated. The test then expects DBHelp.ini to write "1"
        ' back once it has built the schema.
        Func.WriteConfig("Application/IsDatabaseUpdated", "0")
        DBHelp.ini()
        Assert.Equal("1", Func.GetNodeValue("Application/IsDatabaseUpdated"))
        ' The seed expected on an empty database is the user admin and role 1 named 默认角色.
        ' ExecuteScalar returns the first column of the first row.
        Assert.Equal("admin,默认角色", DBCommon.ExecuteScalar("select UserName from Users") & "," & DBCommon.ExecuteScalar("select RoleName from Roles where RoleID=1"))
        ' 数据库设置 changed the connection: the next start completes the database and keeps what is in it
        DBCommon.ExecuteNonQuery("insert into House(HNo) values(N'1-101') update Users set Password=N'x' update Roles set RoleName=N'物业' drop table Visitor")
        ' The flag is reset so the second DBHelp.ini runs on a database that already has rows,
        ' changed values and a missing Visitor table.
        Func.WriteConfig("Application/IsDatabaseUpdated", "0")
        DBHelp.ini()
        ' Expected "1,x,物业,0": the House row survives, and the changed password and role name are
        ' not overwritten by the seed. Visitor exists again, empty.
        Assert.Equal("1,x,物业,0", Count("House") & "," & DBCommon.ExecuteScalar("select Password from Users") & "," & DBCommon.ExecuteScalar("select RoleName from Roles") & "," & Count("Visitor"))
    End Sub

    ''' <summary>In the tests' application domain the restart is refused (SettingsTests); the next start's DBHelp follows.</summary>
    <Fact>
    Public Sub AfterAFactoryResetTheNextStartBringsTheDefaultRoleBack()
        ' The flag starts as it is after a completed update, so the default role's return does not
        ' come from this test writing "0".
        Func.WriteConfig("Application/IsDatabaseUpdated", "1")
        Using Screen As New frm_SysPara
            Screen.Show()
            ' Runs the reset handler and answers its confirmation box with Yes.
            Click(Screen, "btnSetDefault_Click", DialogResult.Yes)
        End Using
        ' After the factory reset no role is left at all.
        Assert.Equal(0, Count("Roles"))
        DBHelp.ini()
        Assert.Equal(1, Count("Roles where RoleID=1"))
    End Sub

    ''' <summary>
    ''' Each window that shows and is not behind a dialog goes to Act once, until the timer is disposed; message boxes
    ''' (Screens.Click answers them) and the windows in Skip aside.
    ''' </summary>
    Friend Shared Function Operate(ByVal Act As Action(Of Form), ParamArray Skip As Form()) As Timer
        ' A Windows Forms timer, so Tick runs on the UI thread only while a message loop is
        ' pumping, such as inside ShowDialog or DoEvents. The poll is every 50 ms.
        Dim Watch As New Timer With {.Interval = 50}
        ' windows already showing (other tests' hosts) are not the operator's to answer
        Dim Open = Application.OpenForms.Cast(Of Form).Where(Function(X) X.Visible).Concat(Skip).ToList
        ' Enabled skips a window disabled under a modal dialog, so only the topmost one is acted
        ' on. ToList takes a snapshot, because Act may close forms while the loop runs.
        AddHandler Watch.Tick, Sub()
                                   For Each F In Application.OpenForms.Cast(Of Form).Where(Function(X) X.Visible AndAlso X.Enabled AndAlso X.TopLevel AndAlso Not Open.Contains(X) AndAlso X.GetType.Name <> "MessageBoxForm").ToList
                                       Act(F)
                                       ' a closed dialog stays visible until its modal loop ends
                                       Open.Add(F)
                                   Next
                               End Sub
        ' The caller owns the returned timer. Disposing it, as the Using blocks do, is the only
        ' thing that stops the polling.
        Watch.Start()
        Return Watch
    End Function

    ''' <summary>The registration prompt is noted and closed (暂不注册) as it shows.</summary>
    Friend Shared Sub ClosePrompt(ByVal F As Form, ByVal Seen As List(Of String))
        ' Other forms pass through untouched, so this can sit inside an Operate callback next to
        ' other handling.
        If Not TypeOf F Is frm_LogonReg Then Return
        ' The prompt's title is recorded so the caller can assert which prompts appeared and in
        ' what order.
        Seen.Add(F.Text)
        ' Declining the registration lets the window that raised the prompt carry on.
        Find(Of Button)(F, "btnCancel").PerformClick()
    End Sub

    ''' <summary>
    ''' Returns the messages shown by clicking OK, followed by the logon window's DialogResult name.
    ''' An accepted logon gives just {"OK"}. A refusal gives the message and then "None", because
    ''' the window stays open.
    ''' </summary>
    Private Shared Function LogOn(ByVal UserName As String, ByVal Password As String) As List(Of String)
        Dim Prompts As New List(Of String)
        ' The operator starts before frm_Logon is made, so the registration prompt raised while
        ' the window shows is answered and recorded.
        Using Watch = Operate(Sub(F) ClosePrompt(F, Prompts)), Screen As New frm_Logon
            Screen.Show()
            ' Showing the logon must have raised the registration prompt exactly once.
            Assert.Equal({PubDefine.ApplicationTitle & " - 请注册"}, Prompts)
            Find(Of TextBox)(Screen, "txt_UserName").Text = UserName
            Find(Of TextBox)(Screen, "txt_Password").Text = Password
            Dim Shown = Click(Screen, "btn_OK_Click")
            Shown.Add(Screen.DialogResult.ToString)
            Return Shown
        End Using
    End Function

    <Fact>
    Public Sub TheLoginRefusesAWrongPasswordAndAdmitsTheOperatorWithTheScopeOfHisRole()
        ' One department, a role 2 scoped to it, and user op, whose password is stored as
        ' Encrypt.EncryptString of "pw".
        DBCommon.ExecuteNonQuery("insert into DepartmentHouse(Department,DType,Did) values(N'阳光小区\1栋',1,N'D1') insert into Roles(RoleID,RoleName) values(2,N'一栋') insert into Users(UserName,NickName,Password,RoleID,Note) values(N'op',N'',N'" & Encrypt.EncryptString("pw") & "',2,N'')")
        ' Role 2 gets the department by its generated ID, since the insert does not set one.
        DBCommon.ExecuteNonQuery("insert into RoleDepartment(RoleID,DepartmentID,DepType) select 2,ID,1 from DepartmentHouse")
        Assert.Equal({"用户名或密码错误", "None"}, LogOn("op", "wrong"))
        ' The right password under another user name gets the same refusal as a wrong password.
        Assert.Equal({"用户名或密码错误", "None"}, LogOn("admin", "pw"))
        Assert.Equal({"OK"}, LogOn("op", "pw"))
        ' After a successful logon the user is a Normal type with house scope enabled. HouseName
        ' comes from the role's department, and Func.UserName reports the same user.
        Assert.Equal("op,Normal,True,阳光小区\1栋,op", Para.LogonUser.UserName & "," & Para.LogonUser.UserType.ToString & "," & Para.LogonUser.IsHouseEnabled & "," & Para.LogonUser.HouseName & "," & Func.UserName)
        ' Exactly one login row for op: the two refused attempts wrote none under that name.
        Assert.Equal(1, Count("SystemLog where Operation=N'登录' and UserName=N'op'"))
    End Sub

    <Fact>
    Public Sub AdminWithTheEmptyPasswordOfANewDatabaseIsAnAdministratorAndSystemOnlyWithoutUsers()
        ' On a new database admin has an empty password and logs on as Administrator.
        Assert.Equal({"OK"}, LogOn("admin", ""))
        Assert.Equal(UserEntity.LogonUserType.Administrator, Para.LogonUser.UserType)
        ' "system" is refused while Users has rows.
        Assert.Equal("None", LogOn("system", "").Last)
        DBCommon.ExecuteNonQuery("delete from Users")
        ' With Users emptied, "system" is accepted with any password and is also an Administrator.
        Assert.Equal({"OK"}, LogOn("system", "any"))
        Assert.Equal(UserEntity.LogonUserType.Administrator, Para.LogonUser.UserType)
    End Sub

    <Fact>
    Public Sub TheStartHandsTheImportedTempCarSectorAndKeyToTheCardReader()
        ' A folder unique to this run, so the card file seen is only the one written here.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "start-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        ' The card reader is pointed at the folder through the environment. This is process-wide.
        Environment.SetEnvironmentVariable("CARDREADER_DIR", Folder)
        ' Three 32-character blocks of "0", joined by spaces.
        Dim Blocks As String = String.Join(" ", Enumerable.Repeat(New String("0"c, 32), 3))
        ' A card file with a serial line and two sector lines, 1 and 5. Each sector line holds a
        ' key and three blocks.
        IO.File.WriteAllLines(IO.Path.Combine(Folder, "a.card"), {"serial 2003", "sector 1 000000000000 " & Blocks, "sector 5 A1B2C3D4E5F6 " & Blocks})
        Dim Msg As String = ""
        ini.DoIni()
        ' Before any settings row names sector 5 and its key, the temp car cannot be written.
        Assert.False(MifareCenter.SetTempCarIn(Msg))
        ' The settings XML is encrypted with Crypto.Encrypt and stored as UTF-8 bytes under
        ' SysSettings. It names sector 5 and the key that the card file gives sector 5.
        DBStore.AddSysPara(New SysPara With {.Flag = Para.SysParaType.SysSettings, .Data = Text.Encoding.UTF8.GetBytes(Crypto.Encrypt("<lists><SectorIndexOfTempCar>5</SectorIndexOfTempCar><PasswordOfTempCar>A1B2C3D4E5F6</PasswordOfTempCar></lists>"))})
        ini.DoIni()
        ' The second DoIni hands the stored sector and key to MifareCenter, and the write now
        ' succeeds. Msg becomes the failure text if it does not.
        Assert.True(MifareCenter.SetTempCarIn(Msg), Msg)
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>The splash My.Application shows while MainForm is made; MainForm's constructor writes to it.</summary>
    Friend Shared Function ShowSplash() As uSplashScreen
        Dim Splash As New uSplashScreen
        Splash.Show()
        ' My.Application is a non-public static property of the project's MyProject type, read by
        ' reflection. SplashScreen is then set late-bound, so MainForm's constructor finds this
        ' splash as it would at a real start.
        GetType(MainForm).Assembly.GetType("Solledex.My.MyProject").GetProperty("Application", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing).SplashScreen = Splash
        Return Splash
    End Function

    ''' <summary>
    ''' The start ends the process (End) when the database can't be reached, so the start runs in a second xunit run
    ''' of this test, which points the server setting at a port where nothing listens, writes the message it was
    ''' shown to a file and ends before it reaches its failing assertion.
    ''' </summary>
    <Fact>
    Public Sub WithoutTheDatabaseTheStartSaysSoAndEnds()
        ' The variable is unset in the parent run, so only the child enters this block. There it
        ' holds the path of the message file.
        Dim Shown = Environment.GetEnvironmentVariable(ChildRun)
        If Shown IsNot Nothing Then
            Dim Closed As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            Closed.Start()
            Func.WriteConfig("Connection/ServerName", "127.0.0.1," & CType(Closed.LocalEndpoint, Net.IPEndPoint).Port)
            Closed.Stop()
            ShowSplash()
            ' The timer copies the text from the message box's private msgbox_text field into the
            ' file, then closes the box with OK so the start can go on and end the process.
            Using Answer As New Timer With {.Interval = 50}
                AddHandler Answer.Tick, Sub()
                                            For Each Box In Application.OpenForms.Cast(Of Form).Where(Function(F) F.GetType.Name = "MessageBoxForm").ToList
                                                IO.File.WriteAllText(Shown, CStr(Box.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box)))
                                                Box.DialogResult = DialogResult.OK
                                            Next
                                        End Sub
                Answer.Start()
                ' Making MainForm runs the start, which is expected to end the process here. The
                ' parent requires exit code 0 from the child.
                Dim Main As New MainForm
            End Using
            ' Reached only if the start returned. The child's run then fails, and so does the
            ' parent's exit-code check.
            Assert.Fail("the program went on")
        End If
        ' The child rewrites ServerName in the shared config, so the parent keeps both connection
        ' values to restore them afterwards.
        Dim Server = Func.GetNodeValue("Connection/ServerName"), Database = Func.GetNodeValue("Connection/DatabaseName")
        ' GetTempFileName creates the file empty, so if the child never writes it, the final
        ' equality fails.
        Shown = IO.Path.GetTempFileName
        ' Starts the same test runner under mono on this assembly, with -method, so that only this
        ' test runs in the child.
        Dim Run As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}"" -noshadow -method {2}.{3}", Environment.GetCommandLineArgs()(0),
                                                             GetType(StartTests).Assembly.Location, GetType(StartTests).FullName, NameOf(WithoutTheDatabaseTheStartSaysSoAndEnds))) With {
                                                             .UseShellExecute = False, .RedirectStandardOutput = True}
        Run.EnvironmentVariables(ChildRun) = Shown
        Try
            Using P = Process.Start(Run)
                ' Standard output is read to the end before waiting, so a full pipe cannot stall
                ' the child. The output becomes the message if the exit code is not 0.
                Dim Output = P.StandardOutput.ReadToEnd
                P.WaitForExit()
                Assert.True(P.ExitCode = 0, Output)
            End Using
        Finally
            ' Restoring in Finally keeps a failed child from leaving the config pointed at the
            ' closed port for later tests.
            Func.WriteConfig(New Dictionary(Of String, String) From {{"ServerName", Server}, {"DatabaseName", Database}}, "Connection")
        End Try
        Assert.Equal("无法连接到数据库，程序结束。", IO.File.ReadAllText(Shown))
        IO.File.Delete(Shown)
    End Sub
End Class

''' <summary>
''' The program started in this process as My.Application starts it: the splash, MainForm made as its default
''' instance (My.Forms, through which frm_wxsetting reaches it) on a new empty database, the login answered as
''' admin, the main window shown; what the start showed is kept. The terminals' and remote clients' ports are the
''' tests' own. A test class that needs the main window takes it as its class fixture; it is disposed after the
''' class, since closing it would end the program (Application.Exit).
''' </summary>
Public Class MainWindow
    Implements IDisposable
    Public ReadOnly Main As MainForm
    ''' <summary>
    ''' Field initializers run before the constructor body, so the splash is already showing when
    ''' MainForm is made.
    ''' </summary>
    Public ReadOnly Splash As uSplashScreen = StartTests.ShowSplash()
    Public ReadOnly Seen As New List(Of String)
    ''' <summary>
    ''' These values are captured once, right after the start, so MainFormTests can check them after
    ''' other tests have changed the database and the hosted screen.
    ''' </summary>
    Public ReadOnly Users, Hosted, RegInfo As String

    Public Sub New()
        ' P(0) becomes the terminals' listen port and P(1) the remote clients' port.
        Dim P = Ports.Value
        StartTests.EmptyDatabase()
        ' "0" makes the start run the data update, which is what leaves "正在更新数据..." on the splash.
        Func.WriteConfig("Application/IsDatabaseUpdated", "0")
        ' With these Option values, the start test expects mnuLift, mnuVisitor and mnuMonitor to
        ' be visible, hidden and visible.
        Func.WriteConfig(New Dictionary(Of String, String) From {{"ListenIPMode", "1"}, {"ListenIP", "127.0.0.1"}, {"ListenPort", P(0).ToString},
                         {"ClientPortSDK", P(1).ToString}, {"dtgl", "1"}, {"fkgl", "0"}, {"ssjk", "1"}}, "Option")
        ' During the start the operator declines registration and submits the logon as admin with
        ' an empty password. The splash is skipped because it is already showing.
        Using Answer = StartTests.Operate(Sub(F)
                                              StartTests.ClosePrompt(F, Seen)
                                              If TypeOf F Is frm_Logon Then
                                                  Seen.Add(F.Text)
                                                  Find(Of TextBox)(F, "txt_UserName").Text = "admin"
                                                  Find(Of Button)(F, "btn_OK").PerformClick()
                                              End If
                                          End Sub, Splash)
            ' Taking MainForm through My.Forms makes it the default instance, so later references
            ' to My.Forms.MainForm reach this same window.
            Dim Forms = GetType(MainForm).Assembly.GetType("Solledex.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
            Main = Forms.MainForm
            Main.Show()
            ' Pending messages are pumped once after Show, so what the start queued has run before
            ' the captured values are read.
            Application.DoEvents()
        End Using
        ' The user names are joined with commas. On the new database this is just "admin".
        Users = String.Join(",", DBStore.LoadUsers.Rows.Cast(Of DataRow).Select(Function(R) R("UserName")))
        Hosted = HostedScreen.GetType.Name
        RegInfo = Find(Of StatusStrip)(Main, "StatusStrip1").Items("lblRegInfo").Text
    End Sub

    Public Function HostedScreen() As Control
        ' The screen hosted last in Panel2, or Nothing when the panel is empty.
        Return Find(Of SplitContainer)(Main, "SplitContainer1").Panel2.Controls.Cast(Of Control).LastOrDefault
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' MainForm_Load ran WelsarexEventCenter.ini once more than the program does
        RemoveHandler SemacV14.Service.CurrentService.OnConnected, AddressOf Terminal.Add
        RemoveHandler SemacV14.Service.CurrentService.OnDisconnected, AddressOf Terminal.SetOffLine
        ' The main window is disposed only here, after all the tests of the class.
        Main.Dispose()
        Splash.Dispose()
    End Sub
End Class

Public Class MainFormTests
    Implements IClassFixture(Of MainWindow), IDisposable
    Private ReadOnly W As MainWindow

    ''' <summary>
    ''' xunit passes the same MainWindow instance to every test in the class.
    ''' </summary>
    Public Sub New(ByVal Window As MainWindow)
        W = Window
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' After each test the logon goes back to an administrator, undoing LogOnAs in the rights
        ' test.
        StartTests.LogOnAs(New UserEntity With {.UserName = "admin", .UserType = UserEntity.LogonUserType.Administrator})
    End Sub

    <Fact>
    Public Sub TheStartBuildsTheNewDatabaseLogsInAndOpensTheMainWindowOnTheHouseScreen()
        ' The prompts in the order they appeared: registration first, then the logon.
        Assert.Equal({PubDefine.ApplicationTitle & " - 请注册", PubDefine.ApplicationTitle & " - 登录"}, W.Seen)
        Assert.Equal("正在更新数据...", Find(Of Label)(W.Splash, "lb_Message").Text)
        Assert.Equal("admin", W.Users)
        Assert.True(W.Main.Visible)
        Assert.Equal("frm_HouseAndOwner", W.Hosted)
        ' The status label shows the trial days that Law reports.
        Assert.Equal("试用剩余天数:" & Law.GetAvailableTrialDays & "天", W.RegInfo)
        Dim Menus = Find(Of MenuStrip)(W.Main, "MenuStrip1").Items
        Assert.Equal({True, False, True}, {Menus("mnuLift").Visible, Menus("mnuVisitor").Visible, Menus("mnuMonitor").Visible})
        ' terminals and remote clients connect on the configured ports
        Using T = LineClient.Connect(71), Remote As New LineClient(Ports.Value(1))
            Remote.WaitFor("HELLO CloudServer admin")
        End Using
    End Sub

    ''' <summary>The handler of a menu item's Click (its Handles clause) by name; Nothing when it has none.</summary>
    Private Shared Function HandlerOf(ByVal Item As ToolStripItem) As String
        ' The Click handler is read by reflection. ToolStripItem's static ClickEvent key is looked
        ' up in the item's Events list, and ?. returns Nothing when no handler is stored.
        Dim Key = GetType(ToolStripItem).GetField("ClickEvent", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim Handlers = CType(GetType(System.ComponentModel.Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Item), System.ComponentModel.EventHandlerList)
        Return Handlers(Key)?.Method.Name
    End Function

    ''' <summary>The menu items that open something, in menu order.</summary>
    Private Function Items() As List(Of ToolStripMenuItem)
        Dim Leaves As New List(Of ToolStripMenuItem)
        ' Items with a dropdown are descended into, and only childless menu items are collected.
        ' OfType leaves out separators and other item kinds.
        Dim Walk As Action(Of ToolStripItemCollection) = Sub(Menu)
                                                             For Each M In Menu.OfType(Of ToolStripMenuItem)
                                                                 If M.DropDownItems.Count > 0 Then Walk(M.DropDownItems) Else Leaves.Add(M)
                                                             Next
                                                         End Sub
        Walk(Find(Of MenuStrip)(W.Main, "MenuStrip1").Items)
        Return Leaves
    End Function

    Private Function Item(ByVal Name As String) As ToolStripItem
        ' First throws when no leaf item has the name.
        Return Items.First(Function(M) M.Name = Name)
    End Function

    ''' <summary>
    ''' Clicks the menu item as the operator would: its text, then each window it opens (noted by type and closed),
    ''' the screen it hosts in the main window when that changed, and the messages shown.
    ''' </summary>
    Private Function Open(ByVal Menu As ToolStripItem) As String
        ' The hosted screen before the click, compared by reference to see whether the click
        ' replaced it.
        Dim Before = W.HostedScreen
        Dim Opened As New List(Of String)
        Dim Shown As List(Of String)
        ' Windows already visible before the click are ignored while waiting below.
        Dim Showing = Application.OpenForms.Cast(Of Form).Where(Function(F) F.Visible).ToList
        ' Each new window is recorded by type and closed at once. The main window and the splash
        ' are skipped.
        Using Watch = StartTests.Operate(Sub(F)
                                             Opened.Add(F.GetType.Name)
                                             F.Close()
                                         End Sub, W.Main, W.Splash)
            Shown = Click(W.Main, HandlerOf(Menu))
            ' a window shown without waiting for it (启动微信服务) is closed here
            Until(Function()
                      Application.DoEvents()
                      Return Not Application.OpenForms.Cast(Of Form).Any(Function(F) F.Visible AndAlso F.TopLevel AndAlso F IsNot W.Main AndAlso F IsNot W.Splash AndAlso Not Showing.Contains(F))
                  End Function)
        End Using
        If W.HostedScreen IsNot Before Then Opened.Add(W.HostedScreen.GetType.Name)
        ' The result is "text:types+messages". For example, a refused screen gives
        ' "车位信息:您无权限开启此窗口", because nothing opened and one message was shown.
        Return Menu.Text & ":" & String.Join("+", Opened.Concat(Shown))
    End Function

    <Fact>
    Public Sub EveryMenuItemOpensItsScreen()
        ' Only items that have a Click handler are opened. The park items are left to the parking
        ' test.
        Dim Opened = Items.Where(Function(M) HandlerOf(M) IsNot Nothing AndAlso Not M.Name.StartsWith("park")).Select(Function(M) Open(M)).ToList
        Assert.Equal(
            {
            "住宅及住户信息:frm_HouseAndOwner", "商铺、公司及员工信息:frm_CompanyAndEmployee", "车位信息:frm_CarPlace", "费率设置:frm_Ratio", "住宅物业缴费:frm_Fee_Owner",
            "商铺物业缴费:frm_Fee_Company", "固定车辆缴费:frm_Fee_CarStatic", "物品设施登记:frm_Devices", "维保记录登记:frm_Devices", "广告位信息:frm_DevicesWB",
            "广告投放信息:frm_DevicesWB", "门岗设置:frm_Monitor_Door_Setting", "门岗监控:frm_Monitor_Door", "电子地图监控:frm_Monitor_Map", "实时文字监控:frm_Monitor_Text",
            "数据管理:frm_ControlCenter", "访客登记:frm_Visitor_Add", "访客离开:frm_Visitor_Find", "访客记录查询:frm_Visitor_InOutLog", "离线梯控:frm_PersonLift",
            "住宅信息表:frmReportBasic_House", "商铺信息表:frmReportBasic_House", "车位信息表:frmReportBasic_CarPlace", "住户信息表:frmReportBasic_Owner", "车辆信息表:frmReportBasic_Owner",
            "商户信息表:frmReportBasic_Owner", "车辆通行权限表:frmReportBasic_Owner", "车辆进出记录表:frmReportCar_Log", "人员通行权限表:frmReportBasic_Owner", "人员进出记录表:frmReportCar_Log",
            "人行通道权限报表:frmReportDoor_Access", "车行通道权限报表:frmReportDoor_Access", "物业缴费明细表:frmReportFee_Owner", "停车缴费明细表:frmReportFee_Owner", "临时停车收费明细表:frmReportFee_TempCar",
            "收费汇总表:frmReportFee_Sum", "短信发送记录:frm_SMSLog", "邮件发送记录:frm_SMSLog", "操作日志:frm_SystemLog", "选项:frm_Option",
            "系统参数:frm_SysPara", "权限管理:frm_Roles", "用户管理:frm_Users", "数据库设置:frm_DatabaseConnection", "控制器及通道:frm_TerminalAndDoor",
            "抓拍照片设置:frm_CapImageSetting", "人员批量上传:frm_OwnerBatchUpload", "同步设置:frm_Sync", "车辆披量上传:frm_OwnerBatchUpload", "短信通知:frm_SMS",
            "邮件通知:frm_Email", "备份数据库:DialogForm", "启动微信服务:frm_wxsetting", "待审核业主申请:frm_Ownerreg", "访客申请管理:frm_fangke",
            "账单及缴费:frm_zhangdan", "报修管理:frm_baoxiu", "物业资讯发布:frm_zixun", "微信功能申请注册:frm_weixinreg", "发送注册申请...:frm_SendRegApply",
            "注册...:frm_Reg", "关于...:frm_About"}, Opened)
    End Sub

    <Fact>
    Public Sub AnOperatorWhoseRoleLacksTheReadRightIsRefusedTheScreenAndTheParkingModule()
        ' Role 2 gets a single RoleAccession row, for module 302.
        DBCommon.ExecuteNonQuery("insert into Roles(RoleID,RoleName) values(2,N'收费员') insert into RoleAccession(RoleID,ModuleID,Accession) values(2,302,1)")
        ' LogOnAs clears the cached rights, so role 2's single right is what the screens check.
        StartTests.LogOnAs(New UserEntity With {.UserName = "op", .RoleID = 2})
        Assert.Equal("住宅物业缴费:frm_Fee_Owner", Open(Item("mnuFee_Owner")))
        Assert.Equal("车位信息:您无权限开启此窗口", Open(Item("mnuInfo_Car")))
        Assert.Equal("权限管理:您无权限开启此窗口", Open(Item("parkquanxian")))
    End Sub

    <Fact>
    Public Sub TheParkingMenuSendsItsCommandsToTheParkingModule()
        ' The parking module is reached on loopback port 10001. The listener starts before any
        ' click so the connection is accepted.
        Dim Parking As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 10001)
        Parking.Start()
        Try
            Dim Got As New List(Of String)
            For Each Name In {"parkquanxian", "parkyingjian", "parkshuju"}
                Got.Add(Open(Item(Name)))
                ' One connection is accepted per item, and it is read as ASCII until the program
                ' closes it.
                Using C = Parking.AcceptTcpClient(), R As New IO.StreamReader(C.GetStream, Text.Encoding.ASCII)
                    Got.Add(R.ReadToEnd)
                End Using
            Next
            ' Only parkquanxian opens a window. Every item sends its own command line.
            Assert.Equal({"权限管理:frm_parkquanxian", "manage car", "硬件管理:", "manage device", "数据下发:", "data load"}, Got)
        Finally
            Parking.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub TheBackupIsACopyOfTheDatabaseInTheChosenFile()
        ' A marker row to look for in the backup file.
        DBCommon.ExecuteNonQuery("insert into House(HNo) values(N'BK-4711')")
        Dim File = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".bak")
        Dim Shown As List(Of String)
        Using Watch = StartTests.Operate(Sub(F)
                                             ' The dialog's window has a private owner field
                                             ' holding its FileDialog. Through FileDialog's
                                             ' private controls the path is typed and the save
                                             ' button is clicked.
                                             Dim Dialog = F.GetType.GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(F)
                                             Dim Field = Function(Name As String) CType(GetType(FileDialog).GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Dialog), Control)
                                             Field("fileNameComboBox").Text = File
                                             CType(Field("openSaveButton"), Button).PerformClick()
                                         End Sub, W.Main, W.Splash)
            Shown = Click(W.Main, "mmmBackupDatabase_Click")
        End Using
        ' The backup shows a single message.
        Assert.Equal({"备份已完成"}, Shown)
        Dim Copy = IO.File.ReadAllBytes(File)
        ' The first 15 bytes are the SQLite file header, so the backup is a copy of the database
        ' file.
        Assert.Equal("SQLite format 3", Text.Encoding.ASCII.GetString(Copy, 0, 15))
        Assert.Contains("BK-4711", Text.Encoding.UTF8.GetString(Copy))
        IO.File.Delete(File)
    End Sub
End Class
