Imports System.Windows.Forms
Imports Pool
Imports Solledex
Imports Solledex.DBData

''' <summary>
''' 访客登记, 离开 and 访客记录查询 as MainForm opens them (Tags 501, 502, 503), with the card reader,
''' ID-card reader and camera stand-ins, on a fresh database holding one house owner to visit.
''' </summary>
Public Class VisitorTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temporary folder, named with a fresh GUID, so runs do not
    ''' share the reader files written into it; Dispose removes it with everything inside.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "visitors-" & Guid.NewGuid.ToString("N"))

    ''' <summary>
    ''' The order matters: the database is rebuilt first, the folder exists before both reader
    ''' variables point at it, and the owner department is added before the owner that refers to the
    ''' department ID it returns.
    ''' </summary>
    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
        IO.Directory.CreateDirectory(Folder)
        ' Both readers are pointed at the same folder, so a test drops idcard.txt, photo.bmp or a
        ' .card file there and the screen picks it up when the matching read button is clicked.
        Environment.SetEnvironmentVariable("CARDREADER_DIR", Folder)
        Environment.SetEnvironmentVariable("IDCARD_DIR", Folder)
        ' The returned department ID becomes the owner's Department, and its path is what the
        ' sign-in test expects in txtOwnerdep_O after the host is picked.
        Dim Did = Module1.DBStore.AddOwnerDepartment(New CommonDepartment With {.Department = "阳光小区\1栋101", .DType = Para.DepartmentLevel.Level2})
        ' This owner, user 7 with a phone starting 139, is the host every sign-in here picks,
        ' which is why the log test's owner-phone search matches both visits.
        Module1.DBStore.AddOwner(New Owner With {.UserID = 7, .UserName = "王五", .PersonalPhone = "13900000001", .Department = Did})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes the files the tests wrote: idcard.txt, photo.bmp,
        ' a.card, small.png and log.xls.
        IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Writes the key=value text the ID-card reader parses plus a blank 102×126 bitmap as the card
    ''' photo; each call overwrites both files.
    ''' </summary>
    Private Sub PutIDCard(ByVal Name As String, ByVal IDNo As String)
        ' IDNo passes through unchanged, so the sign-in test can find it again as the Visitor
        ' row's CredentialNo, and the fixed sex line comes back as the stored Sex.
        IO.File.WriteAllLines(IO.Path.Combine(Folder, "idcard.txt"), {"Name=" & Name, "Sex=女", "Nation=汉", "IDNo=" & IDNo, "Address=北京市东城区1号"})
        Using Photo As New Drawing.Bitmap(102, 126)
            Photo.Save(IO.Path.Combine(Folder, "photo.bmp"))
        End Using
    End Sub

    ''' <summary>frmFindOwner, searched by name for 王 and the first owner taken.</summary>
    Private Shared Sub PickOwner(ByVal F As frmFindOwner)
        ' The search field is chosen by its value, not its display text, and the single character
        ' typed is matched against owner names.
        Find(Of ComboBox)(F, "cmbBox").SelectedValue = "UserName"
        Find(Of TextBox)(F, "txtValue").Text = "王"
        ' btnFind has to run before btnOK, or the result grid holds no owner to confirm.
        Press(F, "btnFind")
        Press(F, "btnOK")
    End Sub

    ''' <summary>A visitor signed in as 访客登记 does it: name and card typed, host 王五, the companions by name.</summary>
    Private Function SignIn(ByVal Name As String, ByVal CardNo As String, ParamArray Companions As String()) As frm_Visitor_Add
        ' Tag 501 reproduces how MainForm opens this screen for sign-in.
        Dim Add = Host(New frm_Visitor_Add With {.Tag = 501})
        Find(Of TextBox)(Add, "txtUserName_V").Text = Name
        Find(Of TextBox)(Add, "txtCardNo_V").Text = CardNo
        ' ClickWith opens the owner search from the button handler and runs PickOwner inside it,
        ' so a host is set before saving; without one the save is refused, as the validation test
        ' shows.
        ClickWith(Of frmFindOwner)(Add, "btnFindOwner_Click", AddressOf PickOwner)
        ' Each companion goes through the name box and the add button, giving one dgvBelonging row
        ' per name; with no companions the loop does nothing and the visitor is saved alone.
        For Each Companion In Companions
            Find(Of TextBox)(Add, "txtUserName_B").Text = Companion
            Click(Add, "btnAddBelonging_Click")
        Next
        ' Yes answers the "continue adding?" prompt that follows a successful save, which keeps
        ' the screen open and clears it.
        Click(Add, "btnOK_Click", DialogResult.Yes)
        Return Add
    End Function

    <Fact>
    Public Sub AVisitorIsSignedInWithIDCardCompanionsPhotosAndHost()
        ' One sign-in through every source: visitor data from the ID card, a camera grab, one
        ' companion with a photo file kept, a second from the ID card deleted, then the host, the
        ' save and the stored rows.
        Dim Add = Host(New frm_Visitor_Add With {.Tag = 501})
        PutIDCard("李丽", "110101199202021234")
        ' An empty result means the ID-card read raised no message.
        Assert.Empty(Click(Add, "btnReadIDCardV_Click"))
        ' The Grab button is pressed inside the camera dialog; the stored photo later measures
        ' 640×480, the grabbed size, not the 102×126 card photo.
        ClickWith(Of GrabCameraImage)(Add, "btn_FromCameraV_Click", Sub(F) Press(F, "btnGrab"))
        Find(Of TextBox)(Add, "txtReason_V").Text = "探亲"
        Find(Of TextBox)(Add, "txtUserName_B").Text = "小明"
        Dim PhotoFile = IO.Path.Combine(Folder, "small.png")
        Using Photo As New Drawing.Bitmap(40, 50)
            Photo.Save(PhotoFile, Drawing.Imaging.ImageFormat.Png)
        End Using
        ' File: supplies the path the open-file dialog would return, so the named companion gets
        ' the 40×50 PNG.
        Click(Add, "btnFromFileB_Click", File:=PhotoFile)
        Click(Add, "btnAddBelonging_Click")
        ' Reading the same card for a companion fills the companion fields, and the next add makes
        ' a second dgvBelonging row.
        Assert.Empty(Click(Add, "btnReadIDCardB_Click"))
        Click(Add, "btnAddBelonging_Click")
        Dim Grid = Find(Of DataGridView)(Add, "dgvBelonging")
        ' Rows(1) is the companion taken from the ID card; deleting it leaves the named companion
        ' alone, which is why the Minor query below expects a single row.
        Grid.Rows(1).Selected = True
        Click(Add, "btnDeleteBelonging_Click")
        ClickWith(Of frmFindOwner)(Add, "btnFindOwner_Click", AddressOf PickOwner)
        Assert.Equal("阳光小区\1栋101", Find(Of TextBox)(Add, "txtOwnerdep_O").Text)
        ' The vbCrLf pairs reproduce the prompt text exactly; answering Yes clears the screen,
        ' checked on the next line.
        Assert.Equal({"添加成功" & vbCrLf & vbCrLf & "是否继续添加?"}, Click(Add, "btnOK_Click", DialogResult.Yes))
        Assert.Equal("", Find(Of TextBox)(Add, "txtUserName_V").Text)
        ' Single fails if the save wrote no visitor row or more than one.
        Dim V = DBCommon.GetDatatable("select ID,UserName,Sex,CredentialNo,CredentialType,Reason,OwnerID from Visitor").Rows.Cast(Of DataRow).Single
        ' Skip(1) drops the generated ID, and CStr turns every remaining column into text so one
        ' array compares them all.
        Assert.Equal({"李丽", "女", "110101199202021234", "1", "探亲", "1"}, V.ItemArray.Skip(1).Select(Function(x) CStr(x)))
        ' The photo size tells which image was kept: 640×480 comes from the camera, not from the
        ' ID card.
        Assert.Equal(New Drawing.Size(640, 480), Module1.DBStore.GetVisitorPhoto(CULng(V("ID"))).Size)
        Dim Minor = Module1.DBStore.LoadVisitorMinorByVisitorID(CULng(V("ID"))).Rows.Cast(Of DataRow).Single
        Assert.Equal("小明", Minor("UserName"))
        ' The companion photo is looked up by the companion's UniqueID; 40×50 confirms the chosen
        ' file was stored rather than the card photo.
        Assert.Equal(New Drawing.Size(40, 50), Module1.DBStore.GetVisitorMinorPhoto(CStr(Minor("UniqueID"))).Size)
    End Sub

    <Fact>
    Public Sub AVisitorOrCompanionNeedsANameOrCredentialAndAVisitorAHost()
        Dim Add = Host(New frm_Visitor_Add With {.Tag = 501})
        Assert.Equal({"请至少输入主访客人的证件号码或姓名"}, Click(Add, "btnOK_Click"))
        Assert.Equal({"请至少输入随行人员的证件号码或姓名"}, Click(Add, "btnAddBelonging_Click"))
        ' A credential number alone passes the first check, so the next save fails on the missing
        ' host instead.
        Find(Of TextBox)(Add, "txtCredentialNo_V").Text = "110101199202021234"
        Assert.Equal({"请选择被访人员"}, Click(Add, "btnOK_Click"))
        Assert.Equal(0, Count("Visitor"))
    End Sub

    <Fact>
    Public Sub AVisitorCardGetsAFreeVisitorIDOnTheOnlineTerminalsAndACardNotImportedIsRefused()
        Dim Add = Host(New frm_Visitor_Add With {.Tag = 501})
        ' With no card number the handler stops before any lookup.
        Assert.Equal({"请先输入卡号"}, Click(Add, "btnAccessVisitor_Click"))
        Find(Of TextBox)(Add, "txtCardNo_V").Text = "5005"
        Assert.Equal({"卡号不能识别。请先通过""系统参数-读入卡资料""导入该卡号"}, Click(Add, "btnAccessVisitor_Click"))
        ' A refused card leaves no VisitorCardNoStatus row, so the refusal reserves no visitor ID.
        Assert.Equal(0, Count("VisitorCardNoStatus"))
        ' Past the licence check (a card of the imported list) the card goes on as btnAccessVisitor hands it on.
        Dim Dep As String = Module1.DBStore.AddTerminalDepartment(New CommonDepartment With {.Department = "大门", .DType = Para.DepartmentLevel.Department})
        ' Terminal 51 with one door 5101 under a terminal department gives frmSetAccession's tree
        ' a node keyed "5101" to check.
        DBCommon.ExecuteNonQuery("insert into Terminal(TerminalID,TerminalName,Department) values(51,N'T51',N'" & Dep & "') insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType) values(5101,N'门',51,1,0)")
        ' The visitor is passed to the access screen as an Owner whose UserID comes from the
        ' allocator and whose department is the temporary-card group.
        Dim Visitor As New Owner With {.UserID = Module1.DBStore.GetVisitorOneAvailableUserID("5005"), .CardNo = "5005", .Department = "访客临时卡"}
        ' On an empty VisitorCardNoStatus table the first ID handed out is 95001.
        Assert.Equal(95001UI, Visitor.UserID)
        ' Asking again for the same card returns the same 95001, so repeated calls for one card do
        ' not take a new ID.
        Assert.Equal(95001UI, Module1.DBStore.GetVisitorOneAvailableUserID("5005"))
        ' LineClient.Connect(51) acts as online terminal 51 so the command sent on saving the
        ' permission can be awaited; both are disposed at End Using.
        Using T51 = LineClient.Connect(51), Access As New frmSetAccession(Visitor)
            Access.Show()
            ' DoEvents lets the shown form finish loading its door tree before the node is looked
            ' up.
            Application.DoEvents()
            ' Nodes.Find with True searches every level for key 5101, and (0) takes the first
            ' match.
            Find(Of TreeView)(Access, "TreeView1").Nodes.Find("5101", True)(0).Checked = True
            Click(Access, "btnUserWay_Click")
            ' The terminal receives the registration for user 95001 once the door is checked and
            ' btnUserWay runs.
            Assert.StartsWith("CMD RegisterModifyUserData OK User 95001", T51.WaitFor("CMD RegisterModifyUserData"))
        End Using
        ' The permission is also kept locally as one PersonDoorAccession row.
        Assert.Equal(1, Count("PersonDoorAccession where UserID=95001 and DoorID=5101"))
        ' Past the last ID the first free one is taken.
        DBCommon.ExecuteNonQuery("insert into VisitorCardNoStatus(UserID,CardNo) values(100000,'6006')")
        Assert.Equal(95002UI, Module1.DBStore.GetVisitorOneAvailableUserID("7007"))
    End Sub

    <Fact>
    Public Sub AVisitorFoundByCardOrBySearchSignsOutFreesTheCardAndCannotSignOutAgain()
        ' One visitor comes with card 3003 and a companion, the other with neither a card nor a
        ' companion.
        SignIn("赵六", "3003", "小红")
        SignIn("钱七", "")
        ' Reserves a visitor ID for card 3003, so there is a VisitorCardNoStatus row for sign-out
        ' to free; the count of zero after the first sign-out shows it was freed.
        Module1.DBStore.GetVisitorOneAvailableUserID("3003")
        ' The card reader takes this file's serial when btnReadCard is pressed in the search
        ' window, so the first sign-out finds the visitor by card.
        IO.File.WriteAllText(IO.Path.Combine(Folder, "a.card"), "serial 3003")
        Dim Add = Host(New frm_Visitor_Add With {.Tag = 501})
        ' Shown records what each window displayed, in order; ByCard switches the search window
        ' between reading the card and confirming the listed row.
        Dim Shown As New List(Of String), ByCard As Boolean = True
        ' One handler serves every window the sign-out opens: the search window is either given
        ' the card or has its listed row confirmed, and the confirmation screen logs the visitor
        ' and companions and is then accepted.
        Dim SignOut = Sub(F As Form)
                          If TypeOf F Is frm_Visitor_Find Then
                              If ByCard Then Press(F, "btnReadCard") Else Shown.Add(Find(Of DataGridView)(F, "DataGridView1").RowCount & " listed") : Press(F, "btnOK")
                              ' A search window still visible after the press found nobody, so
                              ' "none" is logged and it is closed by hand.
                              If F.Visible Then Shown.Add("none") : F.Close()
                          ElseIf TypeOf F Is frm_Visitor_Add Then
                              Shown.Add(Find(Of TextBox)(F, "txtUserName_V").Text & ":" & String.Join(",", Find(Of DataGridView)(F, "dgvBelonging").Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells("UserName").Value)))
                              Press(F, "btnOK")
                          End If
                      End Sub
        ' Read in ID order, so two snapshots can be compared position by position.
        Dim OutDates = Function() DBCommon.GetDatatable("select OutDate from Visitor order by ID").Rows.Cast(Of DataRow).Select(Function(R) R(0)).ToArray
        ' The first sign-out, by card, finds the visitor with the companion and shows both on the
        ' confirmation screen.
        Assert.Equal({"操作成功"}, ClickWith(Of Form)(Add, "btnLeave_Click", SignOut))
        Assert.Equal(0, Count("VisitorCardNoStatus"))
        ByCard = False
        ' The second sign-out picks from the list, which holds one row, the visitor still inside,
        ' who has no companions.
        Assert.Equal({"操作成功"}, ClickWith(Of Form)(Add, "btnLeave_Click", SignOut))
        Dim Left = OutDates()
        ' Both visitors now carry an OutDate.
        Assert.DoesNotContain(DBNull.Value, Left)
        ByCard = True
        ' A third attempt by card finds nobody because that visitor has left; no message is shown,
        ' and comparing with the saved snapshot shows no OutDate was rewritten.
        Assert.Empty(ClickWith(Of Form)(Add, "btnLeave_Click", SignOut))
        ' Expected displays: the card visitor with the companion, one listed row, the second
        ' visitor with an empty companion list, then "none" for the third attempt.
        Assert.Equal({"赵六:小红", "1 listed", "钱七:", "none"}, Shown)
        Assert.Equal(Left, OutDates())
        ' The program keeps its search window (My.Forms) to show it again, as the three sign-outs did.
        Instance(Of frm_Visitor_Find)().Dispose()
    End Sub

    <Fact>
    Public Sub TheVisitorLogSearchesByDateVisitorCompanionAndHostShowsCompanionsPrintsAndExports()
        SignIn("赵六", "", "小红")
        SignIn("钱七", "")
        Dim Log = Host(New frm_Visitor_InOutLog With {.Tag = 503})
        Dim Grid = Find(Of DataGridView)(Log, "DataGridView1")
        ' Names reads the UserName column in grid order after each search.
        Dim Names = Function() Grid.Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells("UserName").Value)).ToArray
        ' Search ticks only the given criterion box, picks its field by exact combo text and types
        ' the value; the combo and text box names come from the box name with chk swapped, so
        ' chkOwner drives cmbOwner and txtOwner, and Nothing leaves that control as it was.
        Dim Search = Function(Box As String, Field As String, Text As String) As String()
                         For Each Chk In {"chkdate", "chkVisitor", "chkVisitorMinor", "chkOwner"}
                             Find(Of CheckBox)(Log, Chk).Checked = (Chk = Box)
                         Next
                         If Field IsNot Nothing Then Find(Of ComboBox)(Log, Box.Replace("chk", "cmb")).SelectedIndex = Find(Of ComboBox)(Log, Box.Replace("chk", "cmb")).FindStringExact(Field)
                         If Text IsNot Nothing Then Find(Of TextBox)(Log, Box.Replace("chk", "txt")).Text = Text
                         Click(Log, "btnFind_Click")
                         Return Names()
                     End Function
        ' Date alone over the default range lists both visits, the later sign-in first.
        Assert.Equal({"钱七", "赵六"}, Search("chkdate", Nothing, Nothing))
        ' Moving the start to tomorrow puts both of today's visits outside the range.
        Find(Of DateTimePicker)(Log, "dtpFrom").Value = Today.AddDays(1)
        Assert.Empty(Search("chkdate", Nothing, Nothing))
        Assert.Equal({"赵六"}, Search("chkVisitor", "姓名", "赵"))
        ' Searching companions by name finds the visit the companion belongs to.
        Assert.Equal({"赵六"}, Search("chkVisitorMinor", "姓名", "小"))
        ' The owner phone matches both visits because they share the host.
        Assert.Equal({"钱七", "赵六"}, Search("chkOwner", "手机号码", "139"))
        ' A user number with a letter returns no rows, while "1" lists both visits.
        Assert.Empty(Search("chkOwner", "用户编号", "1a"))
        Assert.Equal({"钱七", "赵六"}, Search("chkOwner", "用户编号", "1"))
        ' With the later visit first, Rows(1) is the visit with the companion.
        Grid.Rows(1).Selected = True
        Click(Log, "btnViewDetail_Click")
        ' The detail grid then holds exactly that visit's one companion.
        Assert.Equal("小红", Find(Of DataGridView)(Log, "dgvDetail").Rows.Cast(Of DataGridViewRow).Single.Cells("UserName").Value)
        Dim Book = IO.Path.Combine(Folder, "log.xls")
        ' File: supplies the path the save dialog would return.
        Assert.Equal({"导出成功"}, Click(Log, "btnExport_Click", File:=Book))
        Using S = IO.File.OpenRead(Book)
            Dim Sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(S).GetSheetAt(0)
            ' The first column of the first sheet holds the header row, then the two names in grid
            ' order.
            Assert.Equal({"姓名", "钱七", "赵六"}, Enumerable.Range(0, 3).Select(Function(i) Sheet.GetRow(i).GetCell(0).ToString))
        End Using
        ' Printed from the preview's printer button to the PDF printer.
        Dim Report = Printed(Log, "btnPrint_Click", "访客报表")
        ' The printed report holds both visitor names.
        Assert.Contains("钱七", Report)
        Assert.Contains("赵六", Report)
    End Sub
