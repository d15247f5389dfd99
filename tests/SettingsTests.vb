Imports System.Reflection
Imports System.Windows.Forms
Imports Pool
Imports Solledex
Imports Solledex.DBData

''' <summary>
''' The 基本设置 screens as MainForm opens them (operators, roles, system parameters, options, sync,
''' about), each test on a fresh database; the dialogs they open are filled in and confirmed the way
''' an operator would.
''' </summary>
Public Class SettingsTests
    Implements IDisposable
    ''' <summary>
    ''' Read when the test class is built, so Dispose can write the same text back to ConfigFile
    ''' after tests such as the options test change it.
    ''' </summary>
    Private ReadOnly Config As String = IO.File.ReadAllText(ConfigFile)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this constructor and Dispose bracket every
    ''' test.
    ''' </summary>
    Public Sub New()
        Dim Started = Ports.Value
        ' Each test starts on a new database, so rows one test inserts never reach another test.
        NewDatabase()
    End Sub

    ''' <summary>Para keeps the logged-on role's rights for the life of the process, as one logon does; each logon here starts afresh.</summary>
    Private Shared Sub LogOn(ByVal User As UserEntity)
        Para.LogonUser = User
        ' The cached accession table is set to Nothing and the dictionary replaced with an empty
        ' one, so the next Para.GetAccession cannot hand back the previous user's rights.
        GetType(Para).GetField("_UserAccessionTable", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        GetType(Para).GetField("_AccessionDic", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, New Dictionary(Of Integer, AppAccession))
    End Sub

    ''' <summary>
    ''' Logs back on as admin and restores the config file, so the next test starts as the
    ''' administrator with the original options whatever this one changed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        LogOn(New UserEntity With {.UserName = "admin"})
        IO.File.WriteAllText(ConfigFile, Config)
    End Sub

    Private Shared Sub SelectRow(ByVal Screen As Control, ByVal Column As String, ByVal Value As Object)
        Dim Grid = Find(Of DataGridView)(Screen, "DataGridView1")
        ' Clearing first leaves only the matched row selected, which the delete handlers act on.
        Grid.ClearSelection()
        ' Both sides are compared as text, so an Integer such as 5 matches the cell whatever
        ' numeric type the grid holds; First throws, failing the test, when no row matches.
        Grid.Rows.Cast(Of DataGridViewRow).First(Function(R) R.Cells(Column).Value.ToString = Value.ToString).Selected = True
    End Sub

    Private Shared Sub FillUser(ByVal D As Form, ByVal Name As String, ByVal Password As String, ByVal Confirm As String)
        Find(Of TextBox)(D, "txt_UserName").Text = Name
        Find(Of TextBox)(D, "txt_Password").Text = Password
        Find(Of TextBox)(D, "txt_PasswordConfirm").Text = Confirm
        ' SelectedValue 1 picks role 1, which the first test checks in the stored row and in the
        ' shown role name.
        Find(Of ComboBox)(D, "cbo_Roles").SelectedValue = 1
        ' OK runs the dialog's own checks; when they refuse, the dialog stays open and ClickWith
        ' closes it.
        Find(Of Button)(D, "btn_OK").PerformClick()
    End Sub

    <Fact>
    Public Sub OperatorsAreAddedEditedWithTheirPasswordShownAndDeletedWithTheirDoorBindings()
        ' Door 101 is bound to op1 through BindInfo; the end of the test expects that binding
        ' cleared once op1 is deleted.
        DBCommon.ExecuteNonQuery("insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType,BindInfo) values(101,N'东门',1,1,0,N'op1')")
        Using Screen = Host(New frm_Users)
            ' Assert.Empty means the add raised no message box.
            Assert.Empty(ClickWith(Of frm_Users_Add)(Screen, "btn_add_Click", Sub(D) FillUser(D, "op1", "密码1", "密码1")))
            ' Two rows: the preset admin plus op1.
            Assert.Equal(2, Find(Of DataGridView)(Screen, "DataGridView1").Rows.Count)
            ' The stored password must equal Encrypt.EncryptString of the typed one, so it is not
            ' stored as typed.
            Assert.Equal(Encrypt.EncryptString("密码1"), DBCommon.ExecuteScalar("select Password from Users where UserName='op1' and RoleID=1"))
            SelectRow(Screen, "UserName", "op1")
            Dim Shown As String = Nothing
            ClickWith(Of frm_Users_Add)(Screen, "btn_edit_Click",
                Sub(D)
                    Shown = Find(Of TextBox)(D, "txt_Password").Text & "," & Find(Of ComboBox)(D, "cbo_Roles").Text
                    Find(Of TextBox)(D, "txt_NickName").Text = "小王"
                    Find(Of Button)(D, "btn_OK").PerformClick()
                End Sub)
            ' The edit dialog shows the password as typed and the role's name, joined here as
            ' "password,role".
            Assert.Equal("密码1,默认角色", Shown)
            Assert.Equal("小王", DBCommon.ExecuteScalar("select NickName from Users where UserName='op1'"))
            SelectRow(Screen, "UserName", "admin")
            ' The confirmation is answered Yes, and the admin row is then refused with its own
            ' message.
            Assert.Equal({"确定删除选定的记录吗", "系统预设用户,不可删除"}, Click(Screen, "btn_delete_Click", DialogResult.Yes))
            Dim Grid = Find(Of DataGridView)(Screen, "DataGridView1")
            Grid.SelectAll()
            ' With every row selected, only admin survives: it is refused as above, so one row
            ' remains.
            Click(Screen, "btn_delete_Click", DialogResult.Yes)
            Assert.Equal(1, Grid.Rows.Count)
        End Using
        Assert.Equal("admin", DBCommon.ExecuteScalar("select UserName from Users"))
        ' Deleting op1 also cleared BindInfo on its door.
        Assert.Equal(1, Count("Door where BindInfo is null"))
    End Sub

    <Fact>
    Public Sub AnOperatorNameInUseAndPasswordsThatDifferAreRefused()
        Using Screen = Host(New frm_Users)
            ' An existing name and a password mismatch each produce exactly one message; the
            ' dialog is then closed by ClickWith.
            Assert.Equal({"用户名已存在"}, ClickWith(Of frm_Users_Add)(Screen, "btn_add_Click", Sub(D) FillUser(D, "admin", "", "")))
            Assert.Equal({"两次输入的密码不一致"}, ClickWith(Of frm_Users_Add)(Screen, "btn_add_Click", Sub(D) FillUser(D, "op2", "a", "b")))
        End Using
        ' Only admin remains, so neither refused dialog added a user.
        Assert.Equal(1, Count("Users"))
    End Sub
    ''' <summary>
    ''' Sets the right columns named in Rights to True on the accession grid row whose ModuleName
    ''' matches.
    ''' </summary>
    Private Shared Sub Tick(ByVal D As Form, ByVal ModuleName As String, ParamArray Rights As String())
        Dim Grid = Find(Of DataGridView)(Find(Of RolesModuleAccessionControl)(D, "RolesModuleAccessionControl1"), "DataGridView1")
        Dim Row = Grid.Rows.Cast(Of DataGridViewRow).First(Function(R) CStr(R.Cells("ModuleName").Value) = ModuleName)
        For Each Name In Rights
            Row.Cells(Name).Value = True
        Next
    End Sub

    <Fact>
    Public Sub ARoleSavedInTheEditorGivesItsOperatorExactlyThoseRightsAndThatScope()
        Dim House = Module1.DBStore.AddOwnerDepartment(New CommonDepartment With {.Department = "阳光小区", .DType = Para.DepartmentLevel.Department})
        ' Terminal 47 stays connected through the whole block; the available list names it with a
        ' "47_" prefix.
        Using T = LineClient.Connect(47), Screen = Host(New frm_Roles)
            Assert.Empty(ClickWith(Of frm_Roles_Add)(Screen, "btn_add_Click",
                Sub(D)
                    Find(Of TextBox)(D, "txt_RoleID").Text = "5"
                    Find(Of TextBox)(D, "txt_Name").Text = "保安"
                    Tick(D, "用户管理", "Read")
                    Tick(D, "操作日志", "Read", "Print")
                    Find(Of TabControl)(D, "TabControl1").SelectedIndex = 1
                    Find(Of CheckBox)(D, "chkHouse").Checked = True
                    ' The department key returned by AddOwnerDepartment is the combo box's value.
                    Find(Of ComboBox)(D, "cmbHouse").SelectedValue = CInt(House)
                    Find(Of CheckBox)(D, "chk_EnableTerminal").Checked = True
                    Dim Available = Find(Of ListBox)(D, "lst_TerminalAvailable")
                    Available.SelectedIndex = Available.FindString("47_")
                    Find(Of Button)(D, "btn_ToRight").PerformClick()
                    Find(Of Button)(D, "btn_OK").PerformClick()
                End Sub))
            ' Two rows: the default role 1 and the new role 5.
            Assert.Equal(2, Find(Of DataGridView)(Screen, "DataGridView1").Rows.Count)
            SelectRow(Screen, "RoleID", 5)
            Dim Shown As New List(Of Object)
            ClickWith(Of frm_Roles_Add)(Screen, "btn_edit_Click",
                Sub(D)
                    Dim Rights As New RoleEntity
                    Find(Of RolesModuleAccessionControl)(D, "RolesModuleAccessionControl1").GetValue(Rights)
                    Shown.AddRange(Rights.AccessionList.Select(Function(A) A.ModuleID & ":" & A.Accession))
                    Shown.Add(Find(Of ComboBox)(D, "cmbHouse").Text)
                    Shown.Add(Find(Of ListBox)(D, "lst_TerminalSelected").Items(0))
                End Sub)
            ' Module 719, given Read and Print, is read back as 9; module 107, given Read alone,
            ' as 1.
            Assert.Equal({"719:9", "107:1", "阳光小区", "47_" & Terminal.GetTerminalName(47)}, Shown)
        End Using
        ' A fresh logon as a role 5 user makes Para read role 5's rights from the database.
        LogOn(New UserEntity With {.UserName = "op", .RoleID = 5})
        ' Module 107 has Read only, and module 108, never ticked, has none.
        Assert.Equal({True, False, False}, {Para.GetAccession(107).Read, Para.GetAccession(107).WriteDatabase, Para.GetAccession(108).Read})
        Assert.True(Para.GetAccession(719).Print)
        Using Screen = Host(New frm_Users, Para.GetAccession(107))
            ' Hosted with only Read on module 107, the users screen disables its add button.
            Assert.False(Find(Of ToolStrip)(Screen, "ToolStrip1").Items("btn_add").Enabled)
        End Using
        Dim Scope = Module1.DBStore.Get_RoleEntityByID(5)
        ' The saved scope holds the department's name and terminal 47 as the only terminal.
        Assert.Equal({"阳光小区", "47"}, {Scope.HouseName, String.Join(",", Scope.TerminalList)})
    End Sub

    <Fact>
    Public Sub ARoleIDInUseAndTheDefaultRoleAreRefusedAndADeletedRoleLeavesItsOperatorsWithout()
        ' Role 6 has one operator, used to see what deleting a role leaves that operator.
        Module1.DBStore.AddRole(New RoleEntity With {.RoleID = 6, .RoleName = "收费员"})
        Module1.DBStore.AddUser(New UserEntity With {.UserName = "op6", .RoleID = 6})
        Using Screen = Host(New frm_Roles)
            ' Role ID 6 is in use, so the add is refused with one message and nothing is stored.
            Assert.Equal({"角色编号已存在"}, ClickWith(Of frm_Roles_Add)(Screen, "btn_add_Click",
                Sub(D)
                    Find(Of TextBox)(D, "txt_RoleID").Text = "6"
                    Find(Of TextBox)(D, "txt_Name").Text = "保洁"
                    Find(Of Button)(D, "btn_OK").PerformClick()
                End Sub))
            SelectRow(Screen, "RoleID", 1)
            Assert.Equal({"默认权限不能修改"}, Click(Screen, "btn_edit_Click"))
            ' The delete confirmation comes first and is answered Yes; default role 1 is still
            ' refused.
            Assert.Equal({"确定删除选定记录吗", "默认权限不能删除"}, Click(Screen, "btn_delete_Click", DialogResult.Yes))
            SelectRow(Screen, "RoleID", 6)
            Click(Screen, "btn_delete_Click", DialogResult.Yes)
        End Using
        ' Only role 1 is left after role 6 is deleted.
        Assert.Equal({"1"}, DBCommon.GetDatatable("select RoleID from Roles").Rows.Cast(Of DataRow).Select(Function(R) R(0).ToString))
        LogOn(Module1.DBStore.LoadUserByUserName("op6"))
        ' op6 keeps its row but, with role 6 gone, has no Read on module 202.
        Assert.False(Para.GetAccession(202).Read)
    End Sub
    <Fact>
    Public Sub OptionsAreSavedToTheConfigAndReadAgainAtTheNextStart()
        ' frm_Option is shown as a window of its own, without Host.
        Using Screen As New frm_Option
            Screen.Show()
            Find(Of TextBox)(Screen, "txtCompany").Text = "阳光花园"
            Find(Of CheckBox)(Screen, "chkListenIPMode").Checked = True
            Find(Of TextBox)(Screen, "txtListenIP").Text = "127.0.0.1"
            Find(Of TextBox)(Screen, "txtClientPortSDK").Text = "3001"
            Find(Of CheckBox)(Screen, "chk_dtgl").Checked = True
            Find(Of CheckBox)(Screen, "chk_fkgl").Checked = False
            Find(Of CheckBox)(Screen, "chkEnableGroundFloor").Checked = True
            Find(Of TextBox)(Screen, "txtListenPort").Text = "70000"
            ' 70000 lies above 65535, so the save is refused with the range message and nothing is
            ' saved.
            Assert.Equal({"请输入 1 至 65535 之间的整数!"}, Click(Screen, "btnOK_Click"))
            Find(Of TextBox)(Screen, "txtListenPort").Text = "3000"
            Assert.Equal({"保存成功,重新启动软件后生效"}, Click(Screen, "btnOK_Click"))
        End Using
        ' Check boxes are written as "1" or "0"; EnableGroundFloor is kept under Lift/Option
        ' rather than Option.
        Assert.Equal({"1", "127.0.0.1", "3000", "3001", "1", "0", "1"}, {"ListenIPMode", "ListenIP", "ListenPort", "ClientPortSDK", "dtgl", "fkgl"}.Select(Function(K) Func.GetNodeValue("Option/" & K)).Concat({Func.GetNodeValue("Lift/Option/EnableGroundFloor")}))
        Using Tree As New DepartmentTreeControl(Para.TypeOfDepartment.Owner, True), Again As New frm_Option
            Tree.LoadData()
            ' The saved company name becomes the root node of the owner department tree.
            Assert.Equal("阳光花园", Tree.Nodes(0).Text)
            Again.Show()
            ' A new frm_Option reads the saved port back, enables the listen IP box because IP
            ' mode is on, and leaves fkgl unchecked.
            Assert.Equal({"3000", "True", "False"}, {Find(Of TextBox)(Again, "txtListenPort").Text, Find(Of TextBox)(Again, "txtListenIP").Enabled.ToString, Find(Of CheckBox)(Again, "chk_fkgl").Checked.ToString})
        End Using
    End Sub

    <Fact>
    Public Sub SyncNowRegistersThePersonsOnTheOnlineTerminals()
        ' Person 61 has a card and an expiry range that the sync sends to the terminal.
        DBCommon.ExecuteNonQuery("insert into Persons(UserID,UserName,CardNo,CheckExpire,CardExpireFrom,CardExpireDate,CardState,PersonalPassword,LiftGroup,Department,DepType) values(61,N'张三','6161',0,'20200101','20990101',1,'',0,'3',1)")
        Using Main As New Form, T = LineClient.Connect(48), Screen As New frm_Sync
            ' An AutoSyncPersonControl is placed on a separate form that stays open for the whole
            ' test.
            Main.Controls.Add(New AutoSyncPersonControl)
            Screen.Show()
            Click(Screen, "btnExecuteSyncNow_Click")
            ' Passes once the connected terminal 48 reports that user 61 was registered.
            T.WaitFor("CMD RegisterModifyUserData OK User 61 registered")
        End Using
    End Sub

    <Fact>
    Public Sub TheAboutBoxShowsTheTitleVersionAndCopyright()
        Using Box As New frm_About
            Box.Show()
            ' The title bar and three labels are read into one array, so a single assert shows all
            ' four.
            Assert.Equal({"关于 Solledex", "Solledex 物业管理系统", "版本 1.0.0.0", "Copyright © 2026"}, {Box.Text, Find(Of Label)(Box, "lblTitle").Text, Find(Of Label)(Box, "lblVersion").Text, Find(Of Label)(Box, "lblCopyright").Text})
        End Using
    End Sub

    <Fact>
    Public Sub AFileThatIsNotAVendorFileIsRefusedByEachImportAndTheViewsShowTheirLists()
        Dim File As String = IO.Path.Combine(IO.Path.GetTempPath, "卡号.txt")
        ' Two bare card numbers, one per line, which none of the imports accepts.
        IO.File.WriteAllText(File, "10000001" & vbCrLf & "10000002" & vbCrLf)
        Using Screen As New frm_SysPara
            Screen.Show()
            For Each Import In {"btnReadCardNo_Click", "btnReadTerminal_Click", "btnReadSysSetting_Click"}
                ' Each import's file dialog gets File, and each refuses it with the same single
                ' message.
                Assert.Equal({"数据不完整"}, Click(Screen, Import, File:=File))
            Next
            Dim Shown As New List(Of String)
            For Each View In {"btnViewCardNo_Click", "btnViewTerminal_Click"}
                ClickWith(Of frm_SysPara_View)(Screen, View,
                    Sub(D)
                        Find(Of TextBox)(D, "txtFind").Text = "1000"
                        ' The dialog's search runs on "1000" before its description and count are
                        ' read.
                        Find(Of Button)(D, "btnFind").PerformClick()
                        Shown.Add(Find(Of Label)(D, "lblDes").Text & " " & Find(Of Label)(D, "lblCount").Text)
                    End Sub)
            Next
            ' Both lists are empty because every import was refused.
            Assert.Equal({"卡号列表 数量:0", "控制器MAC地址列表 数量:0"}, Shown)
        End Using
        Assert.Equal(1, Count("sysPara"))
        ' The refused card number file added no card number.
        Assert.False(Law.IsCardNoInLaw("10000001"))
    End Sub

    <Fact>
    Public Sub TheChosenCardTypesAreSavedOnCloseAndShownAgain()
        Using Screen As New frm_SysPara
            Screen.Show()
            Find(Of ComboBox)(Screen, "cmbCar").SelectedIndex = 1
            ' Card type index 1 shows the time group box.
            Assert.True(Find(Of GroupBox)(Screen, "gbtime").Visible)
            ' Closing the screen is what saves the chosen card type.
            Screen.Close()
        End Using
        Assert.Equal(1, CInt(DBCommon.ExecuteScalar("select carCardType from sysPara")))
        Using Screen As New frm_SysPara
            Screen.Show()
            Assert.Equal("蓝牙卡", Find(Of ComboBox)(Screen, "cmbCar").Text)
        End Using
    End Sub

    Private Shared Function FactoryData() As String
        ' Row counts joined with commas in this order: persons, terminals, roles, role accessions,
        ' users, users with an empty password.
        Return String.Join(",", {"Persons", "Terminal", "Roles", "RoleAccession", "Users", "Users where Password=''"}.Select(Function(T) Count(T)))
    End Function

    <Fact>
    Public Sub AFactoryResetCancelledAtEitherConfirmationLeavesTheData()
        ' One person and a second user are added, and every password, admin's too, is set to x, so
        ' a wipe shows up in each count.
        DBCommon.ExecuteNonQuery("insert into Persons(UserID,UserName) values(1,N'张三') insert into Users(UserName,Password,RoleID) values('op','x',1) update Users set Password='x'")
        Using Screen As New frm_SysPara
            Screen.Show()
            ' No at the first confirmation ends the reset after one message.
            Assert.Single(Click(Screen, "btnSetDefault_Click", DialogResult.No))
            ' Yes to the first confirmation and No to the second gives two messages and no wipe.
            Assert.Equal({"确定恢复出厂设置吗?" & vbCrLf & vbCrLf & "注意:此操作将清空所有资料!", "是否仍要继续?此操作将清空所有资料!"}, Click(Screen, "btnSetDefault_Click", Answers:={DialogResult.Yes, DialogResult.No}))
        End Using
        ' Unchanged: one person, no terminal, one role, no accession, two users, none with an
        ' empty password.
        Assert.Equal("1,0,1,0,2,0", FactoryData)
    End Sub

    ''' <summary>
    ''' The program restarts after the wipe. In the tests' application domain there is no entry
    ''' assembly, so Application.Restart refuses where it would start the runner again.
    ''' </summary>
    <Fact>
    Public Sub AFactoryResetAfterBothConfirmationsWipesTheDataKeepsAdminAndRestarts()
        ' The restart message checked below depends on there being no entry assembly.
        Assert.Null(Assembly.GetEntryAssembly())
        DBCommon.ExecuteNonQuery("insert into Persons(UserID,UserName) values(1,N'张三') insert into Users(UserName,Password,RoleID) values('op','x',1) update Users set Password='x' insert into Terminal(TerminalID,TerminalName) values(9,'T9') insert into RoleAccession(RoleID,ModuleID,Accession) values(1,201,1)")
        Using Screen As New frm_SysPara
            Screen.Show()
            Dim Shown = Click(Screen, "btnSetDefault_Click", DialogResult.Yes)
            ' The first two messages are the confirmations; then come the restart notice and the
            ' text of Restart's exception, shown in a box.
            Assert.Equal({"软件将重新启动", "The method 'Restart' is not supported by this application type."}, Shown.Skip(2))
        End Using
        ' Persons, terminals, roles and accessions are wiped, and a single user with an empty
        ' password is left.
        Assert.Equal("0,0,0,0,1,1", FactoryData)
        Assert.Equal("admin", DBCommon.ExecuteScalar("select UserName from Users"))
    End Sub

    <Fact>
    Public Sub ATimeSetCardIsWrittenOnTheSerialCardWriterAndNoCardFails()
        Dim CardFile = Environment.GetEnvironmentVariable("SERIALCARD_FILE")
        ' The serial card writer is reached through the file that SERIALCARD_FILE names; it starts
        ' holding one card line.
        IO.File.WriteAllText(CardFile, "card 197121" & vbLf)
        Using Screen As New frm_SysPara
            Screen.Show()
            Find(Of ComboBox)(Screen, "cmbCar").SelectedIndex = 1
            Find(Of DateTimePicker)(Screen, "dtp_date").Value = New Date(2027, 3, 4)
            Find(Of DateTimePicker)(Screen, "dtp_time").Value = New Date(2000, 1, 1, 5, 6, 7)
            ' A fresh Guid keeps the name unique; Finally deletes the file even when the assert
            ' fails.
            Dim NoDevice = "/dev/ttyUSB-none-" & Guid.NewGuid.ToString("N")
            IO.File.WriteAllText(NoDevice, "")
            Try
                ' Yes answers the prompt to place the card, and the write then succeeds.
                Assert.Equal({"请在发卡器上放好蓝牙管理卡", "写校时卡成功"}, Click(Screen, "btn_writeblue_Click", DialogResult.Yes))
            Finally
                IO.File.Delete(NoDevice)
            End Try
            ' The card line is kept and a time card line is appended, built from dtp_date's date
            ' and dtp_time's time of day.
            Assert.Equal({"card 197121", "timecard 2027-03-04 05:06:07"}, IO.File.ReadAllLines(CardFile))
            ' Without the card file the writer has no card, so the second write fails.
            IO.File.Delete(CardFile)
            Assert.Equal({"请在发卡器上放好蓝牙管理卡", "写校时卡失败"}, Click(Screen, "btn_writeblue_Click", DialogResult.Yes))
        End Using
    End Sub
End Class
