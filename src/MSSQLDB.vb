' Implements the iDBStore data store on SQL Server, covering the four fee-rate tables (FeeHouse,
' FeeCompany, FeeTempCar, FeeCar) and the four department trees kept in DepartmentHouse. Simple
' reads and single-statement writes go through DBCommon, with SQL built by concatenation; text
' values pass through SqlStr and are written as N'...' literals. Each add, update or delete is
' followed by a WriteLog call naming the action. Branch deletes and renames instead open their own
' DBFactory connection, bind the branch path as a parameter and run every statement in one
' transaction, rolling back and rethrowing on any error. The tree loaders narrow results by the
' logged-on user's house or company name from Para.LogonUser.
Imports System.Data
Imports System.Data.Common
Imports Pool
Imports Solledex.DBData

Partial Friend Class MSSQLDB
    Implements iDBStore
    Private _Ter_FindStr As String = String.Empty
    ''' <summary>
    ''' ReadOnly instance bounds, fixed once the object is constructed.
    ''' </summary>
    Private ReadOnly MinVisitorUserID As Integer = 95001
    Private ReadOnly MaxVisitorUserID As Integer = 100000
    ''' <summary>
    ''' Shared, so every MSSQLDB instance in the process sees the same value; it starts at 1.
    ''' </summary>
    Private Shared LatestUserID As UInteger = 1
    ''' <summary>
    ''' Private but bound to iDBStore.ini, so callers reach it only through an iDBStore reference.
    ''' </summary>
    Private Sub ini() Implements iDBStore.ini
        ini_Dep_Ter_FindStr()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value stays inside one SQL string literal, e.g. O'Neil
    ''' becomes O''Neil; every text value concatenated into a query in this class goes through here
    ''' first.
    ''' </summary>
    Private Shared Function SqlStr(value As String) As String
        Return Replace(value, "'", "''")
    End Function

#Region "物业费率"
    ''' <summary>
    ''' FID comes from the caller rather than being generated, so IsExistFeeRatioHouse is the shown
    ''' way to test an ID before adding it.
    ''' </summary>
    Public Sub AddFeeRatioHouse(En As DBData.FeeRatio) Implements iDBStore.AddFeeRatioHouse
        DBCommon.ExecuteNonQuery("insert into FeeHouse(FID,FName,FValue,Note) values(" & En.FeeID & ",N'" & SqlStr(En.FeeName) & "'," & En.FeeValue & ",N'" & SqlStr(En.Note) & "')")
        ' Runs only after ExecuteNonQuery returns, so a statement that throws leaves no log entry.
        WriteLog("新增物业费率", "费率:" & En.FeeValue)
    End Sub
    Public Function IsExistFeeRatioHouse(ID As Integer) As Boolean Implements iDBStore.IsExistFeeRatioHouse
        ' The scalar is compared as a number; a count of 0 yields False, and any matching row
        ' yields True.
        If DBCommon.ExecuteScalar("select count(*) from FeeHouse where FID=" & ID) > 0 Then
            Return True
        End If
        Return False
    End Function
    Public Function LoadFeeRatioHouse() As DataTable Implements iDBStore.LoadFeeRatioHouse
        Dim dt As DataTable = DBCommon.GetDatatable("select * from FeeHouse")
        Return dt
    End Function
    Public Sub UpdateFeeRatioHouse(En As DBData.FeeRatio) Implements iDBStore.UpdateFeeRatioHouse
        ' The row is found by En.FeeID, which is not itself changed; only value, name and note are
        ' rewritten.
        DBCommon.ExecuteNonQuery("update FeeHouse SET FValue=" & En.FeeValue & ",FName=N'" & SqlStr(En.FeeName) & "',Note=N'" & SqlStr(En.Note) & "' where FID=" & En.FeeID)
        WriteLog("修改物业费率", "费率:" & En.FeeValue & ",编号:" & En.FeeID.ToString)
    End Sub
    Public Sub DeleteFeeRatioHouse(FID As Integer) Implements iDBStore.DeleteFeeRatioHouse
        DBCommon.ExecuteNonQuery("delete from FeeHouse where FID=" & FID)
        WriteLog("删除物业费率", "成功。编号:" & FID.ToString)
    End Sub

