Imports System.Windows.Forms
Imports Pool
Imports Solledex
Imports Solledex.DBData

''' <summary>
''' The fee screens (rates, house, shop, fixed-car and temporary-car payments, receipts) as MainForm
''' opens them, each test on a fresh database.
''' </summary>
Public Class FeeTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own card folder, which the constructor makes the reader's
    ''' folder.
    ''' </summary>
    Private ReadOnly Cards As String = IO.Path.Combine(IO.Path.GetTempPath(), "fees-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
        IO.Directory.CreateDirectory(Cards)
        Environment.SetEnvironmentVariable("CARDREADER_DIR", Cards)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Cards, True)
    End Sub

    ''' <summary>
    ''' The control texts come back in the order named, so one Assert.Equal checks several boxes at
    ''' once.
    ''' </summary>
    Private Shared Function Texts(ByVal Screen As Control, ByVal ParamArray Boxes As String()) As String()
        Return Boxes.Select(Function(Name) Find(Of Control)(Screen, Name).Text).ToArray
    End Function

    ''' <summary>
    ''' Arguments alternate box name and text; setting Text raises TextChanged, so the screen
    ''' recomputes in the order given, as if the operator typed.
    ''' </summary>
    Private Shared Sub Type(ByVal Screen As Control, ByVal ParamArray BoxAndText As String())
        For i As Integer = 0 To BoxAndText.Length - 1 Step 2
            Find(Of Control)(Screen, BoxAndText(i)).Text = BoxAndText(i + 1)
        Next
    End Sub

    <Fact>
    Public Sub EachRateTabAddsRefusesADuplicateOrATextFeeModifiesAndDeletes()
        Dim Screen = Host(New frm_Ratio)
        Using Screen.Parent
            Dim Tabs = Find(Of TabControl)(Screen, "TabControl1")
            ' Each row names a tab, its rate table and its ID box; the other box names are built
            ' from the tab name.
            For Each T In {({"House", "FeeHouse", "txtIDHourse"}), ({"Company", "FeeCompany", "txtIDCompany"}), ({"TempCar", "FeeTempCar", "txtIDTempCar"}), ({"Car", "FeeCar", "txtIDCar"})}
                Tabs.SelectedIndex = Array.IndexOf({"House", "Company", "TempCar", "Car"}, T(0))
                ' The temporary-car time boxes and the car count box are filled on every round,
                ' whichever tab is selected.
                Type(Screen, T(2), "7", "txtName" & T(0), "标准", "txtStartTimeTempCar", "0", "txtEndTimeTempCar", "60", "txtNumberCar", "1", "txtFee" & T(0), "2.456")
                ' Click gives the messages the handler showed, so an empty result means the add
                ' went through.
                Assert.Empty(Click(Screen, "btnAdd" & T(0) & "_Click"))
                ' 2.456 is stored as 2.46, rounded to two decimals.
                Assert.Equal(1, Count(T(1) & " where FID=7 and FValue=2.46 and FName='标准'"))
                Type(Screen, T(2), "7", "txtName" & T(0), "标准")
                ' Adding ID 7 a second time is refused as a duplicate.
                Assert.Equal({"编号已存在"}, Click(Screen, "btnAdd" & T(0) & "_Click"))
                Type(Screen, T(2), "7", "txtFee" & T(0), "三元")
                Assert.Equal({"请输入数字!"}, Click(Screen, "btnModify" & T(0) & "_Click"))
                Type(Screen, T(2), "8", "txtFee" & T(0), "3")
                ' ID 8 was never added, so modifying it is refused.
                Assert.Equal({"编号不存在"}, Click(Screen, "btnModify" & T(0) & "_Click"))
                Type(Screen, T(2), "7", "txtFee" & T(0), "3")
                Assert.Empty(Click(Screen, "btnModify" & T(0) & "_Click"))
                Assert.Equal(1, Count(T(1) & " where FID=7 and FValue=3"))
                Find(Of DataGridView)(Screen, "dgv" & T(0)).Rows(0).Selected = True
                ' DialogResult.Yes answers the delete confirmation; the selected row is the only
                ' one, so the table is empty before the next tab's round.
                Click(Screen, "btnDelete" & T(0) & "_Click", DialogResult.Yes)
                Assert.Equal(0, Count(T(1)))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub TheWeChatDiscountMustBeANumberAboveZeroUpToOneWhileTheSharedChargesAreSavedAnywayAndOnlyAWriterSavesThem()
        Dim Screen = Host(New frm_Ratio)
        Using Screen.Parent
            Find(Of TabControl)(Screen, "TabControl1").SelectedTab = Find(Of TabPage)(Screen, "TabPage1")
            ' On a fresh database the discount box starts at 0.
            Assert.Equal("0", Find(Of TextBox)(Screen, "TextBox1").Text)
            ' 1.5 is outside the accepted range, yet the water and power charges are saved while
            ' the stored discount stays 0.
            Type(Screen, "TextBox1", "1.5", "TextBox3", "2.5", "TextBox4", "0.8")
            Assert.Equal({"费率的数值范围错误"}, Click(Screen, "Button1_Click_1"))
            Assert.Equal(1, Count("wx_option where fee='0' and water='2.5' and elec='0.8'"))
            ' The discount 0.9 is saved even though the empty water box is refused.
            Type(Screen, "TextBox1", "0.9", "TextBox3", "")
            Assert.Equal({"可以为零，不能为空"}, Click(Screen, "Button1_Click_1"))
            Assert.Equal(1, Count("wx_option where fee='0.9' and water='2.5'"))
            ' An empty discount counts as out of range.
            Type(Screen, "TextBox1", "", "TextBox3", "2.5")
            Assert.Equal({"费率的数值范围错误"}, Click(Screen, "Button1_Click_1"))
        End Using
        Dim Reader = Host(New frm_Ratio, AppAccession.GetInstance(1))
        Assert.False(Find(Of Button)(Reader, "Button1").Enabled)
        ' This host lies outside the Using block, so it is disposed here.
        Reader.Parent.Dispose()
    End Sub

    ''' <summary>
    ''' A unit with house (or shop) 101 of 100 ㎡ at rate 1 (2.5 a ㎡ and month) and its resident, as
    ''' the property screens store them.
    ''' </summary>
    Private Shared Sub NewHouse(Optional ByVal Shop As Boolean = False)
        Dim Store = Module1.DBStore
        Dim AddNode As Func(Of CommonDepartment, String) = AddressOf Store.AddOwnerDepartment
        ' The department adder is chosen once, so the same two calls build either an owner tree or
        ' a shop tree.
        If Shop Then AddNode = AddressOf Store.AddCompanyDepartment
        AddNode(New CommonDepartment With {.Department = "阳光小区", .DType = Para.DepartmentLevel.Department})
        ' The returned department ID ties the house and the resident to the second tree level.
        Dim Did = AddNode(New CommonDepartment With {.Department = "阳光小区\101", .DType = Para.DepartmentLevel.Level1})
        ' FeeRatio 1 points at the rate added below with FeeID 1.
        Store.AddHouse(New House With {.HouseNo = "101", .Department = Did, .DepType = If(Shop, Para.TypeOfDepartment.Company, Para.TypeOfDepartment.Owner), .HouseSize = 100, .FeeRatio = 1, .OwnerName = "张三"})
        Store.AddOwner(New Owner With {.UserID = 1, .UserName = "张三", .Department = Did, .DepType = If(Shop, Para.TypeOfPerson.Company, Para.TypeOfPerson.House)})
        Dim Rate As New FeeRatio With {.FeeID = 1, .FeeName = "标准", .FeeValue = 2.5, .Note = "标准 2.5元/㎡"}
        ' Shops and houses keep their rates in separate tables, so the rate goes where the screen
        ' under test looks for it.
        If Shop Then Store.AddFeeRatioCompany(Rate) Else Store.AddFeeRatioHouse(Rate)
    End Sub

    ''' <summary>Selects house 101 in the screen's tree, as the operator's click does.</summary>
    Private Shared Sub PickHouse(ByVal Screen As Form)
        ' The tree control is the first child of pnlLeft, and the house is the first node three
        ' levels down.
        Dim Tree = CType(Find(Of Panel)(Screen, "pnlLeft").Controls(0), DepartmentTreeControl)
        Tree.SelectedNode = Tree.Nodes(0).Nodes(0).Nodes(0)
        ' DoEvents runs any messages the selection posted, so the screen has filled its boxes
        ' before the caller reads them.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AHousesFeeIsComputedWithDiscountsPaidIntoTheResidentsCardExpiryAndTheLatestUndone()
        NewHouse()
        Dim Screen = Host(New frm_Fee_Owner)
        Using Screen.Parent
            PickHouse(Screen)
            Assert.Equal("101", Find(Of TextBox)(Screen, "txtHouseNo").Text)
            Find(Of DateTimePicker)(Screen, "dtpStartDate").Value = #1/31/2026#
            Type(Screen, "txtMonthCount", "12")
            ' 100 ㎡ × 2.5 × 12 months = 3000, and twelve months from 2026-01-31 end on 2027-01-31.
            Assert.Equal({"3000.00", "3000", "2027/1/31"}, Texts(Screen, "txtShouldFee", "txtFeeValue1", "txtExpireDate"))
            ' Discount unit 0 takes whole months off: two months of 250 leave 3000 − 500 = 2500,
            ' and the payment is recorded with a two-month memo.
            Find(Of ComboBox)(Screen, "cmbDiscountUnit").SelectedIndex = 0
            Type(Screen, "txtDiscountValue", "2")
            Assert.Equal("2500.0", Find(Of TextBox)(Screen, "txtFeeValue1").Text)
            Assert.Equal({"缴费成功！"}, Click(Screen, "btnFee_Click"))
            Assert.Equal(1, Count("DetailFeeOwner where Amount=2500 and Memo='优惠2个月' and ExpireDate='2027-01-31' and Flag=0"))
            ' Paying moves the resident's card expiry to the payment's expiry date.
            Assert.Equal(#1/31/2027#, CDate(DBCommon.ExecuteScalar("select CardExpireDate from Persons")))
            ' Unit 1 takes an amount off: one month of 250 less 50 is 200, and that month runs
            ' from the new expiry 2027-01-31 to 2027-02-28, the end of the shorter month.
            Find(Of ComboBox)(Screen, "cmbDiscountUnit").SelectedIndex = 1
            Type(Screen, "txtDiscountValue", "50", "txtMonthCount", "1")
            Assert.Equal({"200", "2027/2/28"}, Texts(Screen, "txtFeeValue1", "txtExpireDate"))
            Click(Screen, "btnFee_Click")
            ' Undo asks for confirmation with the property path, then removes only the latest
            ' payment and puts the expiry back.
            Assert.Equal({"只能撤销最后一次的缴费记录，确定撤销最后一次缴费吗?" & vbCrLf & vbCrLf & "阳光小区\101", "撤销成功"}, Click(Screen, "btnUnFee_Click", DialogResult.Yes))
            Assert.Equal("2027/1/31", Find(Of TextBox)(Screen, "txtHouseExpireDate").Text)
            ' The undo is recorded as a negative row with Flag 2 instead of deleting the payment.
            Assert.Equal(1, Count("DetailFeeOwner where Amount=-200 and Flag=2"))
            ' After the undo, the receipt prints the remaining 2500 payment under the fixed-rule
            ' type.
            Assert.Matches("^住宅物业缴费凭条 打印日期:\S+ 物业地址:阳光小区\\101\\张三 .* 2500.00 固定规则 ", Printed(Screen, "btnPrint_Click", "凭条"))
            ' Free mode takes an amount and a chosen expiry date instead of a month count, and its
            ' receipt names that mode.
            Find(Of RadioButton)(Screen, "radFee2").Checked = True
            Find(Of DateTimePicker)(Screen, "dtpExpireDate").Value = #6/30/2027#
            Type(Screen, "txtFeeValue2", "300")
            Assert.Equal({"缴费成功！"}, Click(Screen, "btnFee_Click"))
            Assert.Matches("^住宅物业缴费凭条 .* 300.00 自由缴费 ", Printed(Screen, "btnPrint_Click", "凭条"))
        End Using
    End Sub

    <Fact>
    Public Sub AHouseFeeRefusesAMonthCountOutOfRangeAWholeDiscountAnUndoWithNoPaymentAndAPaidDate()
        NewHouse()
        Dim Screen = Host(New frm_Fee_Owner)
        Using Screen.Parent
            ' With no property picked, payment is refused.
            Assert.Equal({"请先选择要缴费的物业!"}, Click(Screen, "btnFee_Click"))
            PickHouse(Screen)
            ' With nothing paid yet, there is nothing to undo.
            Assert.Equal({"无缴费记录"}, Click(Screen, "btnUnFee_Click"))
            Dim Months = Find(Of TextBox)(Screen, "txtMonthCount")
            ' Doing collects the messages raised while the text is set; 256 is refused at once and
            ' no fee is shown.
            Assert.Equal({"请输入 1 至 255 之间的数字!"}, Doing(Sub() Months.Text = "256"))
            Assert.Equal("", Find(Of TextBox)(Screen, "txtFeeValue1").Text)
            ' 241 passes the typing check, but payment allows at most 240 months.
            Months.Text = "241"
            Assert.Equal({"请输入 1 至 240 之间的整数!"}, Click(Screen, "btnFee_Click"))
            Months.Text = "1"
            Find(Of ComboBox)(Screen, "cmbDiscountUnit").SelectedIndex = 1
            ' An amount off of 250 equals the whole one-month fee, so the discount is refused and
            ' the fee stays undiscounted.
            Assert.Equal({"折扣不正确"}, Doing(Sub() Find(Of TextBox)(Screen, "txtDiscountValue").Text = "250"))
            Assert.Equal("250.00", Find(Of TextBox)(Screen, "txtFeeValue1").Text)
            Find(Of RadioButton)(Screen, "radFee2").Checked = True
            Type(Screen, "txtFeeValue2", "100")
            Find(Of DateTimePicker)(Screen, "dtpExpireDate").Value = #6/30/2027#
            Assert.Equal({"缴费成功！"}, Click(Screen, "btnFee_Click"))
            Type(Screen, "txtFeeValue2", "100")
            ' A second free payment to the same expiry date is refused, which leaves a single row.
            Assert.Equal({"该日期已缴费"}, Click(Screen, "btnFee_Click"))
            Assert.Equal(1, Count("DetailFeeOwner where FeeStyle=2 and Amount=100 and ExpireDate='2027-06-30'"))
        End Using
    End Sub

    <Fact>
    Public Sub AHouseIsFoundBySearchAndPaidIntoItsResidentsCardExpiryAndByCardWhereNoHolderOfTheCardFindsNothing()
        NewHouse()
        Dim Screen = Host(New frm_Fee_Owner)
        Using Screen.Parent
            ' The search dialog matches part of the house number, so "10" finds 101.
            Search(Of frmFindHouse)(Screen, "HNo", "10")
            Assert.Equal({"101", "张三", "标准 2.5元/㎡"}, Texts(Screen, "txtHouseNo", "txtHouseUsername", "txtHouseFeeRatio"))
            Type(Screen, "txtMonthCount", "12")
            Assert.Equal({"缴费成功！"}, Click(Screen, "btnFee_Click"))
            ' The card expiry written equals the payment's expiry.
            Assert.Equal(CDate(DBCommon.ExecuteScalar("select ExpireDate from DetailFeeOwner")), CDate(DBCommon.ExecuteScalar("select CardExpireDate from Persons")))
            Assert.Equal({"读卡器上没有卡，请放卡"}, Click(Screen, "btnReadCard_Click"))
            ' Card 1001 is on the reader, but no person holds it.
            IO.File.WriteAllText(IO.Path.Combine(Cards, "1001.card"), "serial 1001")
            Assert.Equal({"未找到相关信息"}, Click(Screen, "btnReadCard_Click"))
            ' The failed card lookup leaves no property selected, so payment is refused again.
            Assert.Equal({"请先选择要缴费的物业!"}, Click(Screen, "btnFee_Click"))
        End Using
    End Sub

    <Fact>
    Public Sub HouseWaterWrapsPast10000AndPowerAddsPeakAndValleyEachRecordedUndoneAndPrinted()
        NewHouse()
        Dim Screen = Host(New frm_Fee_Owner)
        Using Screen.Parent
            PickHouse(Screen)
            Find(Of TabControl)(Screen, "TabControl1").SelectedIndex = 1
            ' The first water payment records reading 9950 at price 1, and that reading becomes
            ' the previous one.
            Type(Screen, "edtFeeValue", "9950", "edtAmount", "1")
            Click(Screen, "btn_feeWater_Click", DialogResult.Yes)
            Dim Tree = CType(Find(Of Panel)(Screen, "pnlLeft").Controls(0), DepartmentTreeControl)
            ' Selecting the parent node and then the house again reloads the house, which brings
            ' up its last reading.
            Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
            PickHouse(Screen)
            Assert.Equal("9950", Find(Of TextBox)(Screen, "edtscFeeValue").Text)
            Type(Screen, "edtFeeValue", "30", "edtAmount", "2")
            ' The meter wraps at 10000, so usage is 10000 − 9950 + 30 = 80, and 80 × 2 = 160.00.
            Assert.Equal({"80", "160.00"}, Texts(Screen, "edtFeeWaterValue", "edtAmountTotal"))
            Assert.Equal({"请确认输入的数据是否正确，真的开始缴费吗?" & vbCrLf & vbCrLf & "阳光小区\101", "缴费成功"}, Click(Screen, "btn_feeWater_Click", DialogResult.Yes))
            ' Undo marks the payment Flag 1 and adds a negative Flag 2 row, so both rows remain.
            Assert.Equal({"只能撤销最后一次缴费记录，真的撤销缴费吗?" & vbCrLf & vbCrLf & "阳光小区\101", "撤销成功"}, Click(Screen, "btn_feeWaterUn_Click", DialogResult.Yes))
            Assert.Equal(1, Count("DetailFeeOwnerWater where AmountTotal=-160 and Flag=2"))
            Assert.Equal(1, Count("DetailFeeOwnerWater where AmountTotal=160 and Flag=1"))
            ' The receipt then shows the first payment, 9950 × 1 = 9950.00.
            Assert.Matches("^住宅水费缴费凭条 打印日期:\S+ 物业地址:.* 9950.00 水费 ", Printed(Screen, "btnPrintWater_Click", "凭条"))
            Find(Of TabControl)(Screen, "TabControl1").SelectedIndex = 2
            Type(Screen, "edtFeeValuePower", "120", "edtAmountPower", "0.6", "edtFeeValueGuPower", "50", "edtAmountGuPower", "0.3")
            ' Power adds peak and valley: 120 × 0.6 + 50 × 0.3 = 72 + 15 = 87.00.
            Assert.Equal({"120", "50", "87.00"}, Texts(Screen, "edtFeePowerValue", "edtFeePowerValueGu", "edtAmountTotalPower"))
            ' The two messages are the confirmation and the result.
            Assert.Equal(2, Click(Screen, "btn_feePower_Click", DialogResult.Yes).Count)
            Assert.Equal(1, Count("DetailFeeOwnerPower where FeePowerValue=120 and FeePowerValueGu=50 and AmountTotal=87 and Flag=0"))
            Assert.Matches("^住宅电费缴费凭条 打印日期:\S+ 物业地址:.* 87.00 电费 ", Printed(Screen, "btnPrintPower_Click", "凭条"))
            Assert.Equal(2, Click(Screen, "btn_feePowerUn_Click", DialogResult.Yes).Count)
            ' Once the only power payment is undone, none is left to undo.
            Assert.Equal({"无缴费记录"}, Click(Screen, "btn_feePowerUn_Click"))
        End Using
    End Sub

    <Fact>
    Public Sub SharedWaterAndANamedFeeAreRecordedUndoneOnceAndPrinted()
        NewHouse()
        Dim Screen = Host(New frm_Fee_Owner)
        Using Screen.Parent
            PickHouse(Screen)
            Find(Of TabControl)(Screen, "TabControl1").SelectedIndex = 3
            Find(Of DateTimePicker)(Screen, "edtfcIndate").Value = #9/1/2026#
            Find(Of DateTimePicker)(Screen, "edtfcoutdate").Value = #9/1/2026#
            Type(Screen, "edtfcFee", "30")
            ' Equal start and end dates are refused after the confirmation.
            Assert.Equal({"请确认输入的数据是否正确，真的开始缴费吗?" & vbCrLf & vbCrLf & "阳光小区\101", "起缴日期不能大于等于截至日期"}, Click(Screen, "btn_feeGongtan_Click", DialogResult.Yes))
            Find(Of DateTimePicker)(Screen, "edtfcoutdate").Value = #10/31/2026#
            ' The water choice is stored as feeStyle 0, while a named fee stores its typed name
            ' instead.
            Find(Of RadioButton)(Screen, "rbtn_water").Checked = True
            Assert.Equal("缴费成功", Click(Screen, "btn_feeGongtan_Click", DialogResult.Yes)(1))
            Find(Of RadioButton)(Screen, "rbtn_others").Checked = True
            Type(Screen, "cbx_feeStyle", "取暖费", "edtfcFee", "500")
            Assert.Equal("缴费成功", Click(Screen, "btn_feeGongtan_Click", DialogResult.Yes)(1))
            Assert.Equal(1, Count("DetaiFeeCommon where feeStyle='0' and fcFee=30 and fcIndate='2026-09-01' and fcOutdate='2026-10-31' and flag=0"))
            ' Undo takes the latest payment, which is the named fee.
            Assert.Equal("撤销成功", Click(Screen, "btn_feeGongtanUn_Click", DialogResult.Yes)(1))
            ' A further undo finds nothing even though the water payment remains.
            Assert.Equal({"无缴费记录"}, Click(Screen, "btn_feeGongtanUn_Click", DialogResult.Yes))
            ' Printing with the named-fee kind still chosen finds nothing, because its one payment
            ' was undone.
            Assert.Equal({"无缴费记录"}, Click(Screen, "btn_feeGongtanPrint_Click"))
            Assert.Equal(1, Count("DetaiFeeCommon where feeStyle='取暖费' and fcFee=-500 and flag=2"))
            Find(Of RadioButton)(Screen, "rbtn_water").Checked = True
            ' With water chosen, the receipt prints the water payment.
            Assert.Matches("^住宅缴费凭条 打印日期:\S+ 物业地址:.* 30.00 公摊水费 ", Printed(Screen, "btn_feeGongtanPrint_Click", "凭条"))
        End Using
    End Sub
    <Fact>
    Public Sub AShopsFeesArePaidUndoneAndPrintedThroughTheThreeScreenPieces()
        NewHouse(Shop:=True)
        Dim Screen = Host(New frm_Fee_Company)
        Using Screen.Parent
            PickHouse(Screen)
            Assert.Equal("101", Find(Of TextBox)(Screen, "txtHouseNo").Text)
            Find(Of DateTimePicker)(Screen, "dtpStartDate").Value = #1/1/2026#
            Find(Of ComboBox)(Screen, "cmbDiscountUnit").SelectedIndex = 0
            Type(Screen, "txtDiscountValue", "1", "txtMonthCount", "3")
            ' Three months of 250 give 750; one month off leaves 500; three months from 2026-01-01
            ' end on 2026-04-01.
            Assert.Equal({"750.00", "500", "2026/4/1"}, Texts(Screen, "txtShouldFee", "txtFeeValue1", "txtExpireDate"))
            Assert.Equal({"缴费成功！"}, Click(Screen, "btnFee_Click"))
            ' DepType 1 marks this row in the shared payment table as a shop's.
            Assert.Equal(1, Count("DetailFeeOwner where DepType=1 and Amount=500 and Memo='优惠1个月' and ExpireDate='2026-04-01'"))
            Assert.Equal(#4/1/2026#, CDate(DBCommon.ExecuteScalar("select CardExpireDate from Persons")))
            Assert.Matches("^商铺物业缴费凭条 打印日期:\S+ 物业地址:.* 500.00 固定规则 ", Printed(Screen, "btnPrint_Click", "凭条"))
            Assert.Equal("撤销成功", Click(Screen, "btnUnFee_Click", DialogResult.Yes)(1))
            Assert.Equal({"无缴费记录"}, Click(Screen, "btnUnFee_Click"))
            Find(Of TabControl)(Screen, "TabControl1").SelectedIndex = 1
            ' 12 × 3 gives 36, which the undo below reverses as −36.
            Type(Screen, "edtFeeValue", "12", "edtAmount", "3")
            Assert.Equal("缴费成功", Click(Screen, "btn_feeWater_Click", DialogResult.Yes)(1))
            Assert.Equal("撤销成功", Click(Screen, "btn_feeWaterUn_Click", DialogResult.Yes)(1))
            Assert.Equal(1, Count("DetailFeeOwnerWater where AmountTotal=-36 and Flag=2"))
            Find(Of TabControl)(Screen, "TabControl1").SelectedIndex = 2
            Type(Screen, "edtFeeValuePower", "100", "edtAmountPower", "1")
            Assert.Equal("缴费成功", Click(Screen, "btn_feePower_Click", DialogResult.Yes)(1))
            Assert.Matches("^商铺电费缴费凭条 打印日期:\S+ 物业地址:.* 100.00 电费 ", Printed(Screen, "btnPrintPower_Click", "凭条"))
            Find(Of TabControl)(Screen, "TabControl1").SelectedIndex = 3
            Find(Of DateTimePicker)(Screen, "edtfcIndate").Value = #9/1/2026#
            Find(Of DateTimePicker)(Screen, "edtfcoutdate").Value = #10/31/2026#
            ' The power choice is stored as feeStyle 1.
            Find(Of RadioButton)(Screen, "rbtn_power").Checked = True
            Type(Screen, "edtfcFee", "40")
            Assert.Equal("缴费成功", Click(Screen, "btn_feeGongtan_Click", DialogResult.Yes)(1))
            Assert.Equal(1, Count("DetaiFeeCommon where feeStyle='1' and fcFee=40 and flag=0"))
            Assert.Matches("^商铺缴费凭条 打印日期:\S+ 物业地址:.* 40.00 公摊电费 ", Printed(Screen, "btn_feeGongtanPrint_Click", "凭条"))
            Assert.Equal("撤销成功", Click(Screen, "btn_feeGongtanUn_Click", DialogResult.Yes)(1))
            Assert.Equal({"无缴费记录"}, Click(Screen, "btn_feeGongtanUn_Click"))
        End Using
    End Sub

    <Fact>
    Public Sub TheOtherFeesNeedAPropertyAndTheWriteRightTakeAnyTextInTheWaterSumAndANamedFeeMayHoldAQuote()
        NewHouse(Shop:=True)
        Dim Screen = Host(New frm_Fee_Company)
        Using Screen.Parent
            Find(Of TabControl)(Screen, "TabControl1").SelectedIndex = 1
            Type(Screen, "edtFeeValue", "12", "edtAmount", "3")
            ' Without a picked property the water payment is refused and nothing is stored.
            Assert.Equal({"请先选择物业"}, Click(Screen, "btn_feeWater_Click", DialogResult.Yes))
            Assert.Equal(0, Count("DetailFeeOwnerWater"))
            PickHouse(Screen)
            ' A non-numeric price makes the total 0.00 instead of raising a message.
            Type(Screen, "edtFeeValue", "12", "edtAmount", "3元")
            Assert.Equal("0.00", Find(Of TextBox)(Screen, "edtAmountTotal").Text)
            Find(Of TabControl)(Screen, "TabControl1").SelectedIndex = 3
            Find(Of DateTimePicker)(Screen, "edtfcIndate").Value = #9/1/2026#
            Find(Of DateTimePicker)(Screen, "edtfcoutdate").Value = #10/31/2026#
            Find(Of RadioButton)(Screen, "rbtn_others").Checked = True
            ' The fee name holds an apostrophe, and the check below doubles it inside an N'…'
            ' literal, which shows the name is stored unchanged.
            Type(Screen, "cbx_feeStyle", "Lily's 会所费", "edtfcFee", "80")
            Assert.Equal("缴费成功", Click(Screen, "btn_feeGongtan_Click", DialogResult.Yes)(1))
            Assert.Equal("撤销成功", Click(Screen, "btn_feeGongtanUn_Click", DialogResult.Yes)(1))
            Assert.Equal(1, Count("DetaiFeeCommon where feeStyle=N'Lily''s 会所费' and fcFee=-80 and flag=2"))
        End Using
        Dim Payments = {"btn_feeWater", "btn_feeWaterUn", "btn_feePower", "btn_feePowerUn", "btn_feeGongtan", "btn_feeGongtanUn"}
        ' Both fee screens opened with access instance 1 disable all six payment and undo buttons;
        ' each button name serves as its failure message.
        For Each Reader As Form In {Host(New frm_Fee_Company, AppAccession.GetInstance(1)), Host(New frm_Fee_Owner, AppAccession.GetInstance(1))}
            Assert.All(Payments, Sub(Name) Assert.False(Find(Of Button)(Reader, Name).Enabled, Name))
            Reader.Parent.Dispose()
        Next
    End Sub

    ''' <summary>Fixed car 粤A12345 of 李四 on place A01 at rate 1 (1000 a year), card expiry checked, as the car screens store them.</summary>
    Private Shared Sub NewCar()
        ' One year at 1000 is the rate behind the monthly figures the next test checks.
        Module1.DBStore.AddFeeRatioCar(New FeeRatioCar With {.FeeID = 1, .FeeName = "年租", .FeeValue = 1000, .CountNumber = 1, .CountUnit = FeeRatioCar.UnitDefine.Year, .Note = "年租 每1年应缴1000元"})
        Module1.DBStore.AddCarPlace(New CarPlace With {.PlaceNo = "A01", .CarNo = "粤A12345", .FeeRatio = 1})
        Module1.DBStore.AddOwner(New Owner With {.UserID = 2, .UserName = "李四", .DepType = Para.TypeOfPerson.HouseCar, .CarNo = "粤A12345", .CarPlaceNo = "A01", .CheckExpire = True, .CardExpireDate = #1/1/2026#})
    End Sub

    ''' <summary>Picks the first row that the screen's search dialog T finds by Field and Value, as the operator does.</summary>
    Private Shared Sub Search(Of T As Form)(ByVal Screen As Form, ByVal Field As String, ByVal Value As String)
        ClickWith(Of T)(Screen, "btnFind_Click", Sub(Dialog)
                                                     Find(Of ComboBox)(Dialog, "cmbBox").SelectedValue = Field
                                                     Type(Dialog, "txtValue", Value)
                                                     Click(Dialog, "btnFind_Click")
                                                     Find(Of DataGridView)(Dialog, "DataGridView1").Rows(0).Selected = True
                                                     Click(Dialog, "btnOK_Click")
                                                 End Sub)
    End Sub

    <Fact>
    Public Sub AFixedCarsFeeComesFromItsPlacesRateIsPaidIntoItsCardExpiryUndoneAndPrintedWithThePlacesSharedFees()
        NewCar()
        Dim Screen = Host(New frm_Fee_CarStatic)
        Using Screen.Parent
            Search(Of frmFindOwner)(Screen, "CarNo", "粤A")
            Assert.Equal({"A01", "年租 每1年应缴1000元"}, Texts(Screen, "txtCarPlaceNo", "txtFee"))
            Find(Of DateTimePicker)(Screen, "dtpStartDate").Value = #1/1/2026#
            Type(Screen, "txtMonthCount", "6")
            ' Six months give 498 = 6 × 83 and run to 2026-07-01.
            Assert.Equal({"498.00", "498", "2026/7/1"}, Texts(Screen, "txtShouldFee", "txtFeeValue1", "txtExpireDate"))
            Type(Screen, "txtMonthCount", "12")
            Find(Of ComboBox)(Screen, "cmbDiscountUnit").SelectedIndex = 0
            Type(Screen, "txtDiscountValue", "2")
            ' Twelve months show the year's 1000.00, and with two months off 830 is paid, which is
            ' 10 × 83.
            Assert.Equal({"1000.00", "830", "2027/1/1"}, Texts(Screen, "txtShouldFee", "txtFeeValue1", "txtExpireDate"))
            Assert.Equal({"缴费成功！"}, Click(Screen, "btnFee_Click"))
            Assert.Equal(1, Count("DetailFeeStaticCar where Amount=830 and FeeID=1 and ExpireDate='2027-01-01' and Memo='优惠2个月'"))
            Assert.Equal(#1/1/2027#, CDate(DBCommon.ExecuteScalar("select CardExpireDate from Persons")))
            Assert.Matches("^固定车辆物业缴费凭条 打印日期:\S+ 物业地址:.* 830.00 固定规则 ", Printed(Screen, "btnPrint_Click", "凭条"))
            ' Undo is allowed once; the second attempt finds no record.
            Assert.Equal("撤销成功", Click(Screen, "btnUnFee_Click", DialogResult.Yes)(1))
            Assert.Equal({"无缴费记录"}, Click(Screen, "btnUnFee_Click"))
            Find(Of TabControl)(Screen, "TabControl1").SelectedIndex = 1
            Find(Of DateTimePicker)(Screen, "edtfcIndate").Value = #1/1/2026#
            Find(Of DateTimePicker)(Screen, "edtfcoutdate").Value = #12/31/2026#
            Find(Of RadioButton)(Screen, "rbtn_water").Checked = True
            Type(Screen, "edtfcFee", "60")
            Assert.Equal("缴费成功", Click(Screen, "btn_feeGongtan_Click", DialogResult.Yes)(1))
            ' The car's shared fee is stored against the picked car, with feeStyle 0 for water.
            Assert.Equal(1, Count("DetaiFeeCommonStaticCar where HouseID=1 and feeStyle=0 and fcFee=60 and flag=0"))
            Assert.Matches("^车位公摊费缴费凭条 打印日期:\S+ 物业地址:.* 60.00 公摊水费 ", Printed(Screen, "btn_feeGongtanPrint_Click", "凭条"))
            Assert.Equal("撤销成功", Click(Screen, "btn_feeGongtanUn_Click", DialogResult.Yes)(1))
            Assert.Equal({"无缴费记录"}, Click(Screen, "btn_feeGongtanUn_Click"))
        End Using
    End Sub

    <Fact>
    Public Sub ASharedCarFeeNeedsACarAndGoesToTheCarPickedLastThoughItHasNoEmailRateOrExpiryCheck()
        NewCar()
        Module1.DBStore.AddOwner(New Owner With {.UserID = 3, .UserName = "王五", .DepType = Para.TypeOfPerson.HouseCar, .CarNo = "粤B54321"})
        ' Nulls in these columns check that this car can still be picked and charged.
        DBCommon.ExecuteNonQuery("update Persons set Email=NULL, CheckExpire=NULL, carFeeRatiobz=NULL where UserID=3")
        Dim Screen = Host(New frm_Fee_CarStatic)
        Using Screen.Parent
            Find(Of TabControl)(Screen, "TabControl1").SelectedIndex = 1
            Find(Of DateTimePicker)(Screen, "edtfcIndate").Value = #1/1/2026#
            Find(Of DateTimePicker)(Screen, "edtfcoutdate").Value = #12/31/2026#
            Type(Screen, "edtfcFee", "60")
            ' No car is picked yet, so the shared fee is refused.
            Assert.Equal({"请先选择车辆"}, Click(Screen, "btn_feeGongtan_Click", DialogResult.Yes))
            Search(Of frmFindOwner)(Screen, "CarNo", "粤A")
            ' The second search replaces the first pick, and since this car has no place, that box
            ' is empty.
            Search(Of frmFindOwner)(Screen, "CarNo", "粤B")
            Assert.Equal({"粤B54321", ""}, Texts(Screen, "txtCarNo", "txtCarPlaceNo"))
            Assert.Equal("缴费成功", Click(Screen, "btn_feeGongtan_Click", DialogResult.Yes)(1))
            ' The fee goes to the car picked last, not to the first one found.
            Assert.Equal(1, Count("DetaiFeeCommonStaticCar where HouseID=2 and fcFee=60"))
        End Using
        Dim Reader = Host(New frm_Fee_CarStatic, AppAccession.GetInstance(1))
        Assert.False(Find(Of Button)(Reader, "btn_feeGongtan").Enabled)
        Reader.Parent.Dispose()
    End Sub

    <Fact>
    Public Sub WithTheSerialCardWriterTheCardIsReadFromItAndTheExpiryWriteIsOfferedAfterPayment()
        NewCar()
        ' Card type 1 in the system parameters puts the screen on the serial card writer.
        Module1.DBStore.AddSysParaCardType(New SysParaCardType With {.carCardType = 1})
        Dim CardFile = Environment.GetEnvironmentVariable("SERIALCARD_FILE")
        IO.File.WriteAllText(CardFile, "card 197121" & vbLf)
        Dim Screen = Host(New frm_Fee_CarStatic)
        Using Screen.Parent
            ' The writer reports card 197121, which no person holds.
            Assert.Equal({"未找到相关信息"}, Click(Screen, "btnReadCard_Click"))
            Search(Of frmFindOwner)(Screen, "CarNo", "粤A")
            Type(Screen, "txtMonthCount", "12")
            ' After payment the operator is asked to put the card on the writer.
            Assert.Equal({"缴费成功！", "请在发卡器上放好蓝牙卡"}, Click(Screen, "btnFee_Click"))
            ' The card file still holds only its card line, so paying alone writes no expiry.
            Assert.Equal({"card 197121"}, IO.File.ReadAllLines(CardFile))
        End Using
    End Sub

    ''' <summary>The tariff 0–30 minutes 5, 31–120 minutes 10, 121–1440 minutes 20.</summary>
    Private Shared Sub NewTariff()
        ' Each row gives FeeID, start minute, end minute and fee.
        For Each Band In {({1, 0, 30, 5}), ({2, 31, 120, 10}), ({3, 121, 1440, 20})}
            Module1.DBStore.AddFeeRatioTempCar(New FeeRatioTempCar With {.FeeID = Band(0), .FeeName = "时段" & Band(0), .StartTime = Band(1), .EndTime = Band(2), .FeeValue = Band(3)})
        Next
    End Sub

    ''' <summary>A temporary card issued at the entry gate and put on the reader, read back as the gate monitor reads it at the exit.</summary>
    Private Function TempCard(ByVal Serial As Integer) As Mifare.TempCar
        ' The card goes into this test's card folder; issuing and reading use the default sector
        ' and key, and Msg becomes the failure message.
        IO.File.WriteAllText(IO.Path.Combine(Cards, Serial & ".card"), "serial " & Serial)
        Dim Car As Mifare.TempCar = Nothing, Msg As String = ""
        Assert.True(MifareCenter.SetTempCarIn(Msg) AndAlso MifareCenter.ReadTempCarOut(Car, Msg), Msg)
        Return Car
    End Function

    <Fact>
    Public Sub TheGateMonitorsExitPaymentChargesTheTariffTakesThePaymentAndClearsTheCard()
        NewTariff()
        Dim Car = TempCard(1001)
        Using Screen As New frm_Fee_TempCar(Car, True)
            Screen.ReadCard(Car.CardNo, Car.InTime)
            Screen.Show()
            ' A stay of a few seconds falls in the first band, so the fee is 5.
            Assert.Equal({"1001", "5"}, Texts(Screen, "txtCardNo", "txtFee"))
            Assert.Equal({"缴费成功!"}, Click(Screen, "btnFee_Click"))
            ' A successful payment closes the dialog with OK.
            Assert.Equal(DialogResult.OK, Screen.DialogResult)
        End Using
        Assert.Equal(1, Count("DetailFeeTempCar where CardNo='1001' and Amount=5 and Flag=0"))
        Dim Msg As String = ""
        ' The payment also cleared the card's entry.
        Assert.False(MifareCenter.ReadTempCarOut(Car, Msg))
        Assert.Equal("此卡没有入场记录", Msg)
    End Sub

    <Fact>
    Public Sub ATariffBandHoldsBothItsEdgesALongerStayPaysTheLastBandAndAStayBeforeTheFirstBandPaysThat()
        NewTariff()
        Using Screen As New frm_Fee_TempCar
            ' 2000 minutes lies past the last band's 1440 and still pays that band's 20.
            For Each Stay In {({0, 5}), ({30, 5}), ({31, 10}), ({120, 10}), ({121, 20}), ({2000, 20})}
                ' The extra second shows that a part minute is not counted: 30 minutes and 1
                ' second still pay 5, and both band edges belong to their own band.
                Screen.ReadCard("", Now.AddMinutes(-Stay(0)).AddSeconds(-1))
                Assert.Equal(CStr(Stay(1)), Find(Of TextBox)(Screen, "txtFee").Text)
            Next
        End Using
        ' With the first band gone, a 10-minute stay comes before every band and pays the earliest
        ' band left, 10.
        DBCommon.ExecuteNonQuery("delete from FeeTempCar where FID=1")
        Using Screen As New frm_Fee_TempCar
            Screen.ReadCard("", Now.AddMinutes(-10))
            Assert.Equal("10", Find(Of TextBox)(Screen, "txtFee").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnlistedCardIsRefusedTheLatestPaymentIsUndoneAndAFailedCardWriteTakesThePaymentBack()
        NewTariff()
        Dim Screen = Host(New frm_Fee_TempCar)
        Using Screen.Parent
            TempCard(1002)
            ' Card 1002 was issued but is not among the imported cards, so the read is refused.
            Assert.Equal({"卡号不能识别。请先通过""系统参数-读入卡资料""导入该卡号"}, Click(Screen, "btnReadCard_Click"))
            ' Without a card read, there is nothing to pay.
            Assert.Equal({"请读卡"}, Click(Screen, "btnFee_Click"))
        End Using
        Dim Car = TempCard(1003)
        Using Paying As New frm_Fee_TempCar(Car, False)
            Paying.ReadCard(Car.CardNo, Car.InTime)
            Paying.Show()
            Assert.Equal({"无缴费记录"}, Click(Paying, "btnUnFee_Click"))
            Click(Paying, "btnFee_Click")
            ' The undo marks the payment Flag 1 and adds a Flag 2 reversal, and together they sum
            ' to 0.
            Assert.Equal({"确定撤销最近一次缴费吗?", "撤销成功!"}, Click(Paying, "btnUnFee_Click", DialogResult.Yes))
            Assert.Equal(1, Count("DetailFeeTempCar where CardNo='1003' and Flag=1"))
            Assert.Equal(1, Count("DetailFeeTempCar where CardNo='1003' and Flag=2"))
            Assert.Equal(0, CInt(DBCommon.ExecuteScalar("select sum(Amount) from DetailFeeTempCar where CardNo='1003'")))
        End Using
        Car = TempCard(1004)
        Using Paying As New frm_Fee_TempCar(Car, True)
            Paying.ReadCard(Car.CardNo, Car.InTime)
            Paying.Show()
            ' Removing the card file before paying means the card on the reader no longer matches
            ' the one read.
            IO.File.Delete(IO.Path.Combine(Cards, "1004.card"))
            Assert.Equal({"读卡器上的卡不是刚才读取的卡"}, Click(Paying, "btnFee_Click"))
            Assert.NotEqual(DialogResult.OK, Paying.DialogResult)
        End Using
        ' The failed card write leaves no payment row for that card.
        Assert.Equal(0, Count("DetailFeeTempCar where CardNo='1004'"))
    End Sub
End Class
