Imports System.Windows.Forms
Imports Pool
Imports Solledex
Imports Solledex.DBData

''' <summary>
''' The property information screens (houses, shops, parking places) as MainForm hosts them, with
''' their person, car and batch dialogs answered the way an operator would, each test on a fresh database.
''' </summary>
Public Class PropertyScreenTests
    Implements IDisposable
    ''' <summary>
    ''' Every temp folder made by Folder is recorded here so that Dispose can delete it after the
    ''' test, including any files written into it.
    ''' </summary>
    Private ReadOnly Folders As New List(Of String)

    Public Sub New()
        Dim Started = Ports.Value
        ' xUnit makes a new instance of the class for each test, so each test starts on a freshly
        ' made database. TheFeeRateEditorOpensFromEachScreen also calls NewDatabase between its
        ' screens.
        NewDatabase()
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test. Delete with True is recursive, so the pictures, card
    ''' files and scripts written into the folders go too.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Made In Folders
            IO.Directory.Delete(Made, True)
        Next
    End Sub

    ''' <summary>Runs a dialog's own handler as a click.</summary>
    Private Shared Sub Run(ByVal Dialog As Control, ByVal Handler As String)
        ' Looks up a non-public instance method by name on the dialog's runtime type and calls it
        ' with the dialog as sender and EventArgs.Empty, as a click would. GetMethod returns
        ' Nothing for a misspelt name, so Invoke then throws and fails the test. Private handlers
        ' declared only on a base class are not found this way.
        Dialog.GetType.GetMethod(Handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Dialog, {Dialog, EventArgs.Empty})
    End Sub

    ''' <summary>Terminal Tid online, with its door Tid01 (index 1) of the given way in table Door.</summary>
    Private Shared Function Door(ByVal Tid As Integer, ByVal Way As Para.TypeOfDoor) As LineClient
        ' The department name returned by AddTerminalDepartment is what the terminal row stores as
        ' its Department.
        Dim Dep As String = Module1.DBStore.AddTerminalDepartment(New CommonDepartment With {.Department = "大门" & Tid, .DType = Para.DepartmentLevel.Department})
        ' Both inserts run as one batch. The door id is formed in the SQL text by appending 01 to
        ' the terminal id, so Tid 52 gives DoorID 5201 and Tid 53 gives 5301. Those are the ids
        ' that tests pass to DoorTreeControl.SetValue and look up in PersonDoorAccession. DoorType
        ' stores the enum's integer value.
        DBCommon.ExecuteNonQuery(String.Format("insert into Terminal(TerminalID,TerminalName,Department) values({0},N'T{0}',N'{1}') insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType) values({0}01,N'门',{0},1,{2})", Tid, Dep, CInt(Way)))
        ' The connected client is returned to the caller's Using block, which disposes it. Tests
        ' call WaitFor on it to see the commands the terminal received.
        Return LineClient.Connect(Tid)
    End Function

    ''' <summary>A new folder named by the environment variable Name, holding a striped picture File if given.</summary>
    Private Function Folder(ByVal Name As String, Optional ByVal File As String = Nothing) As String
        ' The GUID in "N" format adds 32 hex digits without hyphens. Two calls with the same Name
        ' therefore still get separate folders.
        Dim Dir = IO.Path.Combine(IO.Path.GetTempPath(), Name & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Dir)
        Folders.Add(Dir)
        ' The variable always points at the folder made last for that Name.
        Environment.SetEnvironmentVariable(Name, Dir)
        If File IsNot Nothing Then
            ' The 64 by 96 size is what the photo assertions later compare against. It tells these
            ' pictures apart from the 640 by 480 camera image.
            Using Bmp As New Drawing.Bitmap(64, 96), G = Drawing.Graphics.FromImage(Bmp)
                G.Clear(Drawing.Color.White)
                ' x takes the values 0, 8, …, 56, giving eight black stripes 4 pixels wide on
                ' white.
                For x = 0 To 63 Step 8
                    G.FillRectangle(Drawing.Brushes.Black, x, 0, 4, 96)
                Next
                Bmp.Save(IO.Path.Combine(Dir, File))
            End Using
        End If
        Return Dir
    End Function

    Private Shared Sub SelectRow(ByVal Screen As Form, ByVal Grid As String)
        ' Only the first row is selected. Each caller relies on the record it wants being first in
        ' that grid.
        Find(Of DataGridView)(Screen, Grid).Rows(0).Selected = True
    End Sub

    ''' <summary>The screen's tree with Path (names below the root) selected, made where missing.</summary>
    Private Shared Function Tree(ByVal Screen As Form, ByVal ParamArray Path As String()) As DepartmentTreeControl
        ' The department tree is taken to be the first control inside pnlLeft. The cast throws if
        ' any other control comes first.
        Dim T = CType(Find(Of Panel)(Screen, "pnlLeft").Controls(0), DepartmentTreeControl)
        ' The walk starts again at the first root node on each call, so Path is always read from
        ' the root. An empty Path returns the tree with the root selected.
        T.SelectedNode = T.Nodes(0)
        For Each Name In Path
            ' A missing level is created through the screen's own add-department handler, with
            ' Name given as its input. That builds the path the way an operator would. Levels that
            ' already exist are reused, so calling Tree twice with the same path adds nothing.
            If Not T.SelectedNode.Nodes.Cast(Of TreeNode).Any(Function(N) N.Text = Name) Then Click(T, "btnAddDep_Click", Input:=Name)
            ' First throws if the add did not produce a child with exactly that text, so a refused
            ' department fails the test right here.
            T.SelectedNode = T.SelectedNode.Nodes.Cast(Of TreeNode).First(Function(N) N.Text = Name)
        Next
        Return T
    End Function

    ''' <summary>The house 阳光小区\101, added through the screen and selected; its Did.</summary>
    Private Shared Function House101(ByVal Screen As Form) As String
        ' This selects the estate, creating it if needed, so the add button puts house 101
        ' directly under it.
        Tree(Screen, "阳光小区")
        Click(Screen, "btnAddHouse_Click", Input:="101")
        ' Selecting down to the new house returns its node's Name. The card test uses that value
        ' as the Department of an owner it stores directly.
        Return Tree(Screen, "阳光小区", "101").SelectedNode.Name
    End Function

    <Fact>
    Public Sub HousesAreAddedOneByOneAndInABatchAndAHousesDetailsAreSavedWithTheWeChatFeeSeedRowsForThatHouseAlone()
        ' The two house rates get FeeIDs 1 and 2. The combo's index 1 is later stored as
        ' HFeeRatio=2, and index 0 as HFeeRatio=1.
        Module1.DBStore.AddFeeRatioHouse(New FeeRatio With {.FeeID = 1, .FeeValue = 1.5, .FeeName = "普通", .Note = "1.5元"})
        Module1.DBStore.AddFeeRatioHouse(New FeeRatio With {.FeeID = 2, .FeeValue = 2, .FeeName = "高层", .Note = "2元"})
        Using S = Host(New frm_HouseAndOwner With {.Tag = 201}), Main = S.Parent
            ' A2 is first made under unit 2. The batch under unit 1 also makes an A2, and the
            ' sorted HNo list then holds A2 twice. So a house number only has to be unique within
            ' its unit.
            Tree(S, "阳光小区", "1栋", "2单元")
            Assert.Empty(Click(S, "btnAddHouse_Click", Input:="A2"))
            Tree(S, "阳光小区", "1栋", "1单元")
            Assert.Empty(Click(S, "btnAddHouse_Click", Input:="101"))
            Assert.Empty(ClickWith(Of Form)(S, "btnAddHouseBatch_Click",
                Sub(F)
                    ' The list has a space and an empty item between its commas. The stored result
                    ' is exactly A1, A2 and A3: the empty item is skipped and the space is
                    ' trimmed.
                    Find(Of TextBox)(F, "txtHouseNo").Text = "A1, A2,,A3"
                    Find(Of TextBox)(F, "txtHouseSize").Text = "88.5"
                    Find(Of ComboBox)(F, "cmbHouseFeeRatio").SelectedIndex = 1
                    Find(Of TextBox)(F, "txtHouseStyle").Text = "三室"
                    F.DialogResult = DialogResult.OK
                End Sub))
            Assert.Equal({"101", "A1", "A2", "A2", "A3"}, DBCommon.GetDatatable("select HNo from House order by HNo").Rows.Cast(Of DataRow).Select(Function(R) CStr(R(0))))
            ' Only the three batch houses carry the size, rate and style typed into the batch
            ' dialog. The two houses added one by one have other values.
            Assert.Equal(3, Count("House where HSize=88.5 and HFeeRatio=2 and HStyle=N'三室'"))
            Tree(S, "阳光小区", "1栋", "1单元", "A2")
            Assert.Equal("88.5", Find(Of TextBox)(S, "txtHouseSIze").Text)
            Find(Of TextBox)(S, "txtHouseUsername").Text = "王五"
            Find(Of TextBox)(S, "txtHousePhone").Text = "13900000000"
            Find(Of ComboBox)(S, "cmbHouseFeeRatio").SelectedIndex = 0
            ' A size of 0 is refused with the 1 to 65535 range message. The next assertion shows
            ' that no DetailFeeOwner row was written, so the check comes before any fee rows are
            ' seeded.
            Find(Of TextBox)(S, "txtHouseSIze").Text = "0"
            Assert.Equal({"请输入 1 至 65535 之间的数字!"}, Click(S, "btnSaveHouse_Click"))
            Assert.Equal(0, Count("DetailFeeOwner"))
            Find(Of TextBox)(S, "txtHouseSIze").Text = "90"
            ' Saving stores the owner, phone, size and rate. It writes one 开户 DetailFeeOwner row
            ' for this house (found by its size 90) and two 开户 DetaiFeeCommon rows.
            Assert.Equal({"保存成功"}, Click(S, "btnSaveHouse_Click"))
            Assert.Equal(1, Count("House where HNo=N'A2' and HSize=90 and OwnerName=N'王五' and HFeeRatio=1"))
            Assert.Equal(1, Count("DetailFeeOwner where Operator=N'开户' and HouseID=(select ID from House where HSize=90)"))
            Assert.Equal(2, Count("DetaiFeeCommon where Operator=N'开户'"))
            ' A second save of the same house still leaves exactly one DetailFeeOwner row, so the
            ' seed rows are written only once per house.
            Click(S, "btnSaveHouse_Click")
            Assert.Equal(1, Count("DetailFeeOwner"))
        End Using
    End Sub

    <Fact>
    Public Sub AResidentIsAddedWithPhotoFingerprintAndDoorRightsUploadedThenEditedWithTheIdCardsPhotoRemovedFromTerminalsAndDeleted()
        ' The fingerprint folder holds finger.png. Its full path is kept so the second resident
        ' can pick it as a photo file.
        Dim Picture = IO.Path.Combine(Folder("SUPREMA_FINGER_DIR", "finger.png"), "finger.png")
        ' The ID-card folder holds a striped photo.png and key=value lines that the card read
        ' turns into person fields. Sex=女 is stored as Sex=2, as the Persons assertion shows.
        IO.File.WriteAllLines(IO.Path.Combine(Folder("IDCARD_DIR", "photo.png"), "idcard.txt"), {"Name=张三", "Sex=女", "Nation=汉", "IDNo=110101199001011234"})
        ' Terminal 52 has the user door 5201 that the resident is granted.
        Using T52 = Door(52, Para.TypeOfDoor.UserWay), S = Host(New frm_HouseAndOwner With {.Tag = 201}), Main = S.Parent
            House101(S)
            ' The handler runs for each dialog that opens during the add, so it branches on the
            ' dialog's type. These are the owner dialog, the camera grab dialog and the
            ' fingerprint dialog.
            Dim Messages = ClickWith(Of Form)(S, "btnAddUser_Click",
                Sub(F)
                    If TypeOf F Is frm_OwnerAdd Then
                        ' The order matters. The ID is fetched first, then the ID card fills the
                        ' name and other fields, then the camera image replaces the card photo.
                        ' The 640 by 480 size checked below comes from the camera, not from the 64
                        ' by 96 card photo.
                        Run(F, "btnGetUserID_Click")
                        Run(F, "btnReadIDCard_Click")
                        Run(F, "btn_FromCamera_Click")
                        Run(F, "Button1_Click")
                        ' The door rights and the upload wait until the shared frm_OwnerAdd.Fp01
                        ' has been set.
                        Assert.True(Pump(Function() frm_OwnerAdd.Fp01 IsNot Nothing))
                        CType(Find(Of TabPage)(F, "Tab_Door").Controls(0), DoorTreeControl).SetValue(New List(Of Integer) From {5201})
                        Run(F, "btnUpload_Click")
                        Run(F, "btnOK_Click")
                    ElseIf TypeOf F Is GrabCameraImage Then
                        CType(F.Controls("btnGrab"), Button).PerformClick()
                    ElseIf TypeOf F Is frm_Finger1 Then
                        Run(F, "finger_mdf_Click")
                        F.Close()
                    End If
                End Sub)
            ' Only the two fingerprint prompts are collected, so the add itself finishes without
            ' any other message.
            Assert.Equal({"请放上手指", "提取指纹成功,指纹清晰"}, Messages)
            ' The user id 1 comes from btnGetUserID on an empty database. The terminal confirms
            ' the register command for that user.
            Assert.StartsWith("CMD RegisterModifyUserData OK User 1", T52.WaitFor("CMD RegisterModifyUserData"))
            Assert.Equal(1, Count("Persons where UserID=1 and UserName=N'张三' and Sex=2 and Nation=N'汉' and CredentialNo=N'110101199001011234' and DepType=0"))
            Assert.Equal(New Drawing.Size(640, 480), Module1.DBStore.GetOwnerPhotoByUserID(1).Size)
            Assert.Equal(1, Count("Person_Finger1 where UserID=1"))
            Assert.NotEqual(0, Count("PersonDoorAccession where UserID=1 and DoorID=5201"))
            ' File supplies the picture that btn_SelectPicture picks. The second user gets id 2,
            ' the striped 64 by 96 photo and no fingerprint row.
            ClickWith(Of frm_OwnerAdd)(S, "btnAddUser_Click", Sub(F)
                                                         Run(F, "btnGetUserID_Click")
                                                         Find(Of TextBox)(F, "txtUserName").Text = "王五"
                                                         Run(F, "btn_SelectPicture_Click")
                                                         Run(F, "btnOK_Click")
                                                     End Sub, File:=Picture)
            Assert.Equal(New Drawing.Size(64, 96), Module1.DBStore.GetOwnerPhotoByUserID(2).Size)
            Assert.Equal(0, Count("Person_Finger1 where UserID=2"))
            SelectRow(S, "dgvOwner")
            ' The stored template is read before the edit so the test can show that an edit
            ' without fingerprint work leaves it unchanged.
            Dim Template = DBCommon.ExecuteScalar("select Finger from Person_Finger1 where UserID=1")
            ClickWith(Of Form)(S, "btnModifyUser_Click", Sub(F)
                                                   ' Reading the ID card again replaces user 1's photo
                                                   ' with the 64 by 96 card photo. The name typed
                                                   ' afterwards overrides the card's name.
                                                   Run(F, "btnReadIDCard_Click")
                                                   Find(Of TextBox)(F, "txtUserName").Text = "张三丰"
                                                   Run(F, "btnOK_Click")
                                               End Sub, Ready:=Function(F) frm_OwnerAdd.Fp01 IsNot Nothing)
            Assert.Equal("张三丰", Find(Of DataGridView)(S, "dgvOwner").Rows(0).Cells("UserName").Value)
            Assert.Equal(Template, DBCommon.ExecuteScalar("select Finger from Person_Finger1 where UserID=1"))
            Assert.Equal(New Drawing.Size(64, 96), Module1.DBStore.GetOwnerPhotoByUserID(1).Size)
            SelectRow(S, "dgvOwner")
            ' Removing the user from the terminal produces a deletion reply. The database record
            ' stays until btnDeleteUser is confirmed.
            Click(S, "btnDeleteUserFromTerminal_Click")
            T52.WaitFor("CMD UserDeletion OK User 1 deleted")
            ' DialogResult.Yes answers the delete confirmation. The confirmation text is the only
            ' message shown.
            Assert.Equal({"是否删除选定的人员?"}, Click(S, "btnDeleteUser_Click", DialogResult.Yes))
            Assert.Equal(0, Count("Persons where UserID=1"))
        End Using
    End Sub

    <Fact>
    Public Sub ACardIsReportedLostRestoredAndClosedOnTheTerminalsAndACardNotInTheImportedListOrAnIdInUseIsRefused()
        ' The refusal shown for a card number that was not first imported through the system
        ' parameters.
        Const Refused As String = "卡号不能识别。请先通过""系统参数-读入卡资料""导入该卡号"
        Using T52 = Door(52, Para.TypeOfDoor.UserWay), S = Host(New frm_HouseAndOwner With {.Tag = 201}), Main = S.Parent
            Dim Did = House101(S)
            ' The card reader folder holds a file with the serial that btnReadCardNo puts into
            ' txtCardNo.
            IO.File.WriteAllText(IO.Path.Combine(Folder("CARDREADER_DIR"), "a.card"), "serial 12345678")
            ' With an unimported card the add is refused. User 7 does not exist afterwards,
            ' because DBStore.AddOwner can then store id 7 directly.
            Assert.Equal({Refused}, ClickWith(Of Form)(S, "btnAddUser_Click", Sub(F)
                                                                         Find(Of TextBox)(F, "txtUserID").Text = "7"
                                                                         Find(Of TextBox)(F, "txtUserName").Text = "李四"
                                                                         Run(F, "btnReadCardNo_Click")
                                                                         Assert.Equal("12345678", Find(Of TextBox)(F, "txtCardNo").Text)
                                                                         Run(F, "btnOK_Click")
                                                                     End Sub))
            ' This stores the user directly, bypassing the card check, with door 5201 of terminal
            ' 52 and house 101 as department.
            Module1.DBStore.AddOwner(New Owner With {.UserID = 7, .UserName = "李四", .Department = Did, .DoorList = New List(Of Integer) From {5201}})
            ' A second add with the taken id 7 is refused before anything else about the user is
            ' checked.
            Assert.Equal({"编号已存在"}, ClickWith(Of Form)(S, "btnAddUser_Click", Sub(F)
                                                                      Find(Of TextBox)(F, "txtUserID").Text = "7"
                                                                      Find(Of TextBox)(F, "txtUserName").Text = "周八"
                                                                      Run(F, "btnOK_Click")
                                                                  End Sub))
            ' Selecting house 101 makes the owner grid list user 7, whom Edit selects as the first
            ' row.
            Tree(S, "阳光小区", "101")
            ' Opens the edit dialog for the first owner and runs the given button in it. If a
            ' card-number dialog then opens, it reads the card file and confirms, which is the
            ' change-card path.
            Dim Edit = Function(Button As String) As List(Of String)
                           SelectRow(S, "dgvOwner")
                           Return ClickWith(Of Form)(S, "btnModifyUser_Click", Sub(F)
                                                                          If TypeOf F Is frm_OwnerAdd Then Run(F, Button)
                                                                          If TypeOf F Is frmInputCardNo Then
                                                                              Run(F, "btnReadCardNo_Click")
                                                                              Run(F, "btnOK_Click")
                                                                          End If
                                                                      End Sub)
                       End Function
            ' Releasing a loss on a card that is not lost still registers the user on the
            ' terminal. The test waits for that before reporting the card lost.
            Edit("btnReleaseLose_Click")
            T52.WaitFor("CMD RegisterModifyUserData OK User 7")
            Edit("btnLose_Click")
            T52.WaitFor("CMD UserDeletion OK User 7 deleted")
            ' The card states seen here are 2 after a loss, 1 after release and 3 after closing.
            ' Each change also sends a register or deletion command to the terminal.
            Assert.Equal(2, CInt(DBCommon.ExecuteScalar("select CardState from Persons where UserID=7")))
            ' Changing to the unimported card is refused and leaves the state at 2.
            Assert.Equal({Refused}, Edit("btnChangeCardNo_Click"))
            Assert.Equal(2, CInt(DBCommon.ExecuteScalar("select CardState from Persons where UserID=7")))
            Edit("btnReleaseLose_Click")
            Assert.StartsWith("CMD RegisterModifyUserData OK User 7", T52.WaitFor("CMD RegisterModifyUserData"))
            Assert.Equal(1, CInt(DBCommon.ExecuteScalar("select CardState from Persons where UserID=7")))
            Edit("btnDispose_Click")
            T52.WaitFor("CMD UserDeletion OK User 7 deleted")
            Assert.Equal(3, CInt(DBCommon.ExecuteScalar("select CardState from Persons where UserID=7")))
        End Using
    End Sub

    <Fact>
    Public Sub AResidentsCarIsAddedWithItsRateAndCarDoorsUploadedEditedRemovedFromTerminalsAndDeletedAndAPlateInUseIsRefused()
        ' The car rate with FeeID 3. The car dialog picks it by SelectedValue, not by index.
        Module1.DBStore.AddFeeRatioCar(New FeeRatioCar With {.FeeID = 3, .FeeValue = 150, .FeeName = "月租", .Note = "150元/月"})
        ' Terminal 53 has the car door 5301 that the car is granted.
        Using T53 = Door(53, Para.TypeOfDoor.CarWay), S = Host(New frm_HouseAndOwner With {.Tag = 201}), Main = S.Parent
            House101(S)
            Dim AddCar = Function(CarNo As String) ClickWith(Of Form)(S, "btnAddCar_Click",
                Sub(F)
                    Run(F, "btnGetUserID_Click")
                    Find(Of TextBox)(F, "txtCarNo").Text = CarNo
                    ' Style index 1 is stored as CarStyle=1, and the edit dialog shows it as 中型车.
                    Find(Of ComboBox)(F, "cmbCarStyle").SelectedIndex = 1
                    Find(Of ComboBox)(F, "cmbHouseFeeRatio").SelectedValue = 3
                    CType(Find(Of GroupBox)(F, "grpDoor").Controls(0), DoorTreeControl).SetValue(New List(Of Integer) From {5301})
                    Run(F, "btnUpload_Click")
                    Run(F, "btnOK_Click")
                End Sub)
            Assert.Empty(AddCar("苏A12345"))
            ' The car also gets user id 1 from btnGetUserID. It is stored in Persons with
            ' DepType=1, the resident-car kind.
            Assert.StartsWith("CMD RegisterModifyUserData OK User 1", T53.WaitFor("CMD RegisterModifyUserData"))
            Assert.Equal(1, Count("Persons where UserID=1 and CarNo=N'苏A12345' and CarStyle=1 and carFeeRatiobz=3 and DepType=1"))
            ' A second car with the same plate is refused, and the count of DepType=1 rows stays
            ' at 1.
            Assert.Equal({"车牌号已存在"}, AddCar("苏A12345"))
            Assert.Equal(1, Count("Persons where DepType=1"))
            SelectRow(S, "dgvCar")
            ClickWith(Of Form)(S, "btnModifyCar_Click", Sub(F)
                                                  ' The edit dialog is checked to reload the stored
                                                  ' style and the rate's FeeID before the colour is
                                                  ' changed.
                                                  Assert.Equal({"中型车", "3"}, {Find(Of ComboBox)(F, "cmbCarStyle").Text, CStr(Find(Of ComboBox)(F, "cmbHouseFeeRatio").SelectedValue)})
                                                  Find(Of ComboBox)(F, "cmbCarColor").Text = "白色"
                                                  Run(F, "btnOK_Click")
                                              End Sub)
            Assert.Equal(1, Count("Persons where UserID=1 and CarColor=N'白色' and CarStyle=1 and carFeeRatiobz=3"))
            SelectRow(S, "dgvCar")
            ' Removing the car from the terminal sends the same user deletion command as for a
            ' person. The database row goes only after the confirmed delete.
            Click(S, "btnDeleteCarFromTerminal_Click")
            T53.WaitFor("CMD UserDeletion OK User 1 deleted")
            Assert.Equal({"是否删除选定的车辆?"}, Click(S, "btnDeleteCar_Click", DialogResult.Yes))
            Assert.Equal(0, Count("Persons"))
        End Using
    End Sub

    <Fact>
    Public Sub AShopIsAddedAndItsDetailsSavedAndItsEmployeesAndTheirCarsAreAddedOfferedForUploadAndDeleted()
        ' The shop rate gets FeeID 5, which the save below stores as HFeeRatio=5 through combo
        ' index 0.
        Module1.DBStore.AddFeeRatioCompany(New FeeRatio With {.FeeID = 5, .FeeValue = 3, .FeeName = "商铺", .Note = "3元"})
        Using S = Host(New frm_CompanyAndEmployee With {.Tag = 202}), Main = S.Parent
            Tree(S, "商业街")
            Assert.Empty(Click(S, "btnAddHouse_Click", Input:="S01"))
            Tree(S, "商业街", "S01")
            Find(Of TextBox)(S, "txtHouseSIze").Text = "120"
            Find(Of TextBox)(S, "txtHouseFullname").Text = "阳光超市有限公司"
            Find(Of TextBox)(S, "txtBossName").Text = "赵六"
            Find(Of ComboBox)(S, "cmbHouseFeeRatio").SelectedIndex = 0
            Find(Of DateTimePicker)(S, "dtpWorkTimeBegin").Value = #1/1/2000 8:30:00 AM#
            Assert.Equal({"保存成功"}, Click(S, "btnSaveHouse_Click"))
            ' A shop is stored in the House table with DepType=1, together with its full name and
            ' boss.
            Assert.Equal(1, Count("House where HNo=N'S01' and DepType=1 and HSize=120 and FullName=N'阳光超市有限公司' and BossName=N'赵六' and HFeeRatio=5"))
            ' The employee and the employee's car are added without an upload. Their rows get
            ' DepType 2 and 3, compared with 0 for a resident and 1 for a resident's car.
            ClickWith(Of Form)(S, "btnAddUser_Click", Sub(F)
                                                Find(Of TextBox)(F, "txtUserID").Text = "11"
                                                Find(Of TextBox)(F, "txtUserName").Text = "店员甲"
                                                Run(F, "btnOK_Click")
                                            End Sub)
            ClickWith(Of Form)(S, "btnAddCar_Click", Sub(F)
                                               Find(Of TextBox)(F, "txtUserID").Text = "12"
                                               Find(Of TextBox)(F, "txtCarNo").Text = "苏B88888"
                                               Run(F, "btnOK_Click")
                                           End Sub)
            Assert.Equal({"店员甲"}, Find(Of DataGridView)(S, "dgvOwner").Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells("UserName").Value))
            Assert.Equal({"苏B88888"}, Find(Of DataGridView)(S, "dgvCar").Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells("CarNo").Value))
            Assert.Equal({1, 1}, {Count("Persons where UserID=11 and DepType=2"), Count("Persons where UserID=12 and DepType=3")})
            SelectRow(S, "dgvOwner")
            ' In the edit dialog, an employee who was never uploaded still has the upload button
            ' enabled.
            ClickWith(Of frm_OwnerAdd)(S, "btnModifyUser_Click", Sub(F) Assert.True(Find(Of Button)(F, "btnUpload").Enabled))
            Click(S, "btnDeleteUser_Click", DialogResult.Yes)
            SelectRow(S, "dgvCar")
            Click(S, "btnDeleteCar_Click", DialogResult.Yes)
            Assert.Equal(0, Count("Persons"))
        End Using
    End Sub

    <Fact>
    Public Sub AParkingPlaceIsAddedOnceAndSavedWithAKnownPlatePickedBySearchAndACardIsRead()
        Module1.DBStore.AddFeeRatioCar(New FeeRatioCar With {.FeeID = 3, .FeeValue = 150, .FeeName = "月租", .Note = "150元/月"})
        ' The owner of the known plate is stored directly. This lets the parking-place search and
        ' save find it.
        Module1.DBStore.AddOwner(New Owner With {.UserID = 21, .UserName = "孙七", .DepType = Para.TypeOfPerson.HouseCar, .CarNo = "苏A12345", .PersonalPhone = "13700000000"})
        Using S = Host(New frm_CarPlace With {.Tag = 203}), Main = S.Parent
            Tree(S, "地下车库")
            Assert.Empty(Click(S, "btnAdd_Click", Input:="P001"))
            ' Adding the same place number again is refused with a message naming it.
            Assert.Equal({"P001 已存在"}, Click(S, "btnAdd_Click", Input:="P001"))
            Tree(S, "地下车库", "P001")
            Find(Of TextBox)(S, "txtHouseSIze").Text = "12"
            Find(Of ComboBox)(S, "cmbHouseFeeRatio").SelectedIndex = 0
            Find(Of TextBox)(S, "txtCarNo").Text = "苏Z00000"
            ' A plate that no person carries is refused on save.
            Assert.Equal({"无法在车辆信息中找到该车牌号的车辆"}, Click(S, "btnSaveHouse_Click"))
            ' The search dialog filters by the CarNo field with the partial value 苏A. Choosing the
            ' first result fills the plate on the screen.
            ClickWith(Of Form)(S, "btnFindCar_Click", Sub(F)
                                                Find(Of ComboBox)(F, "cmbBox").SelectedValue = "CarNo"
                                                Find(Of TextBox)(F, "txtValue").Text = "苏A"
                                                Run(F, "btnFind_Click")
                                                Find(Of DataGridView)(F, "DataGridView1").Rows(0).Selected = True
                                                Run(F, "btnOK_Click")
                                            End Sub)
            Assert.Equal("苏A12345", Find(Of TextBox)(S, "txtCarNo").Text)
            ' Saving links both sides. The CarPlace row gets the plate, and Persons row 21 gets
            ' CarPlaceNo P001. The owner's name is shown on the screen.
            Assert.Equal({"保存成功"}, Click(S, "btnSaveHouse_Click"))
            Assert.Equal("孙七", Find(Of TextBox)(S, "txtCarUserName").Text)
            Assert.Equal(1, Count("CarPlace where PlaceNo=N'P001' and HSize=12 and HFeeRatio=3 and CarNo=N'苏A12345'"))
            Assert.Equal(1, Count("Persons where UserID=21 and CarPlaceNo=N'P001'"))
            ' A second card file is read straight into the screen's card-number box, with no
            ' message shown.
            IO.File.WriteAllText(IO.Path.Combine(Folder("CARDREADER_DIR"), "b.card"), "serial 3735928559")
            Assert.Empty(Click(S, "btnReadCardNo_Click"))
            Assert.Equal("3735928559", Find(Of TextBox)(S, "txtCardNo").Text)
        End Using
    End Sub

    ''' <summary>Imports the shipped sample workbook File from the screen's import button, Edit changing the rows read first.</summary>
    Private Shared Function Import(ByVal Screen As Form, ByVal Button As String, ByVal File As String, Optional ByVal Edit As Action(Of DataTable) = Nothing) As List(Of String)
        ' Picking the file path loads the workbook into DataGridView1, whose DataSource is the
        ' DataTable that Edit may change before the import. DialogResult.Yes answers the
        ' confirmation, and the path is the sample under help in the output folder.
        Return ClickWith(Of frm_InputExcel)(Screen, Button, Sub(F)
                                                               Run(F, "btnSelFilePath_Click")
                                                               If Edit IsNot Nothing Then Edit(CType(Find(Of DataGridView)(F, "DataGridView1").DataSource, DataTable))
                                                               Run(F, "btn_input_Click")
                                                           End Sub, DialogResult.Yes, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "help", File))
    End Function

    <Fact>
    Public Sub TheSampleWorkbooksOfHousesShopsAndParkingPlacesImportIntoTheTreesAndTheSampleLinkOpensTheirFolder()
        Using S = Host(New frm_HouseAndOwner With {.Tag = 201}), Main = S.Parent
            ' Column B of the second sheet row is emptied first. The next assertions then expect
            ' exactly one imported house.
            Assert.Equal({"确定导入 [住宅] 信息吗？", "导入完成"}, Import(S, "btn_inputZF_Click", "住宅信息导入样表.xlsx", Sub(T) T.Rows(1)("B") = DBNull.Value))
        End Using
        ' A house's department path is stored as the estate, building, unit and house number
        ' joined by backslashes.
        Assert.Equal({"阳光小区\1栋\1单元\101"}, DBCommon.GetDatatable("select d.Department from House h join DepartmentHouse d on d.Did=h.Department").Rows.Cast(Of DataRow).Select(Function(R) CStr(R(0))))
        Assert.Equal(1, Count("House where HNo=N'101' and DepType=0 and HSize=89.5 and OwnerName=N'张三' and HFeeRatio=1 and HJFDate is not null"))
        Using S = Host(New frm_CompanyAndEmployee With {.Tag = 202}), Main = S.Parent
            Import(S, "btn_inputSP_Click", "商铺信息导入样表.xlsx")
        End Using
        ' An imported shop is stored as a DepType 1 house under a DepartmentHouse with Flag=1.
        Assert.Equal(1, Count("House h join DepartmentHouse d on d.Did=h.Department where d.Flag=1 and h.DepType=1 and HNo=N'S101' and FullName=N'阳光便利店有限公司'"))
        Using S = Host(New frm_CarPlace With {.Tag = 203}), Main = S.Parent
            ' A区 is created before the import, and the imported place A001 ends up under the full
            ' path 地下车库\A区\A001.
            Tree(S, "地下车库", "A区")
            Assert.Equal({"确定导入 [车位] 信息吗？", "导入完成"}, Import(S, "btn_inputCW_Click", "车位信息导入样表.xlsx"))
            Assert.Equal(1, Count("CarPlace c join DepartmentCar d on d.Did=c.Department where d.Department=N'地下车库\A区\A001' and PlaceNo=N'A001' and CarNo=N'苏A12345'"))
            Tree(S, "地下车库", "A区", "A001")
            Assert.Equal("A001", Find(Of TextBox)(S, "txtHouseNo").Text)
        End Using
        ' A fake explorer.exe shell script is placed first on PATH. It writes the arguments it is
        ' started with into the file shown. The colon separator and chmod fit a Unix-like host.
        Dim Dir = Folder("EXPLORER_TEST")
        Dim Shown = IO.Path.Combine(Dir, "shown")
        IO.File.WriteAllText(IO.Path.Combine(Dir, "explorer.exe"), "#!/bin/sh" & vbLf & "echo ""$*"" > " & Shown & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(Dir, "explorer.exe")).WaitForExit()
        Dim Path = Environment.GetEnvironmentVariable("PATH"), Current = Environment.CurrentDirectory
        Try
            Environment.SetEnvironmentVariable("PATH", Dir & ":" & Path)
            ' The current directory is set to the output folder, and the assertion expects the
            ' link to open the help folder there.
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            Using Dialog As New frm_InputExcel
                Click(Dialog, "LinkLabel1_LinkClicked")
            End Using
            ' Until waits for the script to have run, since the link starts it as a separate
            ' process.
            Assert.True(Until(Function() IO.File.Exists(Shown)))
        Finally
            ' PATH and the current directory are restored even when the link or the wait fails, so
            ' later tests see the normal values.
            Environment.SetEnvironmentVariable("PATH", Path)
            Environment.CurrentDirectory = Current
        End Try
        Dim Help = IO.File.ReadAllText(Shown).Trim
        Assert.Equal(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "help"), Help)
        ' The folder the link opened holds exactly the three sample workbooks.
        Assert.Equal(3, IO.Directory.GetFiles(Help, "*.xlsx").Length)
    End Sub

    <Fact>
    Public Sub AnImportedHouseShowsInTheTreeUnderItsParentPathThatNoNodeHadYet()
        Using S = Host(New frm_HouseAndOwner With {.Tag = 201}), Main = S.Parent
            Import(S, "btn_inputZF_Click", "住宅信息导入样表.xlsx")
            ' The house node is found by its key, the Did stored as the house's Department,
            ' searching all levels of the tree.
            Dim House = Tree(S).Nodes.Find(CStr(DBCommon.ExecuteScalar("select Department from House where HNo=N'101'")), True).Single
            Assert.Equal({"101", "1单元", "1栋", "阳光小区"}, {House, House.Parent, House.Parent.Parent, House.Parent.Parent.Parent}.Select(Function(N) N.Text))
            ' The three parent levels that the import created carry Tag 0.
            Assert.Equal({0, 0, 0}, {House.Parent, House.Parent.Parent, House.Parent.Parent.Parent}.Select(Function(N) CInt(N.Tag)))
        End Using
    End Sub

    <Fact>
    Public Sub TheFeeRateEditorOpensFromEachScreenAndItsRatesAreOfferedAfterwards()
        ' Each screen is checked in turn, with a fresh database after each one so the rates added
        ' for one screen don't carry over.
        For Each S As Form In {New frm_HouseAndOwner With {.Tag = 201}, New frm_CompanyAndEmployee With {.Tag = 202}, New frm_CarPlace With {.Tag = 203}}
            Using Screen = Host(S), Main = S.Parent
                Dim Opened As Form = Nothing
                ClickWith(Of Form)(S, "btnFeilv_Click", Sub(F)
                                                   Opened = F
                                                   ' One rate of each kind is added while the editor is
                                                   ' open. After it closes, each screen offers exactly
                                                   ' the one rate of its own kind.
                                                   Module1.DBStore.AddFeeRatioHouse(New FeeRatio With {.FeeID = 8, .Note = "住宅"})
                                                   Module1.DBStore.AddFeeRatioCompany(New FeeRatio With {.FeeID = 8, .Note = "商铺"})
                                                   Module1.DBStore.AddFeeRatioCar(New FeeRatioCar With {.FeeID = 8, .Note = "车位"})
                                                   F.Close()
                                               End Sub)
                Assert.IsType(Of frm_Ratio)(Opened)
                Assert.Equal(1, Find(Of ComboBox)(S, "cmbHouseFeeRatio").Items.Count)
            End Using
            NewDatabase()
        Next
    End Sub

    <Fact>
    Public Sub AFinishedRowOfTheUploadProgressWindowStaysFinishedPastTheTimeout()
        Using T = LineClient.Connect(54, False)
            ' Five rounds, each sending one register command for user 7 to terminal 54 through a
            ' new progress window.
            For i = 1 To 5
                Dim Request As New SemacV14.Request.RegisterModifyUserDataRequest(54) With {.UserID = 7, .CardNo = "7"}
                Dim Batch As New List(Of SemacV14.Service.ExecuteArgz) From {New SemacV14.Service.ExecuteArgz(Terminal.GetChannelID(54), Request)}
                Using Progress = CType(Executor.CreateForm(Batch, Sub()
                                                                  End Sub), frm_AsyncExecuteCommand)
                    ' The 200 ms timeout is shorter than the wait below, so a finished row would
                    ' be overwritten if the timeout still applied to it.
                    Progress.TimeOutMiniSecond = 200
                    Progress.Show()
                    Dim Note = Find(Of Label)(Progress, "lbl_Note")
                    Assert.True(Pump(Function() Note.Text.StartsWith("执行成功")))
                    ' The predicate is never true, so this runs the message loop for 500 ms, past
                    ' the timeout. The row must still read 执行成功 afterwards.
                    Pump(Function() False, 500)
                    Assert.StartsWith("执行成功", Note.Text)
                    Progress.Close()
                End Using
            Next
        End Using
    End Sub
End Class