#End Region

#Region "商铺费率"
    ''' <summary>
    ''' Mirrors AddFeeRatioHouse against FeeCompany; the two tables share the FID, FName, FValue and
    ''' Note layout.
    ''' </summary>
    Public Sub AddFeeRatioCompany(En As DBData.FeeRatio) Implements iDBStore.AddFeeRatioCompany
        DBCommon.ExecuteNonQuery("insert into FeeCompany(FID,FName,FValue,Note) values(" & En.FeeID & ",N'" & SqlStr(En.FeeName) & "'," & En.FeeValue & ",N'" & SqlStr(En.Note) & "')")
        WriteLog("新增商铺费率", "费率:" & En.FeeValue)
    End Sub
    Public Sub DeleteFeeRatioCompany(FID As Integer) Implements iDBStore.DeleteFeeRatioCompany
        DBCommon.ExecuteNonQuery("delete from FeeCompany where FID=" & FID)
        WriteLog("删除商铺费率", "成功。编号:" & FID.ToString)
    End Sub
    ''' <summary>
    ''' Same count test as IsExistFeeRatioHouse, but over FeeCompany.
    ''' </summary>
    Public Function IsExistFeeRatioCompany(ID As Integer) As Boolean Implements iDBStore.IsExistFeeRatioCompany
        If DBCommon.ExecuteScalar("select count(*) from FeeCompany where FID=" & ID) > 0 Then
            Return True
        End If
        Return False
    End Function
    Public Function LoadFeeRatioCompany() As DataTable Implements iDBStore.LoadFeeRatioCompany
        Dim dt As DataTable = DBCommon.GetDatatable("select * from FeeCompany")
        Return dt
    End Function
    Public Sub UpdateFeeRatioCompany(En As DBData.FeeRatio) Implements iDBStore.UpdateFeeRatioCompany
        DBCommon.ExecuteNonQuery("update FeeCompany SET FValue=" & En.FeeValue & ",FName=N'" & SqlStr(En.FeeName) & "',Note=N'" & SqlStr(En.Note) & "' where FID=" & En.FeeID)
        WriteLog("修改商铺费率", "费率:" & En.FeeValue & ",编号:" & En.FeeID.ToString)
    End Sub
#End Region

#Region "临时车辆费率"
    Public Sub AddFeeRatioTempCar(En As DBData.FeeRatioTempCar) Implements iDBStore.AddFeeRatioTempCar
        ' StartTime and EndTime are concatenated without quotes, so they are written as numeric
        ' literals, unlike FName.
        DBCommon.ExecuteNonQuery("insert into FeeTempCar(FID,FName,FValue,FStartTime,FEndTime) values(" & En.FeeID & ",N'" & SqlStr(En.FeeName) & "'," & En.FeeValue & "," & En.StartTime & "," & En.EndTime & ")")
        WriteLog("新增临时车辆费率", "费率:" & En.FeeValue)
    End Sub

    Public Sub DeleteFeeRatioTempCar(FID As Integer) Implements iDBStore.DeleteFeeRatioTempCar
        DBCommon.ExecuteNonQuery("delete from FeeTempCar where FID=" & FID)
        WriteLog("删除临时车辆费率", "成功。编号:" & FID.ToString)
    End Sub
    ''' <summary>
    ''' Same count test as the other IsExist methods, but over FeeTempCar.
    ''' </summary>
    Public Function IsExistFeeRatioTempCar(ID As Integer) As Boolean Implements iDBStore.IsExistFeeRatioTempCar
        If DBCommon.ExecuteScalar("select count(*) from FeeTempCar where FID=" & ID) > 0 Then
            Return True
        End If
        Return False
    End Function
    Public Function LoadFeeRatioTempCar() As DataTable Implements iDBStore.LoadFeeRatioTempCar
        Dim dt As DataTable = DBCommon.GetDatatable("select * from FeeTempCar")
        Return dt
    End Function
    Public Sub UpdateFeeRatioTempCar(En As DBData.FeeRatioTempCar) Implements iDBStore.UpdateFeeRatioTempCar
        ' Rewrites value, name and both time bounds for the row matching FeeID.
        DBCommon.ExecuteNonQuery("update FeeTempCar SET FValue=" & En.FeeValue & ",FName=N'" & SqlStr(En.FeeName) & "',FStartTime=" & En.StartTime & ",FEndTime=" & En.EndTime & " where FID=" & En.FeeID)
        WriteLog("修改临时车辆费率", "费率:" & En.FeeValue & ",编号:" & En.FeeID.ToString)
    End Sub
