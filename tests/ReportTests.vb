Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Pool
Imports Solledex
Imports Solledex.DBData

''' <summary>
''' The reports and logs (Tags 701–719) hosted as MainForm hosts them, on rows the tests wrote
''' through the data layer or the terminal stand-in. A print goes to the default printer, the
''' cups-pdf printer that scripts/test.sh sets up, and the PDF it writes is counted in pages; an
''' export is saved through the save dialog and read back with NPOI.
''' </summary>
Public Class ReportTests
    Implements IDisposable
    ''' <summary>
    ''' Every test writes through this store and through DBCommon, so the rows that each report
    ''' reads come from the same database that the constructor prepares.
    ''' </summary>
    Private ReadOnly DB As iDBStore = Module1.DBStore
    ''' <summary>
    ''' A fresh file name for each test instance keeps one test's exported workbook from being read
    ''' by another; Dispose removes it once the test ends.
    ''' </summary>
    Private ReadOnly Xls As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".xls")
    ''' <summary>
    ''' The PDF printer writes its files into this folder under the user profile; Printed watches it
    ''' for a file that was not there before the print.
    ''' </summary>
    Private Shared ReadOnly PdfDir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so each test starts on a database made by
    ''' NewDatabase and sees only the rows it adds itself.
    ''' </summary>
    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
    End Sub

    ''' <summary>
    ''' Deleting a file that was never created does not throw, so tests that never export also clean
    ''' up without error.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(Xls)
    End Sub

    ''' <summary>
    ''' Screens.Click that also answers the windows the print, export and snapshot jobs open: the
    ''' print preview prints (Screens.Print); the save dialog saves to Xls; another window is closed,
    ''' its title noted among the messages.
    ''' </summary>
    Private Function Run(ByVal Screen As Control, ByVal Handler As String, Optional ByVal Answer As DialogResult = DialogResult.No) As List(Of String)
        ' The title of each window that is not a print preview is collected here and added after
        ' ClickWith's own messages, so a caller sees message texts first and window titles last.
        Dim Seen As New List(Of String)
        ' Answer defaults to No, so a confirmation box declines unless the test asks for Yes; Xls
        ' is handed on as the path the save dialog is answered with.
        Return ClickWith(Of Form)(Screen, Handler, Sub(W)
                                                       ' A preview is printed rather than closed, which is
                                                       ' what makes a PDF appear for Printed to count.
                                                       If TypeOf W Is PrintPreviewDialog Then Print(CType(W, PrintPreviewDialog)) Else Seen.Add(W.Text)
                                                   End Sub, Answer, Xls).Concat(Seen).ToList
    End Function

    ''' <summary>Prints the screen's report and returns the number of pages the PDF printer wrote.</summary>
    Private Function Printed(ByVal Screen As Control, Optional ByVal Handler As String = "btnPrint_Click") As Integer
        ' The files already in the folder are taken before the print, so a PDF left by an earlier
        ' print is never mistaken for this one.
        Dim Before = If(IO.Directory.Exists(PdfDir), IO.Directory.GetFiles(PdfDir), {})
        ' A print that succeeds raises no message box and leaves no other window, so any text
        ' returned here fails the test.
        Assert.Empty(Run(Screen, Handler))
        Dim Pdf As String = Nothing
        ' The printer writes asynchronously; waiting for the trailing end-of-file marker keeps the
        ' page count from being read off a PDF that is only half written.
        Assert.True(Until(Function()
                              Pdf = If(IO.Directory.Exists(PdfDir), IO.Directory.GetFiles(PdfDir, "*.pdf").Except(Before).FirstOrDefault, Nothing)
                              Return Pdf IsNot Nothing AndAlso IO.File.ReadAllText(Pdf).TrimEnd.EndsWith("%%EOF")
                          End Function), "No PDF in " & PdfDir)
        ' Latin-1 maps each byte to exactly one character, so binary streams in the PDF cannot
        ' break the decoding and the page markers keep their exact bytes.
        Dim Text = IO.File.ReadAllText(Pdf, Encoding.GetEncoding(28591))
        IO.File.Delete(Pdf)
        ' The lookahead skips the /Pages tree node, so only page objects are counted; a report of
        ' two pages has two /Type /Page entries and one /Type /Pages, giving 2.
        Return Regex.Matches(Text, "/Type\s*/Page(?!s)").Count
    End Function

    ''' <summary>Exports the screen's report and reads the workbook back: the header row, then the rows.</summary>
    Private Function Exported(ByVal Screen As Control, Optional ByVal Handler As String = "btnExport_Click") As List(Of String())
        ' The only message a successful export may show is the success notice; anything else, such
        ' as a no-data message, fails here.
        Assert.Equal({"导出成功"}, Run(Screen, Handler))
        Using S = IO.File.OpenRead(Xls)
            Dim Sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(S).GetSheetAt(0)
            ' LastRowNum is zero-based, so one is added: a header and five data rows give
            ' LastRowNum 5, the range 0 to 5, and six arrays.
            Return Enumerable.Range(0, Sheet.LastRowNum + 1).Select(Function(i) Sheet.GetRow(i).Cells.Select(Function(C) C.ToString).ToArray).ToList
        End Using
    End Function

    Private Shared Function Grid(ByVal Screen As Control) As DataGridView
        Return Find(Of DataGridView)(Screen, "DataGridView1")
    End Function

    Private Shared Function Column(ByVal Dgv As DataGridView, ByVal Name As String) As String()
        ' FormattedValue is used so that assertions compare the text the grid shows, for example
        ' "1440.00" rather than the stored number.
        Return Dgv.Rows.Cast(Of DataGridViewRow).Select(Function(R) Convert.ToString(R.Cells(Name).FormattedValue)).ToArray
    End Function

    <Fact>
    Public Sub TheHouseReportFiltersPagesShowsArrearsPrintsAndExports()
        ' One house fee of 2 per unit of size; with HouseSize 50 and FeeRatio 1, a house owes 100
        ' for each month.
        DBCommon.ExecuteNonQuery("insert into FeeHouse(FID,FName,FValue,Note) values(1,N'住宅',2,N'住宅2元')")
        DB.AddOwnerDepartment(New CommonDepartment With {.Department = "阳光小区", .DType = Para.DepartmentLevel.Top})
        ' Twenty-two houses, 101 to 122. RentState alternates with i: odd i gives 1 and even i
        ' gives 0. Each house was last paid three months ago.
        For i = 1 To 22
            DB.AddHouse(New House With {.HouseNo = CStr(100 + i), .Department = DB.AddOwnerDepartment(New CommonDepartment With {.Department = "阳光小区\" & (100 + i)}), .OwnerName = "户主" & i, .HouseSize = 50, .FeeRatio = 1, .RentState = i Mod 2, .JFDate = Today.AddMonths(-3)})
        Next
        Dim Paid = CULng(DBCommon.ExecuteScalar("select ID from House where HNo='101'"))
        ' House 101 is paid twelve months ahead, so it drops out once the arrears filter is on.
        DB.AddOwnerFee(New DetailFeeOwner With {.HouseID = Paid, .FeeID = 1, .Amount = 1200, .BeginDate = Today, .ExpireDate = Today.AddMonths(12)})
        Dim F = Host(New frmReportBasic_House(0))
        Dim Dgv = Grid(F)
        ' The page size lives on the grid's parent paging control and is set before the first
        ' query, so the 22 rows split into pages of 20 and 2.
        CType(Field(Dgv.Parent, "cmbPageSize"), ComboBox).SelectedItem = 20
        Assert.Empty(Run(F, "btnFind_Click"))
        Assert.Equal(20, Dgv.Rows.Count)
        ' Click is used in place of Run because paging is not expected to open any window.
        Click(Dgv.Parent, "btnNext_Click")
        Assert.Equal({"121", "122"}, Column(Dgv, "HNo"))

        Find(Of CheckBox)(F, "chk_FeeMoney").Checked = True
        ' With arrears on, 21 houses remain, still more than one page.
        Assert.Empty(Run(F, "btnFind_Click"))
        Assert.Equal(20, Dgv.Rows.Count)
        Assert.Empty(Click(Dgv.Parent, "btnLast_Click"))
        Assert.Equal({"122"}, Column(Dgv, "HNo"))
        ' House 122 owes 3 months at 50 × 2, which gives 3 and 300.
        Assert.Equal({"3", "300"}, {Dgv.Rows(0).Cells("feeMoneyCC").FormattedValue, Dgv.Rows(0).Cells("feeMoney").FormattedValue})

        Find(Of CheckBox)(F, "chkItem").Checked = True
        Find(Of ComboBox)(F, "cmbItem").SelectedValue = "OwnerName"
        Find(Of TextBox)(F, "txtValue").Text = "户主1"
        Assert.Empty(Run(F, "btnFind_Click"))
        ' The name filter matches 户主1 and 户主10 to 户主19, but house 101 has paid and the arrears
        ' filter is still on, so only 110 to 119 remain.
        Assert.Equal({"110", "111", "112", "113", "114", "115", "116", "117", "118", "119"}, Column(Dgv, "HNo"))
        Find(Of CheckBox)(F, "chkIsRent").Checked = True
        Assert.Empty(Run(F, "btnFind_Click"))
        ' Only the even-numbered houses among them stay, the ones written with RentState 0.
        Assert.Equal({"110", "112", "114", "116", "118"}, Column(Dgv, "HNo"))

        Assert.Equal(1, Printed(F))
        Dim Rows = Exported(F)
        Assert.Equal("房号", Rows(0)(0))
        Assert.Equal({"110", "阳光小区\110", "50", "户主10"}, Rows(1).Take(4))
        ' A header and the five rows above give six rows.
        Assert.Equal(6, Rows.Count)
        F.Parent.Dispose()
    End Sub

    <Fact>
    Public Sub TheCarPlaceReportFiltersByCarTypeAndArrearsPrintsAndExports()
        ' A monthly car fee of 300; each place was last paid two months ago, so an unpaid place
        ' owes 600.
        DBCommon.ExecuteNonQuery("insert into FeeCar(FID,FName,FValue,FCarType,FCountNumber,FCountUnit,Note) values(1,N'月租',300,0,1,0,N'月租300')")
        DB.AddCarDepartment(New CommonDepartment With {.Department = "车库", .DType = Para.DepartmentLevel.Top})
        For Each No In {"A1", "A2", "A3"}
            DB.AddCarPlace(New CarPlace With {.PlaceNo = No, .Department = DB.AddCarDepartment(New CommonDepartment With {.Department = "车库\" & No}), .FeeRatio = 1, .JFDate = Today.AddMonths(-2)})
        Next
        ' Owner 甲 holds place A1 and owner 乙 holds A2 with CarStyle 2; A3 has no owner.
        DB.AddOwner(New Owner With {.UserID = 1, .UserName = "甲", .DepType = Para.TypeOfPerson.HouseCar, .CarNo = "粤A1", .CarPlaceNo = "A1", .CarStyle = 0})
        DB.AddOwner(New Owner With {.UserID = 2, .UserName = "乙", .DepType = Para.TypeOfPerson.HouseCar, .CarNo = "粤A2", .CarPlaceNo = "A2", .CarStyle = 2})
        ' Only owner 1 pays, for twelve months, which takes A1 out of the arrears list.
        DB.AddStaticCarFee(New DetailFeeOwner With {.HouseID = CULng(DBCommon.ExecuteScalar("select ID from Persons where UserID=1")), .FeeID = 1, .Amount = 3600, .BeginDate = Today, .ExpireDate = Today.AddMonths(12)})
        Dim F = Host(New frmReportBasic_CarPlace)
        Dim Dgv = Grid(F)
        Find(Of CheckBox)(F, "chkCarStyle").Checked = True
        Find(Of ComboBox)(F, "cmbCarStyle").SelectedIndex = 2
        Assert.Empty(Run(F, "btnFind_Click"))
        ' Choosing index 2 in the style list matches the owner written with CarStyle 2, so only A2
        ' is shown.
        Assert.Equal({"A2"}, Column(Dgv, "PlaceNo"))
        Assert.Equal({"大型车"}, Column(Dgv, "CarStyleString"))

        Find(Of CheckBox)(F, "chkCarStyle").Checked = False
        Find(Of CheckBox)(F, "chk_FeeMoney").Checked = True
        Run(F, "btnFind_Click")
        ' The style filter is cleared, so the arrears filter alone keeps A2 and A3; both owe 2
        ' months × 300.
        Assert.Equal({"A2", "A3"}, Column(Dgv, "PlaceNo"))
        Assert.Equal({"2", "600"}, {Dgv.Rows(0).Cells("feeMoneyCC").FormattedValue, Dgv.Rows(0).Cells("feeMoney").FormattedValue})
        Assert.Equal(1, Printed(F))
        Dim Rows = Exported(F)
        Assert.Equal({"车位号", "物业地址"}, Rows(0).Take(2))
        Assert.Equal({"A2", "车库\A2"}, Rows(1).Take(2))
        Assert.Contains("600", Rows(1))
        F.Parent.Dispose()
    End Sub

    Private Sub AddDoors()
        ' The department name that AddTerminalDepartment returns is put straight into the Terminal
        ' row, linking terminal 61 to that department; doors 6101 and 6102 are its two doors.
        Dim Dep As String = DB.AddTerminalDepartment(New CommonDepartment With {.Department = "大门", .DType = Para.DepartmentLevel.Department})
        DBCommon.ExecuteNonQuery("insert into Terminal(TerminalID,TerminalName,Department) values(61,N'T61',N'" & Dep & "')")
        DBCommon.ExecuteNonQuery("insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType) values(6101,N'东门',61,1,0) insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType) values(6102,N'西门',61,2,0)")
    End Sub

    <Fact>
    Public Sub TheOwnerReportsFilterShowAPersonsDoorsAndPageTheCarArrears()
        AddDoors()
        Dim Home = DB.AddOwnerDepartment(New CommonDepartment With {.Department = "阳光小区", .DType = Para.DepartmentLevel.Top})
        DB.AddOwner(New Owner With {.UserID = 1, .UserName = "张三", .Department = Home, .IsOwner = True, .DoorList = New List(Of Integer) From {6101, 6102}})
        DB.AddOwner(New Owner With {.UserID = 2, .UserName = "李四", .Department = Home, .IsRenter = True, .DoorList = New List(Of Integer) From {6102}})
        Dim Residents = Host(New frmReportBasic_Owner(0))
        Find(Of CheckBox)(Residents, "chkIs").Checked = True
        ' Of the two residents, only 张三 is written with IsOwner, and he is the single expected
        ' row.
        Find(Of ComboBox)(Residents, "cmbIs").SelectedIndex = 2
        Find(Of RadioButton)(Residents, "radYes").Checked = True
        Assert.Empty(Run(Residents, "btnFind_Click"))
        Assert.Equal({"张三"}, Column(Grid(Residents), "UserName"))
        Residents.Parent.Dispose()

        Dim Rights = Host(New frmReportBasic_Owner(4))
        Find(Of CheckBox)(Rights, "chkItem").Checked = True
        Find(Of ComboBox)(Rights, "cmbItem").SelectedValue = "UserName"
        Find(Of TextBox)(Rights, "txtValue").Text = "李"
        Run(Rights, "btnFind_Click")
        ' Selecting the row is enough to fill the detail grid with that person's doors; 李四 has
        ' only door 6102.
        Grid(Rights).Rows(0).Selected = True
        Assert.Equal({"西门"}, Column(Find(Of DataGridView)(Rights, "dgvDetail"), "DoorName"))
        Assert.Equal(1, Printed(Rights))
        Assert.Equal({"2", "李四"}, Exported(Rights)(1).Take(2))
        Rights.Parent.Dispose()

        For i = 3 To 24
            ' Twenty-two car owners, UserID 3 to 24, whose cards started a month ago.
            DB.AddOwner(New Owner With {.UserID = CUInt(i), .UserName = "车主" & i, .DepType = Para.TypeOfPerson.HouseCar, .CarNo = "粤B" & i, .CardExpireFrom = Today.AddMonths(-1)})
        Next
        ' Owner 3 pays for one month, so 21 owners remain in arrears: 车主4 opens the first page of
        ' 20, and 车主24 is alone on the second page.
        DB.AddStaticCarFee(New DetailFeeOwner With {.HouseID = CULng(DBCommon.ExecuteScalar("select ID from Persons where UserID=3")), .Amount = 100, .BeginDate = Today, .ExpireDate = Today.AddMonths(1)})
        Dim Cars = Host(New frmReportBasic_Owner(1))
        CType(Field(Grid(Cars).Parent, "cmbPageSize"), ComboBox).SelectedItem = 20
        Find(Of CheckBox)(Cars, "chk_FeeMoney").Checked = True
        Run(Cars, "btnFind_Click")
        Assert.Equal("车主4", Column(Grid(Cars), "UserName")(0))
        Assert.Empty(Click(Grid(Cars).Parent, "btnNext_Click"))
        Assert.Equal({"车主24"}, Column(Grid(Cars), "UserName"))
        Cars.Parent.Dispose()
    End Sub

    <Fact>
    Public Sub TheCarLogFiltersByDateAndFieldsShowsTheSnapshotPrintsAndExports()
        ' Door 6401 on terminal 64 is a lane with an entry camera, so a swipe there can produce a
        ' captured picture.
        DBCommon.ExecuteNonQuery("insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType,CameraIN,CameraOut,Note,DefaultCamera) values(6401,N'车道',64,1,1,'10.0.0.8','','',0)")
        DBCommon.ExecuteNonQuery("insert into Persons(UserID,UserName,CardNo,CheckExpire,CardExpireFrom,CardExpireDate,CardState,PersonalPassword,LiftGroup,Department,DepType) values(7,N'王五','12345678',0,'20200101','20990101',1,'',0,'3',1)")
        ' The card has to be registered on the terminal before the swipe, or the swipe would not
        ' give the transaction that the wait below expects.
        Using T = LineClient.Connect(64)
            Dim Register As New SemacV14.Request.RegisterModifyUserDataRequest(64) With {.UserID = 7, .CardNo = "12345678", .EnabledStatus = True, .Group01 = 251}
            Assert.True(New ExecuteOneCommand(New SemacV14.Service.ExecuteArgz(Terminal.GetChannelID(64), Register)).SendAndReceive.IsCompleted)
            T.Send("SWIPE 1 12345678 IN")
            T.WaitFor("CMD RealtimeTransactionAck OK")
            ' The log reads the capture rows, so the test waits until one exists before opening
            ' the report.
            Assert.True(Until(Function() Count("DoorCaptured where TerminalID=64") = 1))
        End Using
        Dim F = Host(New frmReportCar_Log(0))
        Dim Dgv = Grid(F)
        Assert.Empty(Run(F, "btnFind_Click"))
        Assert.Equal({"王五"}, Column(Dgv, "UserName"))
        ' The snapshot viewer opens as another window, which Run closes, leaving only its title.
        Assert.Equal({"查看抓拍图片"}, Run(F, "btnViewImage_Click"))

        Find(Of CheckBox)(F, "chkItem").Checked = True
        Find(Of ComboBox)(F, "cmbItem").SelectedValue = "UserName"
        Find(Of TextBox)(F, "txtValue").Text = "李"
        Run(F, "btnFind_Click")
        Assert.Empty(Column(Dgv, "UserName"))
        Find(Of TextBox)(F, "txtValue").Text = "王"
        ' The swipe happened today, so an end date one second before midnight leaves the name
        ' match 王 with no rows; clearing the date filter brings the row back.
        Find(Of DateTimePicker)(F, "dtpTo").Value = Today.AddSeconds(-1)
        Run(F, "btnFind_Click")
        Assert.Empty(Column(Dgv, "UserName"))
        Find(Of CheckBox)(F, "chkDate").Checked = False
        Run(F, "btnFind_Click")
        Assert.Equal({"王五"}, Column(Dgv, "UserName"))
        Assert.Equal(1, Printed(F))
        Assert.Contains("王五", Exported(F)(1))
        F.Parent.Dispose()
    End Sub

    <Fact>
    Public Sub TheDoorRightsReportListsAndCountsThePersonsOfTheChosenDoor()
        AddDoors()
        DB.AddOwner(New Owner With {.UserID = 1, .UserName = "张三", .DoorList = New List(Of Integer) From {6101, 6102}})
        DB.AddOwner(New Owner With {.UserID = 2, .UserName = "李四", .DoorList = New List(Of Integer) From {6102}})
        Dim F = Host(New frmReportDoor_Access(Para.TypeOfDoor.UserWay))
        Dim Tree = Find(Of TreeView)(F, "TreeView1")
        ' This is the second door under the terminal, 6102, which both persons may use, so both
        ' are listed and the total is 2.
        Tree.SelectedNode = Tree.Nodes(0).Nodes(0).Nodes(0).Nodes(1)
        Dim Users = Find(Of DataGridView)(F, "dgvUser")
        Assert.Equal({"张三", "李四"}, Column(Users, "UserName"))
        Assert.Equal("合计:2", Find(Of Label)(F, "lblAmount").Text)
        Assert.Equal(1, Printed(F))
        Assert.Equal({"1", "张三"}, Exported(F)(1).Take(2))
        ' A node above the doors selects no door and empties the list, so print and export answer
        ' with their no-data messages.
        Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
        Assert.Equal({"没有可打印的数据"}, Run(F, "btnPrint_Click"))
        Assert.Equal({"没有可导出的数据"}, Run(F, "btnExport_Click"))
        F.Parent.Dispose()
    End Sub

    <Fact>
    Public Sub TheFeeDetailReportsFilterByPayDateExpiryAndFields()
        DBCommon.ExecuteNonQuery("insert into FeeHouse(FID,FName,FValue,Note) values(1,N'住宅',2,N'住宅2元') insert into FeeCar(FID,FName,FValue,FCarType,FCountNumber,FCountUnit,Note) values(1,N'月租',300,0,1,0,N'月租300')")
        DB.AddHouse(New House With {.HouseNo = "101", .Department = DB.AddOwnerDepartment(New CommonDepartment With {.Department = "阳光小区\101"})})
        ' Two house payments of 120 and 1440; the grid lists the larger one first.
        DB.AddOwnerFee(New DetailFeeOwner With {.HouseID = 1, .FeeID = 1, .Amount = 120, .BeginDate = Today, .ExpireDate = Today.AddMonths(1)})
        DB.AddOwnerFee(New DetailFeeOwner With {.HouseID = 1, .FeeID = 1, .Amount = 1440, .BeginDate = Today, .ExpireDate = Today.AddMonths(12)})
        DB.AddOwner(New Owner With {.UserID = 1, .UserName = "甲", .DepType = Para.TypeOfPerson.HouseCar, .CarNo = "粤A1"})
        DB.AddStaticCarFee(New DetailFeeOwner With {.HouseID = 1, .FeeID = 1, .Amount = 300, .BeginDate = Today, .ExpireDate = Today.AddMonths(1)})
        DB.AddTempCarFee(New DetailFeeTempCar With {.CardNo = "T01", .Amount = 10, .InTime = Now.AddHours(-2), .OutTime = Now})

        Dim Owners = Host(New frmReportFee_Owner(ManagementSoft.DepType.Property))
        Assert.Empty(Run(Owners, "btnFind_Click"))
        Assert.Equal({"1440.00", "120.00"}, Column(Grid(Owners), "Amount"))
        Find(Of CheckBox)(Owners, "chkExpireDate").Checked = True
        ' An expiry limit two months ahead keeps the one-month payment and drops the twelve-month
        ' one.
        Find(Of DateTimePicker)(Owners, "dtpExpireDate").Value = Today.AddMonths(2)
        Run(Owners, "btnFind_Click")
        Assert.Equal({"120.00"}, Column(Grid(Owners), "Amount"))
        Find(Of CheckBox)(Owners, "chkExpireDate").Checked = False
        Find(Of CheckBox)(Owners, "chkItem").Checked = True
        Find(Of ComboBox)(Owners, "cmbItem").SelectedValue = "Amount"
        Find(Of TextBox)(Owners, "txtValue").Text = "1440"
        Run(Owners, "btnFind_Click")
        Assert.Equal({"阳光小区\101"}, Column(Grid(Owners), "Department"))
        Assert.Equal(1, Printed(Owners))
        ' The amount sits in column 5 of the export, written without the two decimals the grid
        ' shows.
        Assert.Equal("1440", Exported(Owners)(1)(5))
        Owners.Parent.Dispose()

        Dim Cars = Host(New frmReportFee_Owner(ManagementSoft.DepType.Park))
        Find(Of CheckBox)(Cars, "chkItem").Checked = True
        Find(Of ComboBox)(Cars, "cmbItem").SelectedValue = "FName"
        Find(Of TextBox)(Cars, "txtValue").Text = "月租"
        Assert.Empty(Run(Cars, "btnFind_Click"))
        Assert.Equal({"300.00"}, Column(Grid(Cars), "Amount"))
        Cars.Parent.Dispose()

        Dim Temp = Host(New frmReportFee_TempCar)
        Assert.Empty(Run(Temp, "btnFind_Click"))
        Assert.Equal({"T01"}, Column(Grid(Temp), "CardNo"))
        ' The temporary car paid today, so a start date of tomorrow returns nothing, and the print
        ' then refuses with the no-data message.
        Find(Of DateTimePicker)(Temp, "dtpFrom").Value = Today.AddDays(1)
        Run(Temp, "btnFind_Click")
        Assert.Empty(Column(Grid(Temp), "CardNo"))
        Assert.Equal({"没有可打印的数据"}, Run(Temp, "btnPrint_Click"))
        Temp.Parent.Dispose()
    End Sub

    <Fact>
    Public Sub TheFeeSumCountsSumsAndTotalsEachFeeKindBetweenTwoDates()
        DB.AddOwnerFee(New DetailFeeOwner With {.HouseID = 1, .Amount = 100, .BeginDate = Today, .ExpireDate = Today})
        DB.AddOwnerFee(New DetailFeeOwner With {.HouseID = 2, .Amount = 200, .BeginDate = Today, .ExpireDate = Today})
        DB.AddStaticCarFee(New DetailFeeOwner With {.HouseID = 1, .Amount = 300, .BeginDate = Today, .ExpireDate = Today})
        DB.AddTempCarFee(New DetailFeeTempCar With {.CardNo = "T01", .Amount = 10, .InTime = Now, .OutTime = Now})
        ' The common fee with feeStyle '0' is counted under 公摊水费, and the one named by text is
        ' counted under its own name, as the sums below show.
        DBCommon.ExecuteNonQuery("insert into DetaiFeeCommon(HouseID,fcFee,feeStyle) values(1,20,N'0') insert into DetaiFeeCommon(HouseID,fcFee,feeStyle) values(1,5,N'垃圾费')")
        Dim F = Host(New frmReportFee_Sum)
        Assert.Empty(Run(F, "btnFind_Click"))
        Dim Dgv = Find(Of DataGridView)(F, "dgvSum")
        Dim Sums = Dgv.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(R) CStr(R.Cells("ModuleName").Value), Function(R) {R.Cells("Count").FormattedValue, R.Cells("Amount").FormattedValue, R.Cells("MaxOne").FormattedValue})
        Assert.Equal({"2", "300.00", "200.00"}, Sums("物业缴费"))
        Assert.Equal({"1", "300.00", "300.00"}, Sums("停车缴费"))
        Assert.Equal({"1", "20.00", "20.00"}, Sums("公摊水费"))
        Assert.Equal({"1", "5.00", "5.00"}, Sums("垃圾费"))
        Assert.Equal({"0", "0", ""}, Sums("电费"))
        ' The total is 100 + 200 + 300 + 20 + 5 + 10 for the temporary car, which gives 635, and
        ' it is shown without decimals.
        Assert.Equal("635", Sums("合计")(1))
        Assert.Equal(1, Printed(F))
        Assert.Equal({"收费项目", "缴费笔数", "金额合计", "最近缴费日期", "单笔最大金额"}, Exported(F)(0))

        ' A start after the end matches no payment, so every amount falls to zero.
        Find(Of DateTimePicker)(F, "dtpFrom").Value = Today.AddDays(1)
        Find(Of DateTimePicker)(F, "dtpTo").Value = Today
        Run(F, "btnFind_Click")
        Assert.All(Dgv.Rows.Cast(Of DataGridViewRow), Sub(R) Assert.Equal("0", R.Cells("Amount").FormattedValue))
        F.Parent.Dispose()
    End Sub

    <Fact>
    Public Sub TheSendLogsQueryBySuccessFindDeletePrintAndExport()
        DB.WriteSMSLog(New SMSLog With {.Phone = "13800000001", .Message = "缴费提醒", .IsSuccess = True})
        DB.WriteSMSLog(New SMSLog With {.Phone = "13900000002", .Message = "缴费提醒"})
        DB.WriteEmailLog(New SMSLog With {.Phone = "a@example.com", .Message = "到期提醒", .IsSuccess = True})
        Dim Sms = Host(New frm_SMSLog(SMSLog.TypeOfLog.SMS))
        Dim Dgv = Grid(Sms)
        ' The later-written log is listed first.
        Assert.Equal({"13900000002", "13800000001"}, Column(Dgv, "Phone"))
        Find(Of CheckBox)(Sms, "chkIsSuccess").Checked = True
        Find(Of RadioButton)(Sms, "radSuccess").Checked = True
        Assert.Empty(Run(Sms, "btn_Query_Click"))
        Assert.Equal({"13800000001"}, Column(Dgv, "Phone"))
        Assert.Equal(1, Printed(Sms, "btn_Print_Click"))
        ' The second column of the export is empty for these logs; the third shows the success
        ' flag as True.
        Assert.Equal({"13800000001", "", "True"}, Exported(Sms, "btn_Export_Click")(1).Take(3))

        Run(Sms, "btn_Find_Click")
        ' The find dialog is still open after Run, so it is fetched from the open forms and driven
        ' directly.
        Dim Finder = Application.OpenForms.OfType(Of frmFind).Single
        Find(Of ComboBox)(Finder, "cbo_Name").SelectedValue = "Phone"
        Find(Of TextBox)(Finder, "txt_value").Text = "139"
        Click(Finder, "btn_Find_Click")
        Finder.Close()
        Assert.Equal({"13900000002"}, Column(Dgv, "Phone"))
        Dgv.Rows(0).Selected = True
        Assert.Equal({"确定删除选中的记录?"}, Run(Sms, "btn_Delete_Click", DialogResult.Yes))
        Assert.Equal({"13800000001"}, Column(Dgv, "Phone"))
        ' Three logs were written and one was deleted, so two are expected.
        Assert.Equal(2, Count("SMSLog"))
        Sms.Parent.Dispose()

        Dim Mail = Host(New frm_SMSLog(SMSLog.TypeOfLog.Email))
        Assert.Equal({"a@example.com"}, Column(Grid(Mail), "Phone"))
        Mail.Parent.Dispose()
    End Sub

    <Fact>
    Public Sub TheSystemLogQueriesShowsDetailsFindsDeletesPrintsAndExports()
        Pool.Func.WriteLog("新增住宅", "101")
        Pool.Func.WriteLog("删除车位", "A1")
        Dim F = Host(New frm_SystemLog)
        Dim Dgv = Grid(F)
        Assert.Equal({"删除车位", "新增住宅"}, Column(Dgv, "Operation"))
        Click(F, "btn_ShowDetail_Click")
        Assert.Equal({"删除车位", "A1"}, {Find(Of TextBox)(F, "txt_Action").Text, Find(Of TextBox)(F, "txt_Detail").Text})
        Assert.Equal(1, Printed(F, "btn_Print_Click"))
        Assert.Equal("删除车位", Exported(F, "btn_Export_Click")(1)(4))

        Run(F, "btn_Find_Click")
        Dim Finder = Application.OpenForms.OfType(Of frmFind).Single
        Find(Of ComboBox)(Finder, "cbo_Name").SelectedValue = "Detail"
        ' The detail "101" contains "10", so only the house entry matches.
        Find(Of TextBox)(Finder, "txt_value").Text = "10"
        Click(Finder, "btn_Find_Click")
        Finder.Close()
        Assert.Equal({"新增住宅"}, Column(Dgv, "Operation"))
        Dgv.Rows(0).Selected = True
        Run(F, "btn_Delete_Click", DialogResult.Yes)
        ' Deleting a log writes a log of its own, and the reloaded grid shows it above the
        ' remaining entry without the find filter.
        Assert.Equal({"删除系统日志", "删除车位"}, Column(Dgv, "Operation"))
        F.Parent.Dispose()
    End Sub

    <Fact>
    Public Sub WithoutThePrintAndExportRightsTheirButtonsAreOff()
        Dim Screens As Form() = {New frmReportBasic_House(0), New frmReportBasic_CarPlace, New frmReportBasic_Owner(3), New frmReportCar_Log(1),
            New frmReportDoor_Access(Para.TypeOfDoor.CarWay), New frmReportFee_Owner(1), New frmReportFee_TempCar, New frmReportFee_Sum, New frm_SMSLog(SMSLog.TypeOfLog.Email), New frm_SystemLog}
        For Each Screen In Screens
            Host(Screen, AppAccession.GetInstance(1))
            ' The two log screens name their buttons with an underscore; every other screen uses
            ' the plain names.
            Dim Names = If(TypeOf Screen Is frm_SMSLog OrElse TypeOf Screen Is frm_SystemLog, {"btn_Print", "btn_Export"}, {"btnPrint", "btnExport"})
            Assert.All(Names, Sub(N) Assert.False(CType(Field(Screen, N), ToolStripItem).Enabled, Screen.Text & " " & N))
            Screen.Parent.Dispose()
        Next
        ' Rights of 1 leave both buttons off on every screen, while 1 Or 8 Or 16 turns both on for
        ' the fee sum.
        Dim Allowed = Host(New frmReportFee_Sum, AppAccession.GetInstance(1 Or 8 Or 16))
        Assert.True(CType(Field(Allowed, "btnPrint"), ToolStripItem).Enabled AndAlso CType(Field(Allowed, "btnExport"), ToolStripItem).Enabled)
        Allowed.Parent.Dispose()
    End Sub
End Class
