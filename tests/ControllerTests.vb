Imports System.Windows.Forms
Imports Pool
Imports Solledex

''' <summary>
''' The controller screens as MainForm hosts them (控制器及通道, 数据管理, 人员/车辆批量上传), with
''' terminals on loopback; each test has a fresh database and terminal IDs of its own.
''' </summary>
Public Class ControllerTests
    Implements IDisposable
    ''' <summary>
    ''' The config file's text is read when each test's instance is made, and Dispose writes it
    ''' back. xUnit makes a new instance for each test and disposes it afterwards, so whatever a
    ''' screen saves to that file does not reach the next test.
    ''' </summary>
    Private ReadOnly Config As String = IO.File.ReadAllText(ConfigFile)

    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.WriteAllText(ConfigFile, Config)
    End Sub

    ''' <summary>
    ''' Returns the Text of the named control whatever its type, so labels, text boxes and combo
    ''' boxes share one helper.
    ''' </summary>
    Private Shared Function Text(ByVal Screen As Control, ByVal Name As String) As String
        Return Find(Of Control)(Screen, Name).Text
    End Function

    ''' <summary>
    ''' Selects exactly the grid rows whose TerminalIDColumn value is among Tids, and with no Tids
    ''' it selects none. Application.DoEvents lets the grid's selection events be handled before the
    ''' caller clicks a button that works on the selected terminals.
    ''' </summary>
    Private Shared Function SelectRows(ByVal Centre As frm_ControlCenter, ParamArray Tids() As Integer) As DataGridView
        Dim Grid = Find(Of DataGridView)(Centre, "dgv1")
        Grid.ClearSelection()
        For Each Row As DataGridViewRow In Grid.Rows
            Row.Selected = Tids.Contains(CInt(Row.Cells("TerminalIDColumn").Value))
        Next
        Application.DoEvents()
        Return Grid
    End Function

    <Fact>
    Public Sub ControllersAndTheirDoorsAreAddedReadSavedPushedAndDeleted()
        ' The screen is used through its Parent, and the Using block disposes that parent at the
        ' end.
        Dim Frm = Host(New frm_TerminalAndDoor)
        Using Frm.Parent
            Dim Tree = Find(Of Control)(Frm, "pnlLeft").Controls.OfType(Of DepartmentTreeControl).First
            Tree.SelectedNode = Tree.Nodes(0)
            ' Terminals are added under the department node selected at the time, here 大门.
            Click(Tree, "btnAddDep_Click", Input:="大门")
            Dim Group = Tree.Nodes(0).Nodes(0)
            Tree.SelectedNode = Group
            ' Only 61 is connected. 62 is added with no terminal behind it, so selecting it shows
            ' the not-connected label.
            Using T = LineClient.Connect(61, False)
                Assert.Empty(Click(Frm, "btnAddTerminal_Click", Input:="61"))
                ' Adding 61 a second time is refused with the 已存在 message.
                Assert.Equal({"61 已存在"}, Click(Frm, "btnAddTerminal_Click", Input:="61"))
                Click(Frm, "btnAddTerminal_Click", Input:="62")
                Tree.SelectedNode = Group.Nodes("62")
                Assert.True(Find(Of Label)(Frm, "lblTerminalMessage").Visible)
                Assert.Equal("控制器未连线!", Text(Frm, "lblTerminalMessage"))

                Tree.SelectedNode = Group.Nodes("61")
                ' Pump keeps the UI running until txt_NextSemacIP shows 0.0.0.0. Then the address,
                ' the listen port (the first of Ports.Value) and the disabled anti-passback are
                ' compared with the screen.
                Assert.True(Pump(Function() Text(Frm, "txt_NextSemacIP") = "0.0.0.0"))
                Assert.Equal({"127.0.0.1", Ports.Value(0).ToString, "禁用"}, {Text(Frm, "txt_SemacIPAddress"), Text(Frm, "txt_ListenPort"), Text(Frm, "cbo_AntiPassBack")})
                Find(Of TextBox)(Frm, "txtTerminalName").Text = "东区控制器"
                Find(Of TextBox)(Frm, "txtTerminalNote").Text = "岗亭"
                ' Name and note are saved to the Terminal row, and the check reads them back from
                ' the database.
                Assert.Equal({"保存成功"}, Click(Frm, "btnSaveTerminal_Click"))
                Assert.Equal(1, Count("Terminal where TerminalID=61 and TerminalName=N'东区控制器' and Note=N'岗亭'"))
                Tree.SelectedNode = Group.Nodes("62")
                ' Pushing settings to the offline 62 still ends with 保存成功. ClickWith waits until
                ' the progress dialog's title reads 执行完成 and then runs D.Close().
                Assert.Equal({"保存成功"}, ClickWith(Of frm_AsyncExecuteCommand)(Frm, "btnUpdateTerminal_Click", Sub(D) D.Close(), Ready:=Function(D) D.Text = "执行完成"))
                Tree.SelectedNode = Group.Nodes("61")
                ' Back on 61, the wait makes the fields hold 61's values again before they are
                ' edited.
                Assert.True(Pump(Function() Text(Frm, "txt_NextSemacIP") = "0.0.0.0"))

                Find(Of ComboBox)(Frm, "cbo_AntiPassBack").SelectedIndex = 1
                Find(Of TextBox)(Frm, "txt_AntiPassBack_Time").Text = "5"
                ' Pushing anti-passback on with a time of 5 shows no message. The terminal answers
                ' that it is rebooting and then drops off, which Until waits for.
                Assert.Empty(ClickWith(Of frm_AsyncExecuteCommand)(Frm, "btnUpdateTerminal_Click", Sub(D) D.Close(), Ready:=Function(D) D.Text = "执行完成"))
                T.WaitFor("CMD ConfigureSystemParameter OK Rebooting")
                Assert.True(Until(Function() Not Terminal.IsAlive(61)))
            End Using

            Using T = LineClient.Connect(61, False)
                ' Selecting the group and then 61 changes the selection again, so 61's settings
                ' appear anew. They show the anti-passback values that were pushed before the
                ' reboot.
                Tree.SelectedNode = Group
                Tree.SelectedNode = Group.Nodes("61")
                Assert.True(Pump(Function() Text(Frm, "txt_NextSemacIP") = "0.0.0.0"))
                Assert.Equal({"启用", "5"}, {Text(Frm, "cbo_AntiPassBack"), Text(Frm, "txt_AntiPassBack_Time")})

                ' Doors are requested at index 5 and at index 2, but only index 2 gets a door. The
                ' door count of 0 after a single delete further on shows that index 5 made no row.
                Click(Frm, "btnAddUserDoor_Click", Input:="5")
                Click(Frm, "btnAddUserDoor_Click", Input:="2")
                Assert.Equal(1, Count("Door where TerminalID=61 and DoorIndex=2"))
                Tree.SelectedNode = Group.Nodes("61").Nodes(0)
                ' The door is the first child of 61's node, and the wait ends once
                ' cbo_DoorSensorMode has a selection.
                Assert.True(Pump(Function() Find(Of ComboBox)(Frm, "cbo_DoorSensorMode").SelectedIndex >= 0))
                Find(Of TextBox)(Frm, "txtDoorName").Text = "东门"
                ' txtIPIN is stored as CameraIN, and ticking radOut stores DefaultCamera as 1, as
                ' the database check shows.
                Find(Of TextBox)(Frm, "txtIPIN").Text = "10.0.0.9"
                Find(Of NumericUpDown)(Frm, "nup_LockReleaseTime").Value = 7
                Find(Of ComboBox)(Frm, "cbo_DualInterlockingChecking").SelectedIndex = 1
                Find(Of RadioButton)(Frm, "radOut").Checked = True
                Assert.Equal({"保存成功"}, Click(Frm, "btnSaveDoor_Click"))
                Assert.Equal(1, Count("Door where TerminalID=61 and DoorName=N'东门' and CameraIN='10.0.0.9' and DefaultCamera=1"))
                ' Pushing the door shows no message, and the terminal reports the new lock release
                ' time of 7.
                Assert.Empty(Click(Frm, "btnUpdateDoor_Click"))
                T.WaitFor("CMD DoorSetting OK LockReleaseTime:7")

                ' After Yes to the confirmation, no door row is left at all.
                Assert.Equal({"确定删除选定的通道?"}, Click(Frm, "btnDeleteDoor_Click", DialogResult.Yes))
                Assert.Equal(0, Count("Door"))
                Tree.SelectedNode = Group.Nodes("61")
                ' Deleting the terminal removes both its row and its node under the group.
                Click(Frm, "btnDeleteTerminal_Click", DialogResult.Yes)
                Assert.Equal(0, Count("Terminal where TerminalID=61"))
                Assert.Null(Group.Nodes("61"))
            End Using
        End Using
    End Sub
    <Fact>
    Public Sub TheControlCentreListsTerminalsLiveShowsTheirDetailsAndSetsAndReadsTheirClock()
        ' 71 stays connected for the whole test. 72 connects and disconnects before any check, so
        ' the centre knows it but must show it offline.
        Using T = LineClient.Connect(71, False)
            Dim Centre = Host(New frm_ControlCenter)
            Using Centre.Parent
                Using Off = LineClient.Connect(72, False)
                End Using
                ' Reads the status cell of a terminal's grid row. First throws if no row has that
                ' ID.
                Dim Status = Function(Tid As Integer) CStr(Find(Of DataGridView)(Centre, "dgv1").Rows.Cast(Of DataGridViewRow).First(Function(R) CInt(R.Cells("TerminalIDColumn").Value) = Tid).Cells("StatusColumn").Value)
                ' Pump waits until 72 shows 离线, and at that point 71 must still read 在线.
                Assert.True(Pump(Function() Status(72) = "离线"))
                Assert.Equal("在线", Status(71))
                SelectRows(Centre, 72)
                Assert.Equal({"终端机未连接"}, Click(Centre, "btn_GetDateTime_Click"))

                SelectRows(Centre, 71)
                ' The selected terminal's details appear in a TerminalInfoControl in the first
                ' panel of spl_Vertical, and Pump waits until it is filled.
                Dim Info = CType(Find(Of Control)(Centre, "spl_Vertical"), SplitContainer).Panel1.Controls.OfType(Of TerminalInfoControl).First
                Assert.True(Pump(Function() Not Info.IsEmpty))
                Assert.Contains("S1", Find(Of ListView)(Info, "ListView1").Items.Cast(Of ListViewItem).Select(Function(I) I.SubItems(1).Text))
                ' Setting the clock shows no message, and the terminal confirms the new date and
                ' time.
                Assert.Empty(Click(Centre, "btn_SyncDateTime_Click"))
                T.WaitFor("CMD SetNewTimeAndDate OK DateTime:")
                Click(Centre, "btn_GetDateTime_Click")
                Dim RunInfo = Find(Of ListView)(Centre, "lst_RunInfo")
                ' The clock reading is written to lst_RunInfo. A row whose third column starts
                ' with Success. and today's date in yyyy-MM-dd form shows the read went through.
                Assert.True(Pump(Function() RunInfo.Items.Cast(Of ListViewItem).Any(Function(I) I.SubItems(2).Text.StartsWith("Success.DateTime:" & Now.ToString("yyyy-MM-dd")))))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TheControlCentreDownloadsNewAndAllLogsCountsThemAndClearsThemOnlyWhenConfirmed()
        Using T = LineClient.Connect(73, False)
            ' A swipe and a forced-open alarm on door 2 arrive in real time and are acknowledged,
            ' which makes two log rows. Deleting DoorLog afterwards means any row found later must
            ' have come from a download.
            T.Send("SWIPE 1 111")
            T.WaitFor("CMD RealtimeTransactionAck OK")
            T.Send("ALARM 2 DoorForcedOpen")
            T.WaitFor("CMD RealtimeTransactionAck OK")
            Assert.True(Until(Function() Count("DoorLog where TerminalID=73") = 2))
            DBCommon.ExecuteNonQuery("delete from DoorLog")
            Dim Centre = Host(New frm_ControlCenter)
            Using Centre.Parent
                SelectRows(Centre, 73)
                ' Downloading the logs not yet retrieved reports 0, while downloading all reports
                ' 2 and stores both rows again.
                Click(Centre, "btn_GetAllNonRetreivedLogs_Click")
                T.WaitFor("OK Amount:0")
                Click(Centre, "btn_DownloadRecord_All_Click")
                T.WaitFor("OK Amount:2")
                Assert.True(Until(Function() Count("DoorLog where TerminalID=73") = 2))
                ' The alarm is stored with door number 2 and the event text 门被强行打开.
                Assert.Equal(1, Count("DoorLog where DoorNo=2 and EventAlarmCode=N'门被强行打开'"))
                Click(Centre, "btn_GetEntryLogAmount_Click")
                T.WaitFor("CMD GET_DOOR_LOG_AMOUNT OK Amount:2")
                ' The confirmation counts the selected machines, here 1. Answering No deletes
                ' nothing, as the later Deleted:2 shows.
                Assert.Equal({"确定清空终端机上的记录?" & vbCrLf & vbCrLf & "机器数量:1"}, Click(Centre, "btn_ClearRecordsFromTerminal_Click", DialogResult.No))
                Click(Centre, "btn_ClearRecordsFromTerminal_Click", DialogResult.Yes)
                T.WaitFor("OK Deleted:2")
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TheControlCentreDrivesAllDoorsTheAlarmsAndAReboot()
        Using T = LineClient.Connect(74, False)
            Dim Centre = Host(New frm_ControlCenter)
            Using Centre.Parent
                ' No row is selected yet, and each of these buttons reaches the terminal as a
                ' command for all its doors. Each entry pairs a handler with the action the
                ' terminal reports.
                For Each Action In {"btn_ForceOpenDoor_All_Click:ForceOpen", "btn_ForceCloseDoor_ALl_Click:ForceClose", "btn_DoorBacktoNormalStatus_All_Click:BacktoNormal"}
                    Click(Centre, Action.Split(":"c)(0))
                    T.WaitFor("CMD RelayRemoteControlForDoorLock OK Door ALL " & Action.Split(":"c)(1))
                Next
                ' The alarm buttons are clicked after 74 is selected, and each entry pairs a
                ' handler with the state that 74 reports.
                SelectRows(Centre, 74)
                For Each Action In {"btn_FireAlarmStop_Click:Fire Disabled", "btn_FireAlarmStart_Click:Fire Enabled", "btn_AlarmStop_Click:Burgle Enabled"}
                    Click(Centre, Action.Split(":"c)(0))
                    T.WaitFor("CMD ChangeAlarmDefenseState OK " & Action.Split(":"c)(1))
                Next
                ' The reboot shuts the terminal down, and Until waits until it is no longer alive.
                Click(Centre, "btn_RebootTerminal_Click")
                T.WaitFor("CMD SHUT_DOWN_TERMINAL OK")
                Assert.True(Until(Function() Not Terminal.IsAlive(74)))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TheControlCentreReadsAndSetsWebLogonAndAccessPasswords()
        Using T = LineClient.Connect(75, False)
            Dim Centre = Host(New frm_ControlCenter)
            Using Centre.Parent
                SelectRows(Centre, 75)
                Dim Read As New List(Of String)
                ' ClickWith opens the password dialog and waits until btn_OK_Logon is enabled.
                ' Inside it, the admin user name is read, then the logon password is set to 9999
                ' and confirmed.
                ClickWith(Of frm_PasswordConfig)(Centre, "btn_PasswordConfig_Click",
                    Sub(D)
                        Read.Add(Text(D, "txt_UserNameLogon_Admin"))
                        Find(Of TextBox)(D, "txt_PasswordLogon_Admin").Text = "9999"
                        Click(D, "btn_OK_Logon_Click")
                    End Sub, Ready:=Function(D) Find(Of Button)(D, "btn_OK_Logon").Enabled)
                T.WaitFor("CMD SetWebLogonPassword OK Administrator password set")
                ' On the second opening the dialog shows 9999, the password just set. Then the
                ' administrator and common access passwords are set together, and the terminal
                ' confirms each.
                ClickWith(Of frm_PasswordConfig)(Centre, "btn_PasswordConfig_Click",
                    Sub(D)
                        Read.Add(Text(D, "txt_PasswordLogon_Admin"))
                        Find(Of TextBox)(D, "txt_AccessPassword_Admin").Text = "123"
                        Find(Of TextBox)(D, "txt_AccessPassword_Common").Text = "456"
                        Click(D, "btn_OK_Access_Click")
                    End Sub, Ready:=Function(D) Find(Of Button)(D, "btn_OK_Access").Enabled)
                Assert.Equal({"admin", "9999"}, Read)
                T.WaitFor("CMD ChangeAdminCommonPassword OK Administrator password set")
                T.WaitFor("CMD ChangeAdminCommonPassword OK Common password set")
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TheAutoRunSettingsKeepTheirValuesAndRefuseAnIntervalOutOfRange()
        Using T = LineClient.Connect(76, False)
            Dim Centre = Host(New frm_ControlCenter)
            Using Centre.Parent
                Dim Said As New List(Of String)
                ' Each entry pairs a settings button with the interval to save. An interval of 0
                ' is tried first and refused; then the valid interval is saved with terminal 76
                ' ticked.
                For Each Setting In {"btn_AutoDownloadRecordSetting_Click:30", "btn_AutoSyncDateTimeSetting_Click:60"}
                    Said.AddRange(ClickWith(Of Form)(Centre, Setting.Split(":"c)(0),
                        Sub(D)
                            Dim Ctl = Find(Of AutoRunSettingControl)(D, "AutoRunSettingControl1")
                            Ctl.IsEnabled = True
                            Ctl.Interval = "0"
                            Said.AddRange(Click(D, "btnOK_Click"))
                            Ctl.Interval = Setting.Split(":"c)(1)
                            Ctl.IsFromSelectedTerminal = True
                            Dim List = Find(Of CheckedListBox)(Ctl, "chk_TerminalList")
                            ' FindString matches the first item that starts with [76].
                            List.SetItemChecked(List.FindString("[76]"), True)
                            Click(D, "btnOK_Click")
                        End Sub, Ready:=Function(D) D.Controls.ContainsKey("AutoRunSettingControl1")))
                Next
                ' Exactly one refusal is expected per setting: the OK with interval 0 gives the
                ' range message, and the valid OK gives none.
                Assert.Equal({"请输入 1 至 1440 之间的整数!", "请输入 1 至 1440 之间的整数!"}, Said)
                Dim Shown As New List(Of String)
                ' Reopening each dialog must show what was saved: enabled, the interval, taken
                ' from selected terminals, and 76 as the only chosen value.
                For Each Handler In {"btn_AutoDownloadRecordSetting_Click", "btn_AutoSyncDateTimeSetting_Click"}
                    ClickWith(Of Form)(Centre, Handler,
                        Sub(D)
                            Dim Ctl = Find(Of AutoRunSettingControl)(D, "AutoRunSettingControl1")
                            Shown.Add(Ctl.IsEnabled & " " & Ctl.Interval & " " & Ctl.IsFromSelectedTerminal & " " & String.Join(",", Ctl.ValueCollection.Values))
                        End Sub, Ready:=Function(D) D.Controls.ContainsKey("AutoRunSettingControl1"))
                Next
                Assert.Equal({"True 30 True 76", "True 60 True 76"}, Shown)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ALiftControllerGetsItsFirstFloorListModeACallAndAClear()
        Using T = LineClient.Connect(77, False, "S3")
            Dim Centre = Host(New frm_ControlCenter)
            Using Centre.Parent
                SelectRows(Centre, 77)
                Dim Said As New List(Of String)
                Try
                    ' The first floor number is set to -2 and stored in FloorStartNumber. The
                    ' remote call entered as floor 1 then reaches the terminal as floor 3.
                    Said.AddRange(ClickWith(Of frm_Elevator_FirstFloor)(Centre, "btn_Lift_SetFirstFloor_Click",
                        Sub(D)
                            Find(Of NumericUpDown)(D, "nud_StartFloor").Value = -2
                            Said.AddRange(Click(D, "btnOK_Click"))
                        End Sub))
                    Assert.Equal({"保存成功"}, Said)
                    Assert.Equal(-2, CInt(DBCommon.ExecuteScalar("select StartNumber from FloorStartNumber")))
                    Click(Centre, "btn_Lift_RemoteCall_Click", Input:="1")
                    T.WaitFor("CMD RemotePulseOpenOneFloor OK Floor 3 released")
                Finally
                    Para.StartFloorNumber = 1
                End Try

                Dim Modes As New List(Of Boolean)
                ' The dialog is opened twice, choosing blacklist and then whitelist. Modes keeps
                ' what the dialog showed on opening, so False then True means it first showed
                ' whitelist and then the blacklist chosen just before.
                For Each Black In {True, False}
                    ClickWith(Of frm_Lift_SetUserlistType)(Centre, "btn_Lift_SetLiftUserType_Click",
                        Sub(D)
                            Modes.Add(Find(Of RadioButton)(D, "radBlacklist").Checked)
                            Find(Of RadioButton)(D, "radBlacklist").Checked = Black
                            Find(Of RadioButton)(D, "radWhitelist").Checked = Not Black
                            Click(D, "btnOK_Click")
                        End Sub, Ready:=Function(D) Find(Of Button)(D, "btnOK").Enabled)
                    T.WaitFor("CMD SetLiftUserlistType OK UserlistType:" & If(Black, "Blacklist", "Whitelist"))
                Next
                Assert.Equal({False, True}, Modes)
                ' Clearing the lift settings asks first, and Yes sends the clear to the terminal.
                Assert.Equal({"清除电梯设置?"}, Click(Centre, "btn_Lift_ClearSetting_Click", DialogResult.Yes))
                T.WaitFor("CMD Lift_ClearAllSetting OK Lift settings cleared")
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TheBatchUploadFindsPersonsShowsTheirDoorsAndUploadsThemWithGroupsAndFloorsToTheOnlineControllers()
        ' Terminals 81 to 83 each get one door at index 1, whose ID is the terminal ID followed by
        ' 01. Person 801 is given all three doors.
        For Each Tid In {81, 82, 83}
            DBCommon.ExecuteNonQuery(String.Format("insert into Terminal(TerminalID,TerminalName,Department,Note) values({0},N'T{0}','1','') insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType,CameraIN,CameraOut,Note,DefaultCamera) values({0}01,N'门{0}',{0},1,0,'','','',0) insert into PersonDoorAccession(UserID,DoorID) values(801,{0}01)", Tid))
        Next
        ' Floor group 5 is the lift group given to 801 below.
        DBCommon.ExecuteNonQuery("insert into FloorAccession(GroupID,FloorData,FloorStr) values(5,0x000101,N'1,2')")
        ' The fields are ID, name, card number, DepType and lift group. 801 and 802 have DepType 0
        ' and are listed by frm_OwnerBatchUpload(4); 803 has DepType 1 and is listed by
        ' frm_OwnerBatchUpload(3).
        For Each P In {"801,N'张三','80101',0,5", "802,N'李四','80201',0,0", "803,N'张车','80301',1,0"}
            DBCommon.ExecuteNonQuery("insert into Persons(UserID,UserName,CardNo,DepType,LiftGroup,CheckExpire,CardExpireFrom,CardExpireDate,CardState,Department) values(" & P & ",0,'20200101','20990101',1,'0')")
        Next
        Using T81 = LineClient.Connect(81, False), T82 = LineClient.Connect(82, False, "S3")
            ' 83 connects and leaves at once, so it is offline during the upload.
            Using Off = LineClient.Connect(83, False)
            End Using
            Dim Frm = Host(New frm_OwnerBatchUpload(4))
            Using Frm.Parent
                Dim Grid = Find(Of DataGridView)(Frm, "DataGridView1")
                Assert.Equal(2, Grid.Rows.Count)
                Find(Of CheckBox)(Frm, "chkItem").Checked = True
                Find(Of ComboBox)(Frm, "cmbItem").SelectedValue = "UserName"
                Find(Of TextBox)(Frm, "txtValue").Text = "张"
                ' Filtering UserName by 张 leaves only 张三, since 张车 is not in this list.
                Click(Frm, "btnFind_Click")
                Assert.Equal("张三", Grid.Rows.Cast(Of DataGridViewRow).Single.Cells("UserName").Value)
                Grid.Rows(0).Selected = True
                ' Selecting 张三 fills dgvDetail with his three doors, including the offline
                ' terminal's door.
                Assert.True(Pump(Function() Find(Of DataGridView)(Frm, "dgvDetail").Rows.Count = 3))

                ' The upload sends group 5's floors to 82 and person 801 to both online terminals.
                ' A swipe of card 80101 on door 1 of each terminal is then granted and logged for
                ' 801.
                Click(Frm, "btnUpload_Click")
                T82.WaitFor("CMD SetAccessibleFloorForSpecifiedGroup OK Group 5 floors set")
                For Each T In {T81, T82}
                    T.WaitFor("CMD RegisterModifyUserData OK User 801 registered")
                    T.Send("SWIPE 1 80101")
                    Assert.StartsWith("LOG 1 1 CardAccessGranted 801", T.WaitFor("LOG "))
                Next

                Dim Title As String = Nothing
                ' The steps inside the print preview record its title, which names the batch
                ' upload.
                ClickWith(Of PrintPreviewDialog)(Frm, "btnPrint_Click", Sub(D) Title = D.Text)
                Assert.Equal("打印预览 - 人员批量上传", Title)
                ' The export goes to a new .xls file in the temp folder, which is deleted after
                ' the check.
                Dim File = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".xls")
                Assert.Equal({"导出成功"}, Click(Frm, "btnExport_Click", File:=File))
                Assert.True(IO.File.Exists(File))
                IO.File.Delete(File)
            End Using
            Dim Cars = Host(New frm_OwnerBatchUpload(3))
            Using Cars.Parent
                Assert.Equal("张车", Find(Of DataGridView)(Cars, "DataGridView1").Rows.Cast(Of DataGridViewRow).Single.Cells("UserName").Value)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TheOfflineLiftListsPersonsWithTheirFloorsSetsFloorsInABatchAndWritesThemToACardAndBack()
        ' Three persons are added, and only 901 has stored floors, FloorData 0x000101. The list
        ' shows these as floors 2 and 3.
        For Each P In {"901,N'王五','90101'", "902,N'赵六','90201'", "903,N'王七','90301'"}
            DBCommon.ExecuteNonQuery("insert into Persons(UserID,UserName,CardNo,DepType,LiftGroup,CheckExpire,CardExpireFrom,CardExpireDate,CardState,PersonalPassword,Department) values(" & P & ",0,0,0,'20200101','20990101',1,'','0')")
        Next
        DBCommon.ExecuteNonQuery("insert into PersonFloorAccession(UserID,FloorData) values(901,0x000101)")
        ' The card folder holds one .card file with serial 90301, the card number given to 王七, and
        ' CARDREADER_DIR names that folder.
        Dim Folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N"))).FullName
        IO.File.WriteAllText(IO.Path.Combine(Folder, "a.card"), "serial 90301" & vbLf)
        Environment.SetEnvironmentVariable("CARDREADER_DIR", Folder)
        Dim Frm = Host(New frm_PersonLift)
        Using Frm.Parent
            Dim Grid = Find(Of DataGridView)(Frm, "DataGridView1")
            Dim Floors = Find(Of CheckedListBox)(Frm, "CheckedListBox1")
            ' Selects exactly the rows whose UserName is in Names.
            Dim Choose = Sub(Names As String())
                             Grid.ClearSelection()
                             For Each Row As DataGridViewRow In Grid.Rows
                                 Row.Selected = Names.Contains(CStr(Row.Cells("UserName").Value))
                             Next
                         End Sub
            Assert.Equal(3, Grid.Rows.Count)
            Choose({"王五"})
            Assert.Equal({"2", "3"}, Floors.CheckedItems.Cast(Of String))

            ' The search dialog is taken from the open forms, filled in and run. Filtering
            ' UserName by 王 leaves 王五 and 王七.
            Click(Frm, "btn_Find_Click")
            Using Search = Application.OpenForms.OfType(Of frmFind).Single
                Find(Of ComboBox)(Search, "cbo_Name").SelectedValue = "UserName"
                Find(Of TextBox)(Search, "txt_value").Text = "王"
                Click(Search, "btn_Find_Click")
            End Using
            Assert.Equal({"王五", "王七"}, Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells("UserName").Value)))

            Choose({"王五", "王七"})
            Dim Said As New List(Of String), Card As New List(Of String)
            Said.AddRange(ClickWith(Of frm_PersonLift_BatchModify)(Frm, "btn_ModifyBatch_Click",
                Sub(D)
                    Dim Ticks = Find(Of CheckedListBox)(D, "CheckedListBox1")
                    ' Checks the items at the given indexes and clears all the others.
                    Dim Tick = Sub(Checked As Integer()) Enumerable.Range(0, Ticks.Items.Count).ToList.ForEach(Sub(I) Ticks.SetItemChecked(I, Checked.Contains(I)))
                    ' The items at indexes 3 and 4 are written to the card, the ticks are cleared,
                    ' and reading the card ticks 4 and 5 again. btnRead then saves those floors
                    ' for both selected persons.
                    Tick({3, 4})
                    Said.AddRange(Click(D, "btn_WriteCard_Click"))
                    Tick({})
                    Said.AddRange(Click(D, "btn_ReadCard_Click"))
                    Card.AddRange(Ticks.CheckedItems.Cast(Of String))
                    Said.AddRange(Click(D, "btnRead_Click"))
                End Sub))
            ' 写入成功 is the only message shown during the whole batch dialog.
            Assert.Equal({"写入成功"}, Said)
            Assert.Equal({"4", "5"}, Card)
            Assert.Equal({"4", "5"}, Floors.CheckedItems.Cast(Of String))
            ' 901's floors 2 and 3 are replaced and 903 gains floors, giving one row each.
            Assert.Equal(2, Count("PersonFloorAccession where UserID in (901,903)"))

            Choose({"王七"})
            ' Saving 王七 with nothing ticked removes 903's row and leaves 901's row in place.
            ClickWith(Of frm_PersonLift_BatchModify)(Frm, "btn_ModifyBatch_Click",
                Sub(D)
                    Dim Ticks = Find(Of CheckedListBox)(D, "CheckedListBox1")
                    For I = 0 To Ticks.Items.Count - 1
                        Ticks.SetItemChecked(I, False)
                    Next
                    Click(D, "btnRead_Click")
                End Sub)
            Assert.Equal(0, Count("PersonFloorAccession where UserID=903"))
            Assert.Equal(1, Count("PersonFloorAccession where UserID=901"))
        End Using
        Environment.SetEnvironmentVariable("CARDREADER_DIR", Nothing)
        IO.Directory.Delete(Folder, True)
    End Sub
End Class