#End Region

#Region "固定车辆费率"

    Public Sub AddFeeRatioCar(En As FeeRatioCar) Implements iDBStore.AddFeeRatioCar
        ' CountUnit is converted with CInt before concatenation so the stored FCountUnit is the
        ' numeric code that LoadFeeRatioCar maps back to text.
        DBCommon.ExecuteNonQuery("insert into FeeCar(FID,FName,FValue,FCarType,FCountNumber,FCountUnit,Note) values(" & En.FeeID & ",N'" & SqlStr(En.FeeName) & "'," & En.FeeValue & "," & En.CarType & "," & En.CountNumber & "," & CInt(En.CountUnit) & ",N'" & SqlStr(En.Note) & "')")
        WriteLog("新增固定车辆费率", "费率:" & En.FeeValue)
    End Sub
    Public Sub DeleteFeeRatioCar(FID As Integer) Implements iDBStore.DeleteFeeRatioCar
        DBCommon.ExecuteNonQuery("delete from FeeCar where FID=" & FID)
        WriteLog("删除固定车辆费率", "成功。编号:" & FID.ToString)
    End Sub
    Public Function IsExistFeeRatioCar(ID As Integer) As Boolean Implements iDBStore.IsExistFeeRatioCar
        ' Same count test as the other IsExist methods, but over FeeCar.
        If DBCommon.ExecuteScalar("select count(*) from FeeCar where FID=" & ID) > 0 Then
            Return True
        End If
        Return False
    End Function
    Public Function LoadFeeRatioCar() As DataTable Implements iDBStore.LoadFeeRatioCar
        ' The two empty-string columns are added in SQL so the DataTable already has writable
        ' FCarTypeString and FCountString columns for the loop below to fill.
        Dim dt As DataTable = DBCommon.GetDatatable("select *,'' as FCarTypeString,'' as FCountString from FeeCar")
        For Each row As DataRow In dt.Rows
            ' Codes 0 to 4 map to a display name; any other FCarType leaves FCarTypeString as the
            ' empty string from the query.
            Select Case row("FCarType")
                Case 0
                    row("FCarTypeString") = "小型车"
                Case 1
                    row("FCarTypeString") = "中型车"
                Case 2
                    row("FCarTypeString") = "大型车"
                Case 3
                    row("FCarTypeString") = "电动车"
                Case 4
                    row("FCarTypeString") = "摩托车"
            End Select
            ' Builds the billing-period text, e.g. FCountNumber 3 with FCountUnit 1 gives "每3个季度";
            ' a unit outside 0 to 2 leaves just "每3个".
            Dim s As String = "每" & row("FCountNumber") & "个"
            Select Case row("FCountUnit")
                Case 0
                    s &= "月"
                Case 1
                    s &= "季度"
                Case 2
                    s &= "年"
            End Select
            row("FCountString") = s
        Next
        Return dt
    End Function
    Public Sub UpdateFeeRatioCar(En As FeeRatioCar) Implements iDBStore.UpdateFeeRatioCar
        ' Same field set as AddFeeRatioCar, located by FeeID.
        DBCommon.ExecuteNonQuery("update FeeCar SET FValue=" & En.FeeValue & ",FName=N'" & SqlStr(En.FeeName) & "',FCarType=" & En.CarType & ",FCountNumber=" & En.CountNumber & ",FCountUnit=" & CInt(En.CountUnit) & ",Note=N'" & SqlStr(En.Note) & "' where FID=" & En.FeeID)
        WriteLog("修改固定车辆费率", "费率:" & En.FeeValue & ",编号:" & En.FeeID.ToString)
    End Sub
    ''' <summary>
    ''' Resolves a parking place to its fixed-car fee by reading CarPlace.HFeeRatio as the FeeCar
    ''' FID, and returns Nothing when the place or the fee row is absent.
    ''' </summary>
    Public Function GetFeeRatioCarByCarPlaceNo(PlaceNo As String) As FeeRatioCar Implements iDBStore.GetFeeRatioCarByCarPlaceNo
        Dim En As FeeRatioCar = Nothing
        ' top 1 keeps the subquery to a single value, so the = comparison holds even if several
        ' CarPlace rows share the PlaceNo.
        Using dt As DataTable = DBCommon.GetDatatable("select * from FeeCar where FID=(select top 1 HFeeRatio from CarPlace where PlaceNo=N'" & SqlStr(PlaceNo) & "')")
            If dt.Rows.Count <= 0 Then Return Nothing
            En = New FeeRatioCar
            Dim row As DataRow = dt.Rows(0)
            En.FeeID = row("FID")
            En.FeeName = row("FName")
            En.CarType = row("FCarType")
            En.CountNumber = row("FCountNumber")
            En.CountUnit = row("FCountUnit")
            En.FeeValue = row("FValue")
            ' Note is copied only when not NULL; otherwise it keeps whatever default a new
            ' FeeRatioCar has.
            If row("Note") IsNot DBNull.Value Then En.Note = row("Note")
        End Using
        Return En
    End Function

    ''' <summary>
    ''' Same row-to-object mapping as GetFeeRatioCarByCarPlaceNo, but looked up directly by fee ID,
    ''' and only the first returned row is used.
    ''' </summary>
    Public Function GetFeeRatioCarByCarFid(Fid As String) As FeeRatioCar Implements iDBStore.GetFeeRatioCarByCarFid
        Dim En As FeeRatioCar = Nothing
        Using dt As DataTable = DBCommon.GetDatatable("select * from FeeCar where FID=N'" & SqlStr(Fid) & "'")
            If dt.Rows.Count <= 0 Then Return Nothing
            En = New FeeRatioCar
            Dim row As DataRow = dt.Rows(0)
            En.FeeID = row("FID")
            En.FeeName = row("FName")
            En.CarType = row("FCarType")
            En.CountNumber = row("FCountNumber")
            En.CountUnit = row("FCountUnit")
            En.FeeValue = row("FValue")
            If row("Note") IsNot DBNull.Value Then En.Note = row("Note")
        End Using
        Return En
    End Function
