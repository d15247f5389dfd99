Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports Pool
Imports Solledex

''' <summary>
''' 实时监控 as MainForm opens it: the gate settings, the map monitor with its map editor and
''' settings, the text monitor with its settings, print and export; terminals on loopback swipe and
''' raise alarms. Each test has a fresh database and terminal IDs of its own.
''' </summary>
Public Class MonitorTests
    Implements IDisposable
    ''' <summary>
    ''' Holds what Open's Host returns for each screen, so Dispose can close every screen and
    ''' dispose the container it reads from that screen's Parent.
    ''' </summary>
    Private ReadOnly Opened As New List(Of Form)
    ''' <summary>
    ''' The text of Config.xml as it was when the test started; Dispose writes it back, so settings
    ''' that a screen saves do not carry into the next test.
    ''' </summary>
    Private ReadOnly Config As String = IO.File.ReadAllText(ConfigFile)

    Public Sub New()
        ' Reading Ports.Value runs the Lazy once per process: it builds a database, sets the logon
        ' user, and starts the terminal listener and the cloud server. The next line still gives
        ' each test a database of its own.
        Dim Started = Ports.Value
        NewDatabase()
    End Sub

    ''' <summary>Hosts Screen as MainForm.AddForm does; the test's end closes it as opening another screen would.</summary>
    Private Function Open(Of T As Form)(ByVal Screen As T) As T
        ' The test only ever touches the screen itself. The hosted form goes to Opened so that
        ' Dispose can tear it down.
        Opened.Add(Host(Screen))
        Return Screen
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Screen In Opened
            ' The parent is read before Close so the container can still be disposed once the
            ' screen is gone.
            Dim Main As Control = Screen.Parent
            Screen.Close()
            Main.Dispose()
        Next
        ' Puts back the config text read at construction.
        IO.File.WriteAllText(ConfigFile, Config)
    End Sub

    Private Shared Sub AddDoor(ByVal DoorID As Integer, ByVal Tid As Integer, ByVal Index As Integer, Optional ByVal Type As Integer = 0, Optional ByVal BindInfo As String = Nothing)
        ' The door is named 门 followed by its ID, so door 7101 shows as "[7101]门7101" in the gate
        ' combos. A Nothing BindInfo writes SQL NULL; any other value is written as an N-quoted
        ' string. Type 0 is the default, and the tests pass 1 for the doors that appear in the car
        ' combos.
        DBCommon.ExecuteNonQuery(String.Format("insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType,CameraIN,CameraOut,Note,DefaultCamera,BindInfo) values({0},N'门{0}',{1},{2},{3},'127.0.0.1','','',0,{4})", DoorID, Tid, Index, Type, If(BindInfo Is Nothing, "NULL", "N'" & BindInfo & "'")))
    End Sub

    ''' <summary>Moves every event of the selector on Tab back, then selects Codes.</summary>
    Private Shared Sub Choose(ByVal Dialog As Form, ByVal Tab As String, ParamArray Codes As String())
        ' The selector is the first control on the named tab page. Moving every event back first
        ' means Value ends up holding exactly Codes, and an empty Codes leaves nothing selected.
        Dim Selector = CType(Find(Of TabPage)(Dialog, Tab).Controls(0), SemacEventSelectorControl)
        Click(Selector, "btn_toLeftAll_Click")
        Selector.Value = Codes.ToList
    End Sub

    <Fact>
    Public Sub TheGateSettingsBindTheChosenDoorsAndBarriersToTheOperatorAndOfferNoDoorOfAnother()
        ' Doors 7103 and 7104 have type 1, and 7104 is already bound to 门岗2. That is why cmbOutCar
        ' below lists only 7103, while the door combos list 7101 and 7102.
        AddDoor(7101, 71, 1) : AddDoor(7102, 71, 2) : AddDoor(7103, 71, 3, 1) : AddDoor(7104, 71, 4, 1, "门岗2")
        ' The operator the doors are bound to. The Finally clears it so later tests do not run as
        ' this operator.
        Func.UserName = "门岗1"
        Try
            Using Dialog As New frm_Monitor_Door_Setting With {.Tag = 102}
                Dialog.Show()
                Dim Combo = Function(Name As String) Find(Of ComboBox)(Dialog, Name)
                Assert.Equal({"[未设定]", "[7101]门7101", "[7102]门7102"}, Combo("cmbInDoor").Items.Cast(Of String))
                Assert.Equal({"[未设定]", "[7103]门7103"}, Combo("cmbOutCar").Items.Cast(Of String))
                ' Indexes 1, 2 and 1 pick 7101, 7102 and 7103. OutCar stays on [未设定], which is
                ' saved as the empty value checked below.
                Combo("cmbInDoor").SelectedIndex = 1
                Combo("cmbOutDoor").SelectedIndex = 2
                Combo("cmbInCar").SelectedIndex = 1
                ' An empty result means OK showed no message.
                Assert.Empty(Click(Dialog, "btnOK_Click"))
                Assert.Equal(DialogResult.OK, Dialog.DialogResult)
            End Using
            ' Each chosen door is saved under Monitor/Door, and the unset barrier is saved as an
            ' empty string.
            Assert.Equal({"7101", "7102", "7103", ""}, {"InDoorID", "OutDoorID", "InCarID", "OutCarID"}.Select(Function(K) Func.GetNodeValue("Monitor/Door/" & K)))
            ' All three chosen doors are now bound to 门岗1 in the Door table. 7104 is not among
            ' them because it stays with the other operator.
            Assert.Equal("7101,7102,7103", String.Join(",", DBCommon.GetDatatable("select DoorID from Door where BindInfo=N'门岗1' order by DoorID").Rows.Cast(Of DataRow).Select(Function(R) R(0))))
        Finally
            Func.UserName = String.Empty
        End Try
    End Sub

    <Fact>
    Public Sub TheGateMonitorShowsASwipeAtItsDoorWithTheSnapshotIgnoresOtherDoorsAndOpensItsDoorsAndBarriers()
        ' Terminal 91 carries doors 1 to 4, with 3 and 4 of type 1. Door 9201 on terminal 92 is
        ' configured for no gate.
        AddDoor(9101, 91, 1) : AddDoor(9102, 91, 2) : AddDoor(9103, 91, 3, 1) : AddDoor(9104, 91, 4, 1) : AddDoor(9201, 92, 1)
        Dim House As String = Module1.DBStore.AddOwnerDepartment(New DBData.CommonDepartment With {.Department = "阳光小区", .DType = Para.DepartmentLevel.Department})
        ' The card holder the gate monitor is expected to show. The department is the one just
        ' added, so its name appears as the address.
        DBCommon.ExecuteNonQuery("insert into Persons(UserID,UserName,CardNo,CheckExpire,CardState,Department,DepType) values(5,N'张三','12345678',0,1,'" & House & "',1)")
        Dim Screen = Open(New frm_Monitor_Door With {.Tag = 401})
        ' The second terminal connects without waiting for its AddGroup reply, so the connect
        ' returns sooner.
        Using T = LineClient.Connect(91), Other = LineClient.Connect(92, False)
            Dim Register As New SemacV14.Request.RegisterModifyUserDataRequest(91) With {.UserID = 5, .CardNo = "12345678", .EnabledStatus = True, .Group01 = 251}
            ' Registers card 12345678 for user 5 on terminal 91 through its channel. The test
            ' asserts the command completed before any swipe is sent.
            Assert.True(New ExecuteOneCommand(New SemacV14.Service.ExecuteArgz(Terminal.GetChannelID(91), Register)).SendAndReceive.IsCompleted)
            ClickWith(Of frm_Monitor_Door_Setting)(Screen, "btnSetting_Click",
                Sub(D)
                    ' In each combo, index 0 is [未设定]. Index 1 picks 9101 for the door and 9103
                    ' for the car; index 2 on the out combos picks 9102 and 9104.
                    For Each Combo In {"cmbInDoor", "cmbInCar"}
                        Find(Of ComboBox)(D, Combo).SelectedIndex = 1
                    Next
                    For Each Combo In {"cmbOutDoor", "cmbOutCar"}
                        Find(Of ComboBox)(D, Combo).SelectedIndex = 2
                    Next
                    Find(Of Button)(D, "btnOK").PerformClick()
                End Sub)
            ' The program keeps its settings window (My.Forms) to show it again; the test is done with it.
            Instance(Of frm_Monitor_Door_Setting)().Dispose()
            Dim Box = Function(Name As String) Find(Of TextBox)(Screen, Name).Text
            ' A swipe at terminal 92 is stored in DoorCaptured, yet the screen must stay blank
            ' because door 9201 is none of the gate's doors.
            Other.Send("SWIPE 1 999")
            Assert.True(Pump(Function() Count("DoorCaptured where TerminalID=92") = 1))
            ' Lets any pending screen update run before the text box is read.
            Application.DoEvents()
            Assert.Equal("", Box("txtCardNoU"))
            ' Door 1 of terminal 91 is 9101, the entry door, so the person's fields, 进 and the
            ' snapshot fill the upper panel.
            T.Send("SWIPE 1 12345678 IN")
            Assert.True(Pump(Function() Box("txtCardNoU") = "12345678"))
            Assert.Equal({"张三", "5", "阳光小区", "进", "刷卡开门", "门9101"}, {"txtUserNameU", "txtUserIDU", "txtAddressU", "txtInOutU", "txtEventU", "txtDoorU"}.Select(Box))
            Assert.NotNull(Find(Of PictureBox)(Screen, "picUserCap").Image)
            ' Door 3 is 9103, the entry barrier, which fills the car panel instead.
            T.Send("SWIPE 3 12345678")
            Assert.True(Pump(Function() Box("txtDoorC") = "门9103"))
            Assert.Equal({"张三", "12345678"}, {Box("txtUserNameC"), Box("txtCardNoC")})
            Assert.NotNull(Find(Of PictureBox)(Screen, "picInCar").Image)
            ' Each button opens its configured door. Its index on terminal 91 (1 to 4) comes back
            ' in the terminal's PulseOpenDoor reply.
            For Each Gate In {({"btnInDoor_Click", "1"}), ({"btnOutDoor_Click", "2"}), ({"btnInCar_Click", "3"}), ({"btnOutCar_Click", "4"})}
                Click(Screen, Gate(0))
                T.WaitFor("CMD PulseOpenDoor OK Door " & Gate(1) & " opened")
            Next
        End Using
    End Sub

    <Fact>
    Public Sub WithoutTheTerminalRightTheGateMonitorKeepsItsDoorButtonOff()
        Func.WriteConfig("Monitor/Door/InDoorID", "9301")
        ' Hosts the screen with the accession from AppAccession.GetInstance(1 Or 2) in place of
        ' Host's default. Even with an entry door configured, the door button must stay disabled.
        Opened.Add(Host(New frm_Monitor_Door With {.Tag = 401}, AppAccession.GetInstance(1 Or 2)))
        Assert.False(Find(Of Button)(Opened(0), "btnInDoor").Enabled)
    End Sub

    <Fact>
    Public Sub AGateTemporaryCardOutsideTheImportedListIsNeitherIssuedAtTheEntryNorChargedAtTheExit()
        Dim Cards As String = IO.Path.Combine(IO.Path.GetTempPath, "gate-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Cards)
        ' Points the card reader at an empty temporary folder. The first click therefore finds no
        ' card, and a .card file dropped there later acts as the card on the reader.
        Environment.SetEnvironmentVariable("CARDREADER_DIR", Cards)
        Dim Screen = Open(New frm_Monitor_Door With {.Tag = 401})
        Dim Refused As String = "卡号不能识别。请先通过""系统参数-读入卡资料""导入该卡号"
        Assert.Equal({"读卡器上没有卡，请放卡"}, Click(Screen, "btnInCarTemp_Click"))
        ' Serial 4242 was never imported, so the entry is refused with the message in Refused.
        IO.File.WriteAllText(IO.Path.Combine(Cards, "4242.card"), "serial 4242")
        Assert.Equal({Refused}, Click(Screen, "btnInCarTemp_Click"))
        ' The exit first checks for an entry record, and there is none yet.
        Assert.Equal({"此卡没有入场记录"}, Click(Screen, "btnOutCarTemp_Click"))
        Dim Msg As String = ""
        ' Gives the card an entry record directly. The next exit click then gets past that check
        ' and is refused for the unknown card instead.
        Assert.True(MifareCenter.SetTempCarIn(Msg))
        Assert.Equal({Refused}, Click(Screen, "btnOutCarTemp_Click"))
        ' No fee window was opened for the refused card.
        Assert.Empty(Application.OpenForms.OfType(Of frm_Fee_TempCar))
    End Sub

    <Fact>
    Public Sub AMapIsAddedWithItsPictureAndDoorIconsModifiedAndDeleted()
        AddDoor(7201, 72, 1) : AddDoor(7202, 72, 2)
        ' A 400×300 PNG handed to the map editor's browse dialog through the File argument, so the
        ' stored width can be checked later.
        Dim Picture As String = IO.Path.Combine(IO.Path.GetTempPath, "map-" & Guid.NewGuid.ToString("N") & ".png")
        Using Bmp As New Drawing.Bitmap(400, 300)
            Bmp.Save(Picture, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim Screen = Open(New frm_Monitor_Map With {.Tag = 402})
        Dim Place = Sub(D As Form, Door As Integer, X As Integer, Y As Integer)
                        ' Calls the editor's private mouse-down handler at X, Y and then checks
                        ' the door's list item. The door's icon ends up at that point, as the
                        ' MapPoint rows below show.
                        D.GetType.GetMethod("pic_Image_MouseDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(D, {Nothing, New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0)})
                        Find(Of CheckedListBox)(D, "lst_Door").SetItemChecked(Door, True)
                    End Sub
        ' The first OK with nothing filled in is refused for the name. The second, with a name but
        ' no picture, is refused for the picture. Both messages come back in that order, and the
        ' third OK saves.
        Assert.Equal({"请输入地图名称", "请选择地图图片"}, ClickWith(Of frm_Monitor_Map_Add)(Screen, "btn_Add_Tool_Click",
            Sub(D)
                Find(Of Button)(D, "btn_OK").PerformClick()
                Find(Of TextBox)(D, "txt_Name").Text = "一楼"
                Find(Of TextBox)(D, "txt_Note").Text = "大堂"
                Find(Of Button)(D, "btn_OK").PerformClick()
                Find(Of Button)(D, "btn_Browse").PerformClick()
                Place(D, 0, 100, 50)
                Place(D, 1, 200, 120)
                Find(Of Button)(D, "btn_OK").PerformClick()
            End Sub, File:=Picture))
        ' Renders MapPoint as "DoorID:X,Y" pairs ordered by door, such as "7201:100,50
        ' 7202:200,120".
        Dim Points = Function() String.Join(" ", DBCommon.GetDatatable("select DoorID,X,Y from MapPoint order by DoorID").Rows.Cast(Of DataRow).Select(Function(R) R(0) & ":" & R(1) & "," & R(2)))
        Assert.Equal("7201:100,50 7202:200,120", Points())
        ' The picture is stored as bytes in MapPhoto, and decoding them gives back the 400-pixel
        ' width.
        Assert.Equal(400, Image.FromStream(New IO.MemoryStream(CType(DBCommon.ExecuteScalar("select Photo from MapPhoto"), Byte()))).Width)
        Dim Tree = Find(Of TreeView)(Screen, "Tree_MapName")
        Assert.Equal("一楼", Tree.Nodes(0).Text)
        Assert.Equal(2, Find(Of PictureBox)(Screen, "Pic_MainMap").Controls.OfType(Of LightControl).Count)

        Dim Shown As String = Nothing
        ClickWith(Of frm_Monitor_Map_Add)(Screen, "btn_Modify_Tool_Click",
            Sub(D)
                Dim Doors = Find(Of CheckedListBox)(D, "lst_Door")
                ' Records whether Browse is enabled and which doors come checked. Modifying a map
                ' is expected to keep its picture and show both saved doors.
                Shown = Find(Of Button)(D, "btn_Browse").Enabled & " " & String.Join(",", Doors.CheckedItems.Cast(Of String))
                ' Unchecking 7202 drops its point. Moving the single remaining icon stores 7201 at
                ' 150,80.
                Doors.SetItemChecked(1, False)
                Find(Of PictureBox)(D, "pic_Image").Controls.OfType(Of LightControl).Single.Location = New Point(150, 80)
                Find(Of TextBox)(D, "txt_Name").Text = "二楼"
                Find(Of Button)(D, "btn_OK").PerformClick()
            End Sub)
        Assert.Equal("False [7201]门7201,[7202]门7202", Shown)
        Assert.Equal("7201:150,80", Points())
        Assert.Equal("二楼", Tree.Nodes(0).Text)

        ' Delete asks for confirmation. Answering Yes removes the photo, its points and the tree
        ' node.
        Assert.Equal({"确定删除?"}, Click(Screen, "btn_Delete_Tool_Click", DialogResult.Yes))
        Assert.Equal(0, Count("MapPhoto") + Count("MapPoint"))
        Assert.Empty(Tree.Nodes)
    End Sub

    <Fact>
    Public Sub TheMapMonitorAnimatesAndPopsUpTheSelectedEventsOpensADoorAndGreysAnOfflineTerminal()
        AddDoor(9301, 93, 1) : AddDoor(9302, 93, 2)
        Dim Photo As New IO.MemoryStream
        Using Bmp As New Drawing.Bitmap(400, 300)
            Bmp.Save(Photo, Drawing.Imaging.ImageFormat.Png)
        End Using
        ' The map is stored directly with door 9301 at 10,10 and 9302 at 200,100, so the screen
        ' loads it when opened.
        Module1.DBStore.AddMap(New DBData.MapEntity With {.Name = "一楼", .Photo = Photo.ToArray}, New List(Of DBData.MapPointEntity) From {
            New DBData.MapPointEntity With {.DoorID = 9301, .X = 10, .Y = 10}, New DBData.MapPointEntity With {.DoorID = 9302, .X = 200, .Y = 100}})
        Dim Screen = Open(New frm_Monitor_Map With {.Tag = 402})
        Using T = LineClient.Connect(93, False)
            ClickWith(Of frm_Monitor_Map_Setting)(Screen, "btn_Setting_Tool_Click",
                Sub(D)
                    ' Icon size index 3 gives the 48×48 icons checked below. The events chosen are
                    ' 2 and 10 as activated events, none as alarms, and 10 as important.
                    Find(Of ComboBox)(D, "cbo_DoorIconSize").SelectedIndex = 3
                    Find(Of ComboBox)(D, "cbo_AnimationType").SelectedIndex = 2
                    Find(Of CheckBox)(D, "chk_ShowInOutDetail").Checked = True
                    Choose(D, "Tab_ActivatedEvent", "2", "10")
                    Choose(D, "Tab_AlarmEvent")
                    Choose(D, "Tab_ImportantInOutEvent", "10")
                    Find(Of Button)(D, "btn_OK").PerformClick()
                End Sub)
            Dim Map = Find(Of PictureBox)(Screen, "Pic_MainMap")
            ' Ordering by DoorID makes Lights(0) door 9301 (door 1) and Lights(1) door 9302 (door
            ' 2).
            Dim Lights = Map.Controls.OfType(Of LightControl).OrderBy(Function(L) L.DoorID).ToList
            Assert.All(Lights, Sub(L) Assert.Equal(New Size(48, 48), Find(Of PictureBox)(L, "pic_Image").Size))
            Dim Tips = Function() Map.Controls.OfType(Of TipBox).Select(Function(Tip) Find(Of Label)(Tip, "lbl_Description").Text).ToList

            ' Of the alarm and the unknown-card swipe on door 1, only one tip is expected, and it
            ' is for the unregistered card. Only door 1's icon turns red.
            T.Send("ALARM 2 DoorForcedOpen_2")
            T.Send("SWIPE 1 777")
            Assert.True(Pump(Function() Tips().Count = 1))
            Assert.Contains("事件描述:未登记卡", Tips()(0))
            Assert.True(Pump(Function() Find(Of PictureBox)(Lights(0), "pic_Image").BackColor = Color.Red))
            Assert.NotEqual(Color.Red, Find(Of PictureBox)(Lights(1), "pic_Image").BackColor)
            ' This alarm adds a second tip, so exactly one of the two tips shows the forced-door
            ' description.
            T.Send("ALARM 2 DoorForcedOpen")
            Assert.True(Pump(Function() Tips().Count = 2))
            Assert.Single(Tips(), Function(S) S.Contains("事件描述:门被强行打开"))

            ' The context menu of door 9302's icon opens door 2 of terminal 93.
            Click(Lights(1), "mnu_OpenDoor_Click")
            T.WaitFor("CMD PulseOpenDoor OK Door 2 opened")
            ' Disconnecting the terminal is expected to turn every icon grey, checked at pixel
            ' 12,12 of each image.
            T.Dispose()
            Assert.True(Pump(Function() Lights.All(Function(L) CType(Find(Of PictureBox)(L, "pic_Image").Image, Bitmap).GetPixel(12, 12).ToArgb = Color.Gray.ToArgb)))
        End Using
    End Sub

    <Fact>
    Public Sub TheTextMonitorListsTheChosenEventsNewestFirstUpToItsLimitColouredAndPrintsAndExports()
        AddDoor(9401, 94, 1)
        Dim Screen = Open(New frm_Monitor_Text With {.Tag = 403})
        Using T = LineClient.Connect(94, False)
            ClickWith(Of frm_Monitor_Text_Setting)(Screen, "btn_Setting_Tool_Click",
                Sub(D)
                    ' A limit of two rows with the newest at the top. Only event 2 is chosen, and
                    ' the colour set on lbl2 should show on the rows.
                    Find(Of NumericUpDown)(D, "nup_MaxRecordAmount").Value = 2
                    Find(Of CheckBox)(D, "chk_LogShownAtTop").Checked = True
                    Choose(D, "Tab_ActivatedEvent", "2")
                    Choose(D, "Tab_AlarmEvent")
                    Find(Of Label)(D, "lbl2").BackColor = Color.Red
                    Find(Of Button)(D, "btn_OK").PerformClick()
                End Sub)
            Dim Grid = Find(Of DataGridView)(Screen, "DataGridView1")
            ' Three unknown-card swipes and an alarm that was not chosen. With the limit of 2 and
            ' newest first, 703 and 702 remain, 701 is pushed out, and the alarm is never listed.
            For Each Line In {"SWIPE 1 701", "ALARM 1 DoorForcedOpen", "SWIPE 1 702", "SWIPE 1 703"}
                T.Send(Line)
            Next
            Assert.True(Pump(Function() Grid.Rows.Count = 2 AndAlso CStr(Grid.Rows(0).Cells("CardNo").Value) = "703"))
            Assert.Equal({"703", "702"}, Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells("CardNo").Value)))
            Assert.Equal({"门9401", "未登记卡"}, {Grid.Rows(0).Cells("DoorName").Value, Grid.Rows(0).Cells("EventDescription").Value})
            Assert.Equal(Color.Red.ToArgb, Grid.Rows(1).DefaultCellStyle.BackColor.ToArgb)

            Dim Preview As String = Nothing
            ' ClickWith hands over the print preview dialog, and only its title is kept to check
            ' that it names the screen.
            ClickWith(Of PrintPreviewDialog)(Screen, "btn_Print_Click", Sub(D) Preview = D.Text)
            Assert.Equal("打印预览 - " & Screen.Text, Preview)
            Dim File As String = IO.Path.Combine(IO.Path.GetTempPath, "text-" & Guid.NewGuid.ToString("N") & ".xls")
            Assert.Equal({"导出成功"}, Click(Screen, "btn_Export_Click", File:=File))
            ' The export is a legacy .xls sheet read with NPOI. Row 0 is the header, so row 1
            ' holds the newest record 703, and LastRowNum 2 (zero-based) means a header plus two
            ' records.
            Dim Sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(IO.File.OpenRead(File)).GetSheetAt(0)
            Assert.Contains("703", Sheet.GetRow(1).Cells.Select(Function(C) C.ToString))
            Assert.Equal(2, Sheet.LastRowNum)
        End Using
    End Sub
End Class