End Class

''' <summary>
''' 物品设施登记 and 维保 (frm_Devices, Tags 801 and 802), 广告位 and 投放 (frm_DevicesWB, Tags 803 and 804), as
''' MainForm opens them, each test on a fresh database.
''' </summary>
Public Class AssetTests

    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
    End Sub

    ''' <summary>Hosts the screen with its Tag and adds a category in its tree, selected.</summary>
    Private Shared Function Open(Of T As Form)(ByVal Screen As T, ByVal Category As String) As T
        Host(Screen)
        Dim Tree = Find(Of Panel)(Screen, "pnlLeft").Controls.OfType(Of DepartmentTreeControl).Single
        If Tree.Nodes(0).Nodes.Count = 0 Then
            Tree.SelectedNode = Tree.Nodes(0)
            ' Input: answers the name prompt that the add button raises.
            Click(Tree, "btnAddDep_Click", Input:=Category)
        End If
        Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
        Return Screen
    End Function

    ''' <summary>
    ''' Reads one named cell from every row as text, in grid order; an empty grid gives an empty
    ''' array.
    ''' </summary>
    Private Shared Function Column(ByVal Screen As Form, ByVal Grid As String, ByVal Name As String) As String()
        Return Find(Of DataGridView)(Screen, Grid).Rows.Cast(Of DataGridViewRow).Select(Function(R) CStr(R.Cells(Name).Value)).ToArray
    End Function

    ''' <summary>
    ''' Sets Text on any control found by name, so it also fills the editable style combo box.
    ''' </summary>
    Private Shared Sub Type(ByVal Screen As Form, ByVal Box As String, ByVal Text As String)
        Find(Of Control)(Screen, Box).Text = Text
    End Sub

    <Fact>
    Public Sub AnAssetIsRegisteredUnderItsCategoryShownWithItsStyleEditedAndDeletedAndItsNumberIsOnlyUsedOnce()
        Dim Assets = Open(New frm_Devices With {.Tag = 801}, "电梯")
        Type(Assets, "edtDeviceNO", "DT-01")
        ' A number without a name is refused before any duplicate check.
        Assert.Equal({"请输入物品编号和名称"}, Click(Assets, "btnAdd_Click"))
        Type(Assets, "edtDeviceName", "1号电梯")
        Type(Assets, "edtDeviceCleanDay", "30")
        ' The style is typed into the combo box, and the text shows up again when the row is
        ' loaded.
        Type(Assets, "cbxDeviceStyle", "货梯")
        Assert.Equal({"新增成功"}, Click(Assets, "btnAdd_Click"))
        ' Adding the same number again is refused.
        Assert.Equal({"物品编号已存在"}, Click(Assets, "btnAdd_Click"))
        Type(Assets, "edtDeviceNO", "DT-02")
        Type(Assets, "cbxDeviceStyle", "客梯")
        ' DT-02 takes the name and cycle still in the fields; afterwards the fields show DT-01 and
        ' its style again, as the next line checks.
        Click(Assets, "btnAdd_Click")
        Assert.Equal({"DT-01", "货梯"}, {Find(Of TextBox)(Assets, "edtDeviceNO").Text, Find(Of ComboBox)(Assets, "cbxDeviceStyle").Text})
        ' Both rows are listed under the selected category.
        Assert.Equal({"电梯", "电梯"}, Column(Assets, "dgvOwner", "DepartmentEx"))
        ' Selecting the second row loads DT-02 into the fields.
        Find(Of DataGridView)(Assets, "dgvOwner").Rows(1).Selected = True
        Assert.Equal("DT-02", Find(Of TextBox)(Assets, "edtDeviceNO").Text)
        Type(Assets, "edtDeviceNO", "DT-01")
        ' A number already in use is refused before the confirmation prompt, so the only message
        ' is the refusal.
        Assert.Equal({"物品编号已存在"}, Click(Assets, "btnEdit_Click", DialogResult.Yes))
        Type(Assets, "edtDeviceNO", "DT-03")
        Type(Assets, "edtDeviceName", "货梯")
        ' With a free number the prompt comes first, then success.
        Assert.Equal({"真的要修改这个物品吗？", "修改成功"}, Click(Assets, "btnEdit_Click", DialogResult.Yes))
        ' The names in grid order show that only the second row changed.
        Assert.Equal({"1号电梯", "货梯"}, Column(Assets, "dgvOwner", "DeviceName"))
        Find(Of DataGridView)(Assets, "dgvOwner").Rows(0).Selected = True
        ' Rows(0) is DT-01, so after deleting it only DT-03 is left.
        Assert.Equal({"真的要删除这个物品吗？", "删除成功"}, Click(Assets, "btnDelete_Click", DialogResult.Yes))
        Assert.Equal({"DT-03"}, Column(Assets, "dgvOwner", "DeviceNO"))
    End Sub

    <Fact>
    Public Sub MaintenanceIsRecordedAndDeletedAndAnAssetIsOverdueOnlyPastItsCycle()
        Dim Assets = Open(New frm_Devices With {.Tag = 801}, "水泵")
        ' Three pumps, each with a 30-day cycle.
        For Each No In {"B-30", "B-31", "B-NEW"}
            Type(Assets, "edtDeviceNO", No)
            Type(Assets, "edtDeviceName", "泵")
            Type(Assets, "edtDeviceCleanDay", "30")
            Click(Assets, "btnAdd_Click")
        Next
        ' The maintenance screen on the same database reuses the category, so its grid lists the
        ' three pumps in the same order.
        Dim Upkeep = Open(New frm_Devices With {.Tag = 802}, "")
        ' Record selects an asset row and saves a maintenance dated DaysAgo days before today
        ' through the dialog, returning the messages shown.
        Dim Record = Function(Row As Integer, DaysAgo As Integer) As List(Of String)
                         Find(Of DataGridView)(Upkeep, "dgvOwner").Rows(Row).Selected = True
                         Return ClickWith(Of frm_DevicesAdd)(Upkeep, "btn_WB_Click", Sub(F)
                                                                                         Find(Of DateTimePicker)(F, "edt_Date").Value = Today.AddDays(-DaysAgo)
                                                                                         Type(F, "edt_DeviceAddr", "泵房")
                                                                                         Press(F, "btn_ok")
                                                                                     End Sub)
                     End Function
        ' B-30 is serviced exactly 30 days ago, B-31 31 and 40 days ago, and B-NEW never.
        Assert.Equal({"新增成功"}, Record(0, 30))
        Assert.Equal({"新增成功"}, Record(1, 31))
        Assert.Equal({"新增成功"}, Record(1, 40))
        ' dgvOwnerWB shows the records of the selected asset, B-31's two.
        Assert.Equal({"泵房", "泵房"}, Column(Upkeep, "dgvOwnerWB", "DeviceAddr"))
        ' Unticking and ticking again makes the overdue filter run anew.
        Dim Overdue = Function() As String()
                          Find(Of CheckBox)(Assets, "chb_wei").Checked = False
                          Find(Of CheckBox)(Assets, "chb_wei").Checked = True
                          Return Column(Assets, "dgvOwner", "DeviceNO")
                      End Function
        ' B-31's latest service, 31 days ago, is past its 30-day cycle; B-30 at exactly 30 days is
        ' not, and B-NEW with no record is not listed.
        Assert.Equal({"B-31"}, Overdue())
        Find(Of DataGridView)(Upkeep, "dgvOwnerWB").Rows(0).Selected = True
        ' Whichever of B-31's two records is deleted, the one left is more than 30 days old, so
        ' B-31 stays overdue.
        Assert.Equal({"真的要删除这个维保记录吗？", "删除成功"}, Click(Upkeep, "btn_WBDelete_Click", DialogResult.Yes))
        Assert.Equal({"B-31"}, Overdue())
        Find(Of DataGridView)(Upkeep, "dgvOwnerWB").Rows(0).Selected = True
        Click(Upkeep, "btn_WBDelete_Click", DialogResult.Yes)
        ' With both records gone B-31 has no service history and, like B-NEW, is not listed.
        Assert.Empty(Overdue())
        ' The one record left is B-30's.
        Assert.Equal(1, Count("DevicesWB"))
    End Sub

    <Fact>
    Public Sub AnAdSpaceIsAddedEditedAndDeletedWithItsPlacements()
        Dim Spaces = Open(New frm_DevicesWB With {.Tag = 803}, "大堂")
        Type(Spaces, "edtDeviceNO", "GG-01")
        Type(Spaces, "edtDeviceName", "电梯口灯箱")
        Type(Spaces, "edtDeviceMan", "张经理")
        Assert.Equal({"新增成功"}, Click(Spaces, "btnAdd_Click"))
        ' A space number already in use is refused.
        Assert.Equal({"物品广告位编号已存在"}, Click(Spaces, "btnAdd_Click"))
        Find(Of DataGridView)(Spaces, "dgvOwner").Rows(0).Selected = True
        ' Selecting the row loads its fields back into the edit boxes.
        Assert.Equal("张经理", Find(Of TextBox)(Spaces, "edtDeviceMan").Text)
        Type(Spaces, "edtDeviceSize", "2x1")
        Assert.Equal({"真的要修改这个广告位吗？", "修改成功"}, Click(Spaces, "btnEdit_Click", DialogResult.Yes))
        Assert.Equal({"大堂"}, Column(Spaces, "dgvOwner", "DepartmentEx"))
        Assert.Equal({"2x1"}, Column(Spaces, "dgvOwner", "DeviceSize"))
        ' One placement is inserted directly for every space, so the delete can be seen to remove
        ' placements too.
        DBCommon.ExecuteNonQuery("insert into GuanggaoWB(DeviceID,DeviceDate,DeviceDateEnd) select ID,getdate(),getdate() from Guanggao")
        Find(Of DataGridView)(Spaces, "dgvOwner").Rows(0).Selected = True
        Assert.Equal({"真的要删除这个广告位吗？", "删除成功"}, Click(Spaces, "btnDelete_Click", DialogResult.Yes))
        Assert.Empty(Column(Spaces, "dgvOwner", "DeviceNO"))
        ' Deleting the space removed its placement.
        Assert.Equal(0, Count("GuanggaoWB"))
    End Sub

    <Fact>
    Public Sub APlacementIsRecordedOnceAndDeletedAndASpaceIsIdleOnceItsLastPlacementHasEnded()
        Dim Spaces = Open(New frm_DevicesWB With {.Tag = 803}, "外墙")
        ' Three spaces; placements follow for W-1 and W-2 only.
        For Each No In {"W-1", "W-2", "W-3"}
            Type(Spaces, "edtDeviceNO", No)
            Type(Spaces, "edtDeviceName", "墙面")
            Click(Spaces, "btnAdd_Click")
        Next
        Dim Placements = Open(New frm_DevicesWB With {.Tag = 804}, "")
        ' Place selects a space and records a placement that started 10 days ago and ends EndsIn
        ' days from today.
        Dim Place = Function(Row As Integer, EndsIn As Integer) As List(Of String)
                        Find(Of DataGridView)(Placements, "dgvOwner").Rows(Row).Selected = True
                        Return ClickWith(Of frm_DevicesWBAdd)(Placements, "btn_WB_Click", Sub(F)
                                                                                              Find(Of DateTimePicker)(F, "edt_Date").Value = Today.AddDays(-10)
                                                                                              Find(Of DateTimePicker)(F, "edt_Time").Value = Today.AddDays(EndsIn)
                                                                                              Type(F, "edt_DeviceCorp", "某饮料公司")
                                                                                              Type(F, "edt_DeviceMoney", "800")
                                                                                              Press(F, "btn_ok")
                                                                                          End Sub)
                    End Function
        ' W-1's placement ends today and W-2's tomorrow.
        Assert.Equal({"新增成功"}, Place(0, 0))
        Assert.Equal({"新增成功"}, Place(1, 1))
        ' A second placement on the same space is refused even with a different end.
        Assert.Equal({"记录已存在"}, Place(1, 5))
        ' The placements grid shows W-2's one record.
        Assert.Equal({"某饮料公司"}, Column(Placements, "dgvOwnerWB", "DeviceCorp"))
        Dim Idle = Function() As String()
                       Find(Of CheckBox)(Spaces, "chb_wei").Checked = False
                       Find(Of CheckBox)(Spaces, "chb_wei").Checked = True
                       Return Column(Spaces, "dgvOwner", "DeviceNO")
                   End Function
        ' W-1 counts as idle because its placement ends today and W-3 because it has none; W-2's
        ' placement runs until tomorrow.
        Assert.Equal({"W-1", "W-3"}, Idle())
        Find(Of DataGridView)(Placements, "dgvOwnerWB").Rows(0).Selected = True
        ' Removing W-2's placement makes it idle as well.
        Assert.Equal({"真的要删除这个投放记录吗？", "删除成功"}, Click(Placements, "btn_WBDelete_Click", DialogResult.Yes))
        Assert.Equal({"W-1", "W-2", "W-3"}, Idle())
    End Sub
End Class