#End Region

#Region "物业"
    ''' <summary>
    ''' The four trees share DepartmentHouse and are told apart by Flag: properties 0, shops 1,
    ''' equipment 2, advertising 3. Department holds a node's full path, and branch queries select a
    ''' node with its descendants by matching that path itself or the path and a backslash as a prefix.
    ''' </summary>
    Public Function AddOwnerDepartment(En As CommonDepartment) As String Implements iDBStore.AddOwnerDepartment
        ' One batch inserts the row with a placeholder Did (path plus current time), reads the new
        ' identity with SCOPE_IDENTITY, overwrites Did with it and selects it back. If the row
        ' gets ID 57, Did becomes 57 and "57" is returned.
        Dim num As String = DBCommon.ExecuteScalar("insert into DepartmentHouse(Department,DType,Did,Flag) values(N'" & SqlStr(En.Department) & "'," & CInt(En.DType) & ",N'" & SqlStr(En.Department & Now.ToString) & "',0) declare @ID numeric select @ID=SCOPE_IDENTITY()  Update DepartmentHouse set Did=@ID where ID=@ID select @ID")
        WriteLog("新增物业子级", En.Department)
        Return num
    End Function
    ''' <summary>
    ''' Removes a property node and its whole subtree with dependents; Flag 0 limits every statement
    ''' to the property tree.
    ''' </summary>
    Public Sub DeleteOwnerDepartment(En As CommonDepartment) Implements iDBStore.DeleteOwnerDepartment
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran

        ' One parameter on one command serves all three statements, since only CommandText changes
        ' between them.
        Dim param As DbParameter = cmd.CreateParameter
        param.ParameterName = "@Dep"
        param.Value = En.Department
        param.DbType = DbType.String
        cmd.Parameters.Add(param)
        Try
            ' Dependent rows go first because their subqueries find Did values through
            ' DepartmentHouse; deleting the tree rows earlier would leave these subqueries
            ' matching nothing. LIKE has no ESCAPE clause, so '\%' means a literal backslash then
            ' anything: "A\B" matches "A\B" and "A\B\C" but not "A\BC".
            cmd.CommandText = "delete from Persons where DepType IN(0,1) AND Department IN(select Did from Departmenthouse where Flag=0 and (Department=@Dep or Department like @Dep + '\%')) "
            cmd.ExecuteNonQuery()

            ' Only House rows with DepType 0 are removed here; other DepType values under the same
            ' Did are left.
            cmd.CommandText = "delete from House where DepType=0 and Department IN(select Did from Departmenthouse where Flag=0 and (Department=@Dep or Department like @Dep + '\%')) "
            cmd.ExecuteNonQuery()

            cmd.CommandText = "delete from DepartmentHouse where Flag=0 and (Department=@Dep or Department like @Dep + '\%')"
            cmd.ExecuteNonQuery()

            ' Commit comes only after all three deletes, so a failure in any one rolls back the
            ' others too.
            tran.Commit()
            WriteLog("删除物业", En.Department)
        Catch ex As Exception
            tran.Rollback()
            ' Throw without an argument rethrows the original exception with its stack after the
            ' rollback.
            Throw
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub
    Public Function LoadOwnerDepartment() As DataTable Implements iDBStore.LoadOwnerDepartment
        Dim dt As DataTable
        Dim sql As String = "select * from DepartmentHouse where Flag=0 "
        ' With house restriction enabled, only paths starting with the user's HouseName are kept;
        ' this is a plain prefix match with no backslash, so "A" also keeps a root named "AB".
        If Para.LogonUser.IsHouseEnabled Then
            sql &= " AND Department Like N'" & SqlStr(Para.LogonUser.HouseName) & "%'"
        End If
        ' Descending order on the full path places each descendant before its own parent, since a
        ' child's path extends the parent's.
        sql &= " order by Department DESC"
        dt = DBCommon.GetDatatable(sql)
        Return dt
    End Function

    ''' <summary>
    ''' Renames a property node and re-roots every descendant path; Did values are untouched, so
    ''' rows in other tables that reference them stay linked.
    ''' </summary>
    Public Sub UpdateOwnerDepartment(En As CommonDepartment, OldDep As String) Implements iDBStore.UpdateOwnerDepartment
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran

        Dim param As DbParameter = cmd.CreateParameter
        param.ParameterName = "@OldDep"
        param.Value = OldDep
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter
        param.ParameterName = "@NewDep"
        param.Value = En.Department
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        Try
            ' STUFF replaces the first LEN(@OldDep) characters with @NewDep in each matched path:
            ' with OldDep "A\B" and NewDep "A\X", "A\B\C" becomes "A\X\C".
            cmd.CommandText = "update DepartmentHouse set Department=STUFF([Department],1,LEN(@OldDep),@NewDep)   where Flag=0 and (Department=@OldDep or Department like @OldDep + '\%')"
            cmd.ExecuteNonQuery()
            tran.Commit()

            ' Logged after the commit, so a rolled-back rename writes no log entry.
            WriteLog("修改物业名称", "原:" & OldDep & ",新:" & En.Department)
        Catch ex As Exception
            tran.Rollback()
            Throw
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub
#End Region


#Region "设备设施"
    Public Function AddDevicesDepartment(En As CommonDepartment) As String Implements iDBStore.AddDevicesDepartment
        ' Same insert-then-fix-Did batch as AddOwnerDepartment, with Flag 2 placing the node in
        ' the equipment tree.
        Dim num As String = DBCommon.ExecuteScalar("insert into DepartmentHouse(Department,DType,Did,Flag) values(N'" & SqlStr(En.Department) & "'," & CInt(En.DType) & ",N'" & SqlStr(En.Department & Now.ToString) & "',2) declare @ID numeric select @ID=SCOPE_IDENTITY()  Update DepartmentHouse set Did=@ID where ID=@ID select @ID")
        WriteLog("新增设备设施子级", En.Department)
        Return num
    End Function
    Public Sub DeleteDevicesDepartment(En As CommonDepartment) Implements iDBStore.DeleteDevicesDepartment
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran

        Dim param As DbParameter = cmd.CreateParameter
        param.ParameterName = "@Dep"
        param.Value = En.Department
        param.DbType = DbType.String
        cmd.Parameters.Add(param)
        Try

            ' Deletes DevicesWb rows first, because they are found through Devices ids, which are
            ' in turn found through the branch's Did values; the order of the three deletes must
            ' stay leaf to root.
            cmd.CommandText = "delete from DevicesWb where DeviceID in(select id from Devices where Department IN(select Did from Departmenthouse where Flag=2 and (Department=@Dep or Department like @Dep + '\%'))) "
            cmd.ExecuteNonQuery()

            ' Devices go next, while the branch rows in DepartmentHouse still exist for the
            ' subquery.
            cmd.CommandText = "delete from Devices where Department IN(select Did from Departmenthouse where Flag=2 and (Department=@Dep or Department like @Dep + '\%')) "
            cmd.ExecuteNonQuery()

            cmd.CommandText = "delete from DepartmentHouse where Flag=2 and (Department=@Dep or Department like @Dep + '\%')"
            cmd.ExecuteNonQuery()

            ' All three deletes commit together or are rolled back together in the Catch below.
            tran.Commit()
            WriteLog("删除设备设施", En.Department)
        Catch ex As Exception
            tran.Rollback()
            Throw
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Same house-name prefix filter and descending path order as LoadOwnerDepartment, over the
    ''' equipment tree.
    ''' </summary>
    Public Function LoadDevicesDepartment() As DataTable Implements iDBStore.LoadDevicesDepartment
        Dim dt As DataTable
        Dim sql As String = "select * from DepartmentHouse where Flag=2 "
        If Para.LogonUser.IsHouseEnabled Then
            sql &= " AND Department Like N'" & SqlStr(Para.LogonUser.HouseName) & "%'"
        End If
        sql &= " order by Department DESC"
        dt = DBCommon.GetDatatable(sql)
        Return dt
    End Function
    Public Sub UpdateDevicesDepartment(En As CommonDepartment, OldDep As String) Implements iDBStore.UpdateDevicesDepartment
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran

        Dim param As DbParameter = cmd.CreateParameter
        param.ParameterName = "@OldDep"
        param.Value = OldDep
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter
        param.ParameterName = "@NewDep"
        param.Value = En.Department
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        Try
            ' Same STUFF prefix rewrite as UpdateOwnerDepartment, limited to Flag 2 rows.
            cmd.CommandText = "update DepartmentHouse set Department=STUFF([Department],1,LEN(@OldDep),@NewDep)   where Flag=2 and (Department=@OldDep or Department like @OldDep + '\%')"
            cmd.ExecuteNonQuery()
            tran.Commit()
            WriteLog("修改设备设施部门名称", "原:" & OldDep & ",新:" & En.Department)
        Catch ex As Exception
            tran.Rollback()
            Throw
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub
#End Region


#Region "广告设施"
    Public Function AddGuanggaoDepartment(En As CommonDepartment) As String Implements iDBStore.AddGuanggaoDepartment
        ' Same insert-then-fix-Did batch as AddOwnerDepartment, with Flag 3 placing the node in
        ' the advertising tree.
        Dim num As String = DBCommon.ExecuteScalar("insert into DepartmentHouse(Department,DType,Did,Flag) values(N'" & SqlStr(En.Department) & "'," & CInt(En.DType) & ",N'" & SqlStr(En.Department & Now.ToString) & "',3) declare @ID numeric select @ID=SCOPE_IDENTITY()  Update DepartmentHouse set Did=@ID where ID=@ID select @ID")
        WriteLog("新增广告设施子级", En.Department)
        Return num
    End Function
    Public Sub DeleteGuanggaoDepartment(En As CommonDepartment) Implements iDBStore.DeleteGuanggaoDepartment
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran

        Dim param As DbParameter = cmd.CreateParameter
        param.ParameterName = "@Dep"
        param.Value = En.Department
        param.DbType = DbType.String
        cmd.Parameters.Add(param)
        Try

            ' GuanggaoWb rows are found through Guanggao ids, so they must be removed before
            ' Guanggao, which in turn must go before the tree rows.
            cmd.CommandText = "delete from GuanggaoWb where DeviceID in(select id from Guanggao where Department IN(select Did from Departmenthouse where Flag=3 and (Department=@Dep or Department like @Dep + '\%'))) "
            cmd.ExecuteNonQuery()

            cmd.CommandText = "delete from Guanggao where Department IN(select Did from Departmenthouse where Flag=3 and (Department=@Dep or Department like @Dep + '\%')) "
            cmd.ExecuteNonQuery()

            cmd.CommandText = "delete from DepartmentHouse where Flag=3 and (Department=@Dep or Department like @Dep + '\%')"
            cmd.ExecuteNonQuery()

            ' A failure in any of the three deletes undoes the earlier ones through the rollback
            ' below.
            tran.Commit()
            WriteLog("删除广告设施", En.Department)
        Catch ex As Exception
            tran.Rollback()
            Throw
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Filters the advertising tree by the user's house name, not a separate advertising setting,
    ''' and orders paths descending.
    ''' </summary>
    Public Function LoadGuanggaoDepartment() As DataTable Implements iDBStore.LoadGuanggaoDepartment
        Dim dt As DataTable
        Dim sql As String = "select * from DepartmentHouse where Flag=3 "
        If Para.LogonUser.IsHouseEnabled Then
            sql &= " AND Department Like N'" & SqlStr(Para.LogonUser.HouseName) & "%'"
        End If
        sql &= " order by Department DESC"
        dt = DBCommon.GetDatatable(sql)
        Return dt
    End Function

    Public Sub UpdateGuanggaoDepartment(En As CommonDepartment, OldDep As String) Implements iDBStore.UpdateGuanggaoDepartment
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran

        Dim param As DbParameter = cmd.CreateParameter
        param.ParameterName = "@OldDep"
        param.Value = OldDep
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter
        param.ParameterName = "@NewDep"
        param.Value = En.Department
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        Try
            ' Same STUFF prefix rewrite as UpdateOwnerDepartment, limited to Flag 3 rows.
            cmd.CommandText = "update DepartmentHouse set Department=STUFF([Department],1,LEN(@OldDep),@NewDep)   where Flag=3 and (Department=@OldDep or Department like @OldDep + '\%')"
            cmd.ExecuteNonQuery()
            tran.Commit()
            WriteLog("修改广告位部门名称", "原:" & OldDep & ",新:" & En.Department)
        Catch ex As Exception
            tran.Rollback()
            Throw
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub
#End Region


#Region "商铺"
    Public Function AddCompanyDepartment(En As CommonDepartment) As String Implements iDBStore.AddCompanyDepartment
        ' Same insert-then-fix-Did batch as AddOwnerDepartment, with Flag 1 placing the node in
        ' the shop tree.
        Dim num As String = DBCommon.ExecuteScalar("insert into DepartmentHouse(Department,DType,Did,Flag) values(N'" & SqlStr(En.Department) & "'," & CInt(En.DType) & ",N'" & SqlStr(En.Department & Now.ToString) & "',1) declare @ID numeric select @ID=SCOPE_IDENTITY()  Update DepartmentHouse set Did=@ID where ID=@ID select @ID")
        WriteLog("新增商铺子级", En.Department)
        Return num
    End Function
    Public Sub DeleteCompanyDepartment(En As CommonDepartment) Implements iDBStore.DeleteCompanyDepartment
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran

        Dim param As DbParameter = cmd.CreateParameter
        param.ParameterName = "@Dep"
        param.Value = En.Department
        param.DbType = DbType.String
        cmd.Parameters.Add(param)
        Try
            ' Shop persons carry DepType 2 or 3, while property persons use 0 or 1, so each tree's
            ' delete removes only its own people even when Did values are looked up the same way.
            cmd.CommandText = "delete from Persons where DepType IN(2,3) AND Department IN(select Did from DepartmentHouse where Flag=1 and (Department=@Dep or Department like @Dep + '\%')) "
            cmd.ExecuteNonQuery()

            ' House rows for shops carry DepType 1; this must run before the DepartmentHouse
            ' delete for the subquery to find the branch.
            cmd.CommandText = "delete from House where DepType=1 AND Department IN(select Did from DepartmentHouse where Flag=1 and (Department=@Dep or Department like @Dep + '\%')) "
            cmd.ExecuteNonQuery()

            cmd.CommandText = "delete from DepartmentHouse where Flag=1 and (Department=@Dep or Department like @Dep + '\%')"
            cmd.ExecuteNonQuery()

            ' Commits the person, house and tree deletes as one unit.
            tran.Commit()
            WriteLog("删除商铺", En.Department)
        Catch ex As Exception
            tran.Rollback()
            Throw
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub
    Public Function LoadCompanyDepartment() As DataTable Implements iDBStore.LoadCompanyDepartment
        Dim dt As DataTable
        Dim sql As String = "select * from DepartmentHouse  where Flag=1 "
        ' Unlike the other three loaders, the shop tree is restricted by the user's company
        ' setting and CompanyName rather than the house name.
        If Para.LogonUser.IsCompanyEnabled Then
            sql &= " AND Department Like N'" & SqlStr(Para.LogonUser.CompanyName) & "%'"
        End If
        sql &= " order by Department DESC"
        dt = DBCommon.GetDatatable(sql)
        Return dt
    End Function
    Public Sub UpdateCompanyDepartment(En As CommonDepartment, OldDep As String) Implements iDBStore.UpdateCompanyDepartment
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran

        Dim param As DbParameter = cmd.CreateParameter
        param.ParameterName = "@OldDep"
        param.Value = OldDep
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter
        param.ParameterName = "@NewDep"
        param.Value = En.Department
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        Try
            ' Same STUFF prefix rewrite as UpdateOwnerDepartment, limited to Flag 1 rows; only
            ' paths change, so person and house links by Did survive.
            cmd.CommandText = "update DepartmentHouse set Department=STUFF([Department],1,LEN(@OldDep),@NewDep)   where Flag=1 and (Department=@OldDep or Department like @OldDep + '\%')"
            cmd.ExecuteNonQuery()
            tran.Commit()
            WriteLog("修改商铺名称", "原:" & OldDep & ",新:" & En.Department)
        Catch ex As Exception
            tran.Rollback()
            Throw
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

#End Region

End Class
