Imports Solledex.DBData

''' <summary>
''' The data layer through Module1.DBStore, each test on a new database of the SQL Server stand-in.
''' </summary>
Public Class DataLayerTests
    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so this field is read again from
    ''' Module1.DBStore before every test.
    ''' </summary>
    Private ReadOnly DB As iDBStore = Module1.DBStore

    ''' <summary>
    ''' Runs before every test. It sets a logged-on user with RoleID 9, and the rights test at the
    ''' end depends on that when it adds role 9 and reads Para.GetAccession.
    ''' </summary>
    Public Sub New()
        NewDatabase()
        Para.LogonUser = New UserEntity With {.UserName = "admin", .RoleID = 9}
    End Sub

    ''' <summary>
    ''' Runs raw SQL through Pool.DBCommon and bypasses iDBStore, so an assertion sees what was
    ''' really stored.
    ''' </summary>
    Private Shared Function Scalar(Sql As String) As Object
        Return Pool.DBCommon.ExecuteScalar(Sql)
    End Function

    <Fact>
    Public Sub DepartmentTree_RenameMovesChildren_DeleteCascades()
        ' The top-level department goes in first. The child name uses the parent name plus a
        ' backslash as its path prefix.
        DB.AddOwnerDepartment(New CommonDepartment With {.Department = "小区", .DType = Para.DepartmentLevel.Top})
        Dim Child = DB.AddOwnerDepartment(New CommonDepartment With {.Department = "小区\1栋"})
        DB.AddHouse(New House With {.HouseNo = "101", .Department = Child})
        DB.AddOwner(New Owner With {.UserID = 1, .UserName = "张三", .Department = Child})
        ' The parent is renamed from "小区" to "花园", and the children's prefixes must follow. The
        ' load then returns "花园\1栋" before "花园", in the order the assertion checks.
        DB.UpdateOwnerDepartment(New CommonDepartment With {.Department = "花园"}, "小区")
        Assert.Equal({"花园\1栋", "花园"}, DB.LoadOwnerDepartment().Rows.Cast(Of DataRow)().Select(Function(r) r("Department").ToString()))
        ' Deleting the renamed parent must also remove the child's department-house link, its
        ' house and its owner. The three counts, summed, must be 0.
        DB.DeleteOwnerDepartment(New CommonDepartment With {.Department = "花园"})
        Assert.Equal(0, Scalar("select (select count(*) from DepartmentHouse)+(select count(*) from House)+(select count(*) from Persons)"))
    End Sub

    <Fact>
    Public Sub FeeRates_AddExistsUpdateDelete()
        ' Each of the four rate tables gets one rate with its own FeeID, from 1 to 4. So
        ' IsExistFeeRatioHouse(2) must be false even though FeeID 2 exists in the company table.
        DB.AddFeeRatioHouse(New FeeRatio With {.FeeID = 1, .FeeName = "标准", .FeeValue = 1.5})
        DB.AddFeeRatioCompany(New FeeRatio With {.FeeID = 2, .FeeValue = 3})
        DB.AddFeeRatioTempCar(New FeeRatioTempCar With {.FeeID = 3, .FeeValue = 5, .StartTime = "30", .EndTime = "60"})
        DB.AddFeeRatioCar(New FeeRatioCar With {.FeeID = 4, .FeeValue = 300, .CountNumber = 1, .CountUnit = FeeRatioCar.UnitDefine.Quarter})
        ' And and Or do not short-circuit, so all four IsExist calls run here and at the delete
        ' check below.
        Assert.True(DB.IsExistFeeRatioHouse(1) And DB.IsExistFeeRatioCompany(2) And DB.IsExistFeeRatioTempCar(3) And DB.IsExistFeeRatioCar(4))
        Assert.False(DB.IsExistFeeRatioHouse(2))
        DB.UpdateFeeRatioHouse(New FeeRatio With {.FeeID = 1, .FeeValue = 2})
        DB.UpdateFeeRatioCompany(New FeeRatio With {.FeeID = 2, .FeeValue = 4})
        DB.UpdateFeeRatioTempCar(New FeeRatioTempCar With {.FeeID = 3, .FeeValue = 6, .StartTime = "0", .EndTime = "90"})
        DB.UpdateFeeRatioCar(New FeeRatioCar With {.FeeID = 4, .FeeValue = 1200, .CountNumber = 1, .CountUnit = FeeRatioCar.UnitDefine.Year})
        ' Each load returns a table whose first row holds the updated value in FValue. The
        ' expected array follows the order of the four updates.
        Assert.Equal({2.0, 4.0, 6.0, 1200.0}, {DB.LoadFeeRatioHouse(), DB.LoadFeeRatioCompany(), DB.LoadFeeRatioTempCar(), DB.LoadFeeRatioCar()}.Select(Function(t) CDbl(t.Rows(0)("FValue"))))
        ' FCountString is built from CountNumber 1 and the Year unit that the update set.
        Assert.Equal("每1个年", DB.LoadFeeRatioCar().Rows(0)("FCountString"))
        ' The car-rate lookup takes the FeeID as a string and returns the stored unit.
        Assert.Equal(FeeRatioCar.UnitDefine.Year, DB.GetFeeRatioCarByCarFid("4").CountUnit)
        DB.DeleteFeeRatioHouse(1) : DB.DeleteFeeRatioCompany(2) : DB.DeleteFeeRatioTempCar(3) : DB.DeleteFeeRatioCar(4)
        Assert.False(DB.IsExistFeeRatioHouse(1) Or DB.IsExistFeeRatioCompany(2) Or DB.IsExistFeeRatioTempCar(3) Or DB.IsExistFeeRatioCar(4))
    End Sub

    <Fact>
    Public Sub Persons_UnlicensedCardRefused_UpdateDelete_UserIDs()
        ' On an empty Persons table the first free UserID is 1.
        Assert.Equal(1UI, DB.GetOneAvailableUserID())
        DB.AddOwner(New Owner With {.UserID = 1, .UserName = "甲", .CarNo = "粤A1"})
        ' AddOwner throws when given a card number the check does not recognise. The count below
        ' confirms that no row was inserted.
        Dim Ex = Assert.Throws(Of Exception)(Sub() DB.AddOwner(New Owner With {.UserID = 2, .CardNo = "12345678"}))
        Assert.Contains("卡号不能识别", Ex.Message)
        Assert.Equal(1, Scalar("select count(*) from Persons"))
        Assert.True(DB.IsOwnerCarNoInUsing("粤A1"))
        Assert.False(DB.IsOwnerCardNoInUsing("12345678"))
        Dim En = DB.GetOneOwnerEntityByCarNo("粤A1")
        En.UserName = "乙"
        ' An update that changes only the name succeeds. The second update fails because CardNo
        ' "999" is refused in the same way.
        DB.UpdateOwner(En, False)
        Assert.Equal("乙", Scalar("select UserName from Persons where UserID=1"))
        En.CardNo = "999"
        Assert.Throws(Of Exception)(Sub() DB.UpdateOwner(En, False))
        ' Once UserID 1 is taken, the next free ID is 2. Adding Para.MaxUserID leaves it at 2, so
        ' the lookup returns the lowest gap rather than the highest ID plus one.
        Assert.Equal(2UI, DB.GetOneAvailableUserID())
        DB.AddOwner(New Owner With {.UserID = Para.MaxUserID})
        Assert.Equal(2UI, DB.GetOneAvailableUserID())
        ' Deleting the owner releases its car number.
        DB.DeleteOwner(1, "乙", Para.TypeOfPerson.House)
        Assert.False(DB.IsOwnerCarNoInUsing("粤A1"))
    End Sub

    <Fact>
    Public Sub HousesAndPlaces_ReadBack_AndPaging()
        For i = 1 To 3
            DB.AddHouse(New House With {.HouseNo = "H" & i, .Department = "D" & i})
            DB.AddOwner(New Owner With {.UserID = CUInt(i), .UserName = "P" & i, .Department = "D" & i})
        Next
        ' No HouseNo is given, so only Department D2 identifies the house. GetHouse("D2") later
        ' reads back FeeRatio 7.
        DB.UpdateHouse(New House With {.Department = "D2", .HouseSize = 88.5, .JFDate = #3/1/2024#, .FeeRatio = 7, .RentState = 1})
        Dim Total As Integer
        ' Three rows with a page size of 2 put one row, H3, on page 2. Total is passed by
        ' reference and set to the full count, 3.
        Assert.Equal("H3", DB.LoadHousePage(2, 2, "", Total).Rows.Cast(Of DataRow).Single()("HNo"))
        Assert.Equal(3, Total)
        ' The filter is a SQL fragment that starts with " AND ". With it, Total drops to 1, and
        ' RentState 1 comes back as HRentStateString "出租".
        Dim Row = DB.LoadHousePage(1, 10, " AND HNo=N'H2'", Total).Rows(0)
        Assert.Equal({"1", "88.5", "2024-03-01", "出租"}, {CStr(Total), CStr(Row("HSize")), CDate(Row("HJFDate")).ToString("yyyy-MM-dd"), CStr(Row("HRentStateString"))})
        Assert.Equal(7, DB.GetHouse("D2").FeeRatio)
        Assert.Equal("P3", DB.LoadOwnerPage(2, 2, "", Total).Rows.Cast(Of DataRow).Single()("UserName"))
        Assert.Equal(3, Total)
        DB.AddCarPlace(New CarPlace With {.PlaceNo = "A1", .Department = "C1"})
        ' The car place is found by PlaceNo. HouseSize is stored in HSize and JFDate in HJFDate,
        ' as the raw queries below show.
        DB.UpdateCarPlace(New CarPlace With {.PlaceNo = "A1", .HouseSize = 12.5, .JFDate = #5/2/2024#, .CardState = True, .RentState = 1}, 0)
        Assert.Equal({"12.5", "True", "2024-05-02"}, {CStr(Scalar("select HSize from CarPlace")), CStr(Scalar("select CardState from CarPlace")), CDate(Scalar("select HJFDate from CarPlace")).ToString("yyyy-MM-dd")})
    End Sub

    <Fact>
    Public Sub Fees_PayUndoTempCarAndSum()
        ' The fee is for HouseID 5. Its Amount 120 and RawAmount 12 must come back unchanged as
        ' the latest detail.
        DB.AddOwnerFee(New DetailFeeOwner With {.HouseID = 5, .FeeID = 1, .FeeValue = 2, .Amount = 120, .RawAmount = 12, .BeginDate = Today, .ExpireDate = Today.AddMonths(12), .Memo = "缴费"})
        Dim Latest = DB.GetLatestOwnerFeeDetail(5)
        Assert.Equal({120D, 12D}, {Latest.Amount, CDec(Latest.RawAmount)})
        ' The undo adds a row rather than deleting one. The table then holds the payment with Flag
        ' 1 and a reversal of -120.00 with Flag 2, yet no latest detail is returned.
        DB.DeleteOwnerLatestFee(5, "撤销")
        Assert.Null(DB.GetLatestOwnerFeeDetail(5))
        Assert.Equal("1:120.00|2:-120.00", String.Join("|", Pool.DBCommon.GetDatatable("select Flag,Amount from DetailFeeOwner order by ID").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & CDec(r(1)).ToString("0.00"))))
        DB.AddTempCarFee(New DetailFeeTempCar With {.CardNo = "T1", .Amount = 10, .InTime = Now.AddHours(-2), .OutTime = Now})
        Assert.Equal(10D, DB.GetLatestTempCarFeeDetail("T1").Amount)
        ' The rows are keyed by ModuleName. Property fees net to 0 because 120 and -120 cancel,
        ' the temporary car fee is 10, and the total is 10.
        Dim Sum = DB.LoadAllFeeSum(Today, Today).Rows.Cast(Of DataRow)().ToDictionary(Function(r) CStr(r("ModuleName")), Function(r) CDec(r("Amount")))
        Assert.Equal({0D, 10D, 10D}, {Sum("物业缴费"), Sum("临时车辆缴费"), Sum("合计")})
        ' A range that ends yesterday counts nothing, so the last row, the total, is 0.
        Assert.Equal(0D, DB.LoadAllFeeSum(Today.AddDays(-9), Today.AddDays(-1)).Rows.Cast(Of DataRow)().Last()("Amount"))
    End Sub

    <Fact>
    Public Sub Visitors_AddWithCompanions_SignOut_LogPaging()
        ' Each visitor is added with one companion.
        For i = 1 To 3
            Dim V As New Visitor With {.UserName = "访客" & i, .CardNo = "V" & i}
            V.OtherPersons.Add(New Visitor.Others With {.UserName = "随行" & i})
            DB.AddVisitor(V)
        Next
        Dim Total As Integer
        ' Three visitors with a page size of 2 put one row on page 2. That row is 访客1, the first
        ' one added, so the list runs newest first.
        Dim Page2 = DB.LoadVisitorInOutLogPage(2, 2, "", Total, Nothing)
        Assert.Equal({"3", "访客1"}, {CStr(Total), CStr(Page2.Rows.Cast(Of DataRow).Single()("UserName"))})
        Dim ID As ULong = CULng(Page2.Rows(0)("ID"))
        Assert.Equal("随行1", DB.LoadVisitorMinorByVisitorID(ID).Rows.Cast(Of DataRow).Single()("UserName"))
        ' Signing out sets OutDate only on this visitor's row. The visitor with card V2 keeps a
        ' null OutDate.
        DB.MakeVisitorOut(ID, "离开", New List(Of String) From {"V1"})
        Assert.False(IsDBNull(Scalar("select OutDate from Visitor where ID=" & ID)))
        Assert.True(IsDBNull(Scalar("select OutDate from Visitor where CardNo='V2'")))
    End Sub

    <Fact>
    Public Sub SysParaSettingsSMSAndDoorLog()
        ' Each of the two flags gets two rows, "a" then "b".
        For Each S In {"a", "b"}
            DB.AddSysPara(New SysPara With {.Flag = Para.SysParaType.SysSettings, .Data = Text.Encoding.UTF8.GetBytes(S)})
            DB.AddSysPara(New SysPara With {.Flag = Para.SysParaType.CardNo, .Data = Text.Encoding.UTF8.GetBytes(S)})
        Next
        ' For SysSettings, the one row read back holds the later value, "b".
        Assert.Equal("b", Text.Encoding.UTF8.GetString(DB.GetOneSysPara(Para.SysParaType.SysSettings).Data))
        ' Counts of 1 and 2 per Flag show that a second add replaced the first row for one type
        ' and added a row for the other.
        Assert.Equal({1, 2}, {Scalar("select count(*) from sysPara where Flag=0"), Scalar("select count(*) from sysPara where Flag=3")})
        Assert.False(Law.IsCardNoInLaw("a"))
        Assert.True(Law.IsCardNoInLaw(""))
        DB.UpdateSysSetting(Para.SysSettingType.CapturedImageFolder, "D:\图")
        ' A value containing single quotes replaces the earlier one and reads back intact.
        DB.UpdateSysSetting(Para.SysSettingType.CapturedImageFolder, "E:\'图'")
        Assert.Equal("E:\'图'", DB.GetSysSettingByPara(Para.SysSettingType.CapturedImageFolder))
        DB.WriteSMSLog(New SMSLog With {.Phone = "13800000000", .Message = "欠费", .IsSuccess = True})
        ' The email log takes the same SMSLog entity. The SMS page below still returns only the
        ' phone entry.
        DB.WriteEmailLog(New SMSLog With {.Phone = "a@b.c", .Message = "x"})
        Dim Total As Integer
        Assert.Equal("13800000000", DB.LoadSMSLogPage(1, 10, "", Total, Nothing).Rows.Cast(Of DataRow).Single()("Phone"))
        ' The argument object is built with two Nothing arguments. Its entity list receives three
        ' door logs, one minute apart.
        Dim Ea As New SemacV14.Service.ExecuteArgz(Nothing, Nothing) With {.EntityList = New List(Of SemacV14.IEntity)}
        For i = 1 To 3
            Ea.EntityList.Add(New SemacV14.Entity.DoorLogEntity With {.EntryDate = #1/2/2025 10:00:00 AM#.AddMinutes(i), .TerminalID = 1, .DoorNo = 1, .LogIndex = i, .UserID = 7})
        Next
        DB.SaveDoorLog(Ea)
        ' The same batch is saved twice, yet Total stays 3, so repeated entries are not stored
        ' again. Page 2 with a page size of 2 holds LogIndex 1, the oldest.
        DB.SaveDoorLog(Ea)
        Dim Rows = DB.LoadDoorLogOfPersonsPage(2, 2, "", Total, Nothing).Rows
        Assert.Equal({3, 1, 1}, {Total, Rows.Count, CInt(Rows(0)("LogIndex"))})
    End Sub

    <Fact>
    Public Sub Trial_UsageInDatabaseEndsTrial()
        ' A new database starts in trial, and the trial has not ended.
        Assert.True(Law.IsInTrial)
        Assert.False(Law.IsInTrialEnd)
        ' A TrialInfo row is saved as encrypted XML. A TimeElapsed of 1440 lowers the available
        ' days by exactly one from TrialDays.
        DB.AddSysPara(New SysPara With {.Flag = Para.SysParaType.TrialInfo, .Data = Text.Encoding.UTF8.GetBytes(Crypto.Encrypt("<lists><TimeElapsed>1440</TimeElapsed></lists>"))})
        Assert.Equal(Law.TrialDays - 1, Law.GetAvailableTrialDays())
        ' A later row with TimeElapsed equal to TrialMaxTime ends the trial, and the available
        ' days become 0.
        DB.AddSysPara(New SysPara With {.Flag = Para.SysParaType.TrialInfo, .Data = Text.Encoding.UTF8.GetBytes(Crypto.Encrypt("<lists><TimeElapsed>" & Law.TrialMaxTime & "</TimeElapsed></lists>"))})
        Assert.True(Law.IsInTrialEnd)
        Assert.Equal(0, Law.GetAvailableTrialDays())
    End Sub

    <Fact>
    Public Sub UsersAndRoles_RightsReachGetAccession()
        ' RoleID 9 matches the user set in the constructor, so GetAccession reads this role's
        ' rights. Module 302 with Accession 1 is readable, and 303, which has no entry, is not.
        Dim Role As New RoleEntity With {.RoleID = 9, .RoleName = "收费员"}
        Role.AccessionList.Add(New RoleEntity.RoleAccession With {.ModuleID = 302, .Accession = 1})
        DB.AddRole(Role)
        DB.AddUser(New UserEntity With {.UserName = "u1", .Password = Pool.Encrypt.EncryptString("p"), .RoleID = 9})
        ' The password is compared with the stored encrypted string, so passing the plain "p"
        ' fails.
        Assert.True(DB.IsUserNamePasswordMatch("u1", Pool.Encrypt.EncryptString("p")))
        Assert.False(DB.IsUserNamePasswordMatch("u1", "p"))
        Assert.False(DB.IsUserNamePasswordMatch("system", ""))
        ' LoadUserByUserName returns the role name in Note.
        Assert.Equal("收费员", DB.LoadUserByUserName("u1").Note)
        Assert.True(Para.GetAccession(302).Read)
        Assert.False(Para.GetAccession(303).Read)
    End Sub
End Class
