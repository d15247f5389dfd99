Imports Pool
Imports Solledex.DBData
Imports System.Web.HttpUtility
Partial Class MSSQLDB
    Implements iDBStore

#Region "车位节点"
    Public Function AddCarDepartment(ByVal En As CommonDepartment) As String Implements iDBStore.AddCarDepartment
        ' Single quotes are doubled because the name is placed inside N'...' literals in the batch
        ' below, so "A'B" is sent as "A''B".
        Dim SafeDep As String = Replace(En.Department, "'", "''")
        Dim RetVal As String = DBCommon.ExecuteScalar("insert into DepartmentCar(Department,DType,Did) values(N'" & SafeDep & "'," & CInt(En.DType) & ",N'" & SafeDep & Now.ToString & "') declare @ID numeric select @ID=SCOPE_IDENTITY()  Update DepartmentCar set Did=@ID where ID=@ID select @ID")
        ' The log is written only when the batch completed without throwing.
        WriteLog("新增车位子级", En.Department)
        Return RetVal
    End Function

    ''' <summary>
    ''' Node paths are stored as backslash-separated text in Department. This deletes the named node
    ''' and every node below it, along with their CarPlace rows, inside one transaction.
    ''' </summary>
    Public Sub DeleteCarDepartment(ByVal En As CommonDepartment) Implements iDBStore.DeleteCarDepartment
        Dim conn As Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As Common.DbTransaction = conn.BeginTransaction
        Dim comm As Common.DbCommand = conn.CreateCommand
        comm.Transaction = trans
        ' The single @Dep parameter serves both statements: only CommandText is reassigned, and
        ' the parameter collection stays on the command.
        Dim para As Common.DbParameter = comm.CreateParameter
        para.ParameterName = "@Dep"
        para.Value = En.Department
        para.DbType = DbType.String
        comm.Parameters.Add(para)

        Try
            ' CarPlace rows are removed first because they are found through the Did values of the
            ' matching DepartmentCar rows. Once those rows are gone, the subquery would match
            ' nothing. With @Dep = 'A\B', the rows 'A\B' and 'A\B\C' match, but 'A\BC' does not,
            ' since the pattern needs the backslash after the prefix.
            comm.CommandText = "delete from CarPlace where Department IN(select Did from DepartmentCar where Department=@Dep or Department like @Dep + '\%')"
            comm.ExecuteNonQuery()
            comm.CommandText = "delete from DepartmentCar where Department=@Dep or Department like @Dep + '\%'"
            comm.ExecuteNonQuery()
            ' The commit comes only after both deletes succeed. On any exception the rollback
            ' undoes both, the original error is rethrown, and no log is written.
            trans.Commit()
            WriteLog("删除车位", En.Department)
        Catch ex As Exception
            trans.Rollback()
            Throw
        Finally
            ' These objects are disposed on both the success and the failure path.
            comm.Dispose()
            trans.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns every car node, or only those whose path starts with the logged-on user's
    ''' CarPlaceName when that restriction is enabled. The "where 1=1" lets the optional condition
    ''' always begin with AND.
    ''' </summary>
    Public Function LoadCarDepartment() As DataTable Implements iDBStore.LoadCarDepartment
        Dim sql As String = "select * from DepartmentCar where 1=1 "
        If LogonUser.IsCarPlaceEnabled Then
            ' The pattern is a plain prefix match. For a name of 'X', it returns 'X', 'X\Y' and
            ' also 'XY'.
            sql &= " AND Department Like N'" & Replace(LogonUser.CarPlaceName, "'", "''") & "%'"
        End If

        ' Rows are sorted by the path text in descending order, not by ID.
        sql += " order by Department DESC"
        Return DBCommon.GetDatatable(sql)
    End Function

    ''' <summary>
    ''' Renames a node and rewrites the path prefix of all its descendants in one transaction.
    ''' CarPlace rows link to a node through Did, which does not change, so they need no update.
    ''' </summary>
    Public Sub UpdateCarDepartment(ByVal En As CommonDepartment, ByVal OldDep As String) Implements iDBStore.UpdateCarDepartment
        Dim conn As Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As Common.DbTransaction = conn.BeginTransaction
        Dim comm As Common.DbCommand = conn.CreateCommand
        comm.Transaction = trans
        Dim para As Common.DbParameter = comm.CreateParameter
        para.ParameterName = "@OldDep"
        para.Value = OldDep
        para.DbType = DbType.String
        comm.Parameters.Add(para)

        para = comm.CreateParameter
        para.ParameterName = "@NewDep"
        para.Value = En.Department
        para.DbType = DbType.String
        comm.Parameters.Add(para)

        Try
            ' STUFF swaps the first LEN(@OldDep) characters for @NewDep. With OldDep 'A\B' and
            ' NewDep 'A\Z', the row 'A\B\C' becomes STUFF('A\B\C',1,3,'A\Z') = 'A\Z\C'. The WHERE
            ' clause restricts the change to the node itself and paths under it followed by a
            ' backslash.
            comm.CommandText = "update DepartmentCar set Department=STUFF([Department],1,LEN(@OldDep),@NewDep)   where Department=@OldDep or Department like @OldDep + '\%'"
            comm.ExecuteNonQuery()
            trans.Commit()
            WriteLog("修改商铺名称", "原:" & OldDep & ",新:" & En.Department)
        Catch ex As Exception
            ' On failure the update is rolled back, the exception goes on to the caller, and no
            ' log entry is made.
            trans.Rollback()
            Throw
        Finally
            comm.Dispose()
            trans.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

#End Region

#Region "终端机节点"

    ''' <summary>
    ''' Mirrors AddCarDepartment for DepartmentTerminal: insert with a temporary Did, copy
    ''' SCOPE_IDENTITY into Did, and return the new ID through ExecuteScalar.
    ''' </summary>
    Public Function AddTerminalDepartment(ByVal En As CommonDepartment) As String Implements iDBStore.AddTerminalDepartment
        Dim SafeDep As String = Replace(En.Department, "'", "''")
        Dim RetVal As String = DBCommon.ExecuteScalar("insert into DepartmentTerminal(Department,DType,Did) values(N'" & SafeDep & "'," & CInt(En.DType) & ",N'" & SafeDep & Now.ToString & "') declare @ID numeric select @ID=SCOPE_IDENTITY()  Update DepartmentTerminal set Did=@ID where ID=@ID select @ID")
        WriteLog("新增控制器节点", En.Department)
        Return RetVal
    End Function

    ''' <summary>
    ''' Deletes a terminal node, its descendant nodes, and the Terminal rows that reference any of
    ''' them. Both deletes are sent as one batch inside a transaction.
    ''' </summary>
    Public Sub DeleteTerminalDepartment(ByVal En As CommonDepartment) Implements iDBStore.DeleteTerminalDepartment
        Dim conn As Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As Common.DbTransaction = conn.BeginTransaction
        Dim comm As Common.DbCommand = conn.CreateCommand
        comm.Transaction = trans
        Dim para As Common.DbParameter = comm.CreateParameter
        para.ParameterName = "@Dep"
        para.Value = En.Department
        para.DbType = DbType.String
        comm.Parameters.Add(para)

        Try
            ' Terminal rows go first because their Department column holds the Did of the owning
            ' node, which the subquery can resolve only while the DepartmentTerminal rows still
            ' exist.
            Dim Str As String = "delete from Terminal where Department In(select Did from DepartmentTerminal where Department=@Dep or Department like @Dep + '\%') delete from DepartmentTerminal where  Department=@Dep or Department like @Dep + '\%'"
            comm.CommandText = Str
            comm.ExecuteNonQuery()
            trans.Commit()
            WriteLog("删除终端机节点", En.Department)
        Catch ex As Exception
            trans.Rollback()
            Throw
        Finally
            comm.Dispose()
            trans.Dispose()
            conn.Dispose()
            conn = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Builds one tree table from three row sets joined with UNION ALL. Nodes keep their stored
    ''' path and DType. Terminals get DType 2 and the path node + '\' + TerminalName. Doors get
    ''' DType 3 and the path node + '\' + TerminalName + '\' + DoorName. For terminal and door rows,
    ''' both ID and Did carry the TerminalID or DoorID.
    ''' </summary>
    Public Function LoadTerminalDepartment() As DataTable Implements iDBStore.LoadTerminalDepartment
        ' The left join keeps terminals that have no matching node. Under SQL Server's default
        ' null concatenation, the built path for such a terminal is NULL.
        Dim sql As String = "select ID, Department,DType,Did from DepartmentTerminal  union all select TerminalID AS ID, (DepartmentTerminal.Department + '\' + TerminalName) as Department,2 as DType,TerminalID as Did from Terminal left join DepartmentTerminal ON DepartmentTerminal.Did=Terminal.Department "
        If LogonUser.IsTerminalEnabled Then
            ' This WHERE belongs only to the terminal SELECT, so _Ter_FindStr filters terminal
            ' rows and leaves the node and door rows untouched. Because it follows "where 1=1 ",
            ' it must begin with a connective such as AND.
            sql += " where 1=1 " & _Ter_FindStr
        End If
        ' The final ORDER BY sorts the whole union by the Department path column in descending
        ' order.
        sql += " union all select DoorID AS ID, (DepartmentTerminal.Department + '\' + TerminalName + '\'  + DoorName) as Department,3 as DType,DoorID as Did from Terminal inner join Door On Terminal.TerminalID=Door.TerminalID   left join DepartmentTerminal ON DepartmentTerminal.Did=Terminal.Department order by Department DESC"
        Return DBCommon.GetDatatable(sql)
    End Function

    ''' <summary>
    ''' Identical to LoadTerminalDepartment, except the door rows are limited to the given door
    ''' type. Node and terminal rows are returned whatever DoorT is.
    ''' </summary>
    Public Function LoadTerminalDepartmentByDoorType(ByVal DoorT As TypeOfDoor) As DataTable Implements iDBStore.LoadTerminalDepartmentByDoorType
        Dim sql As String = "select ID, Department,DType,Did from DepartmentTerminal  union all select TerminalID AS ID, (DepartmentTerminal.Department + '\' + TerminalName) as Department,2 as DType,TerminalID as Did from Terminal left join DepartmentTerminal ON DepartmentTerminal.Did=Terminal.Department "
        If LogonUser.IsTerminalEnabled Then
            sql += " where 1=1 " & _Ter_FindStr
        End If
        ' DoorT is embedded as its integer value, so the branch keeps only doors whose DoorType
        ' equals CInt(DoorT).
        sql += " union all select DoorID AS ID, (DepartmentTerminal.Department + '\' + TerminalName + '\'  + DoorName) as Department,3 as DType,DoorID as Did from Terminal inner join Door On Terminal.TerminalID=Door.TerminalID   left join DepartmentTerminal ON DepartmentTerminal.Did=Terminal.Department where Door.DoorType=" & CInt(DoorT) & "order by Department DESC"
        Return DBCommon.GetDatatable(sql)
    End Function

    ''' <summary>
    ''' Renames a terminal node and every descendant path with the same STUFF prefix rewrite as
    ''' UpdateCarDepartment. Terminal and door paths in the load methods are assembled at query
    ''' time, so they pick up the new name without being updated here.
    ''' </summary>
    Public Sub UpdateTerminalDepartment(ByVal En As CommonDepartment, ByVal OldDep As String) Implements iDBStore.UpdateTerminalDepartment
        Dim conn As Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As Common.DbTransaction = conn.BeginTransaction
        Dim comm As Common.DbCommand = conn.CreateCommand
        comm.Transaction = trans
        Dim para As Common.DbParameter = comm.CreateParameter
        para.ParameterName = "@OldDep"
        para.Value = OldDep
        para.DbType = DbType.String
        comm.Parameters.Add(para)

        para = comm.CreateParameter
        para.ParameterName = "@NewDep"
        para.Value = En.Department
        para.DbType = DbType.String
        comm.Parameters.Add(para)

        Try
            comm.CommandText = "update DepartmentTerminal set Department=STUFF([Department],1,LEN(@OldDep),@NewDep)   where Department=@OldDep or Department like @OldDep + '\%'"
            comm.ExecuteNonQuery()
            trans.Commit()
            WriteLog("修改终端机节点名称", "原:" & OldDep & ",新:" & En.Department)
        Catch ex As Exception
            trans.Rollback()
            Throw
        Finally
            comm.Dispose()
            trans.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Inserts one House row from a parameterised command and runs no transaction. The connection
    ''' is closed even on failure, and the log is written only after the insert succeeds.
    ''' </summary>
    Public Sub AddHouse(ByVal En As House) Implements iDBStore.AddHouse
        Dim sql As String = "insert into House(HNo,Department,DepType,HSize,OwnerName,OwnerPhone,HStyle,HJFDate,HLife,HFeeRatio,HRentState,Note,FamilyPhone,Email,FullName,ShortName,Products,WorkTimeBegin,WorkTimeEnd,BossName,BossPhone) values (@HNo,@Department,@DepType,@HSize,@OwnerName,@OwnerPhone,@HStyle,@HJFDate,@HLife,@HFeeRatio,@HRentState,@Note,@FamilyPhone,@Email,@FullName,@ShortName,@Products,@WorkTimeBegin,@WorkTimeEnd,@BossName,@BossPhone)"
        Dim conn As Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim comm As Common.DbCommand = conn.CreateCommand
        Try
            ' CreateHousePara adds the 21 named parameters that this insert's VALUES list refers
            ' to.
            CreateHousePara(comm, En)
            comm.CommandText = sql
            comm.ExecuteNonQuery()
        Finally
            comm.Dispose()
            conn.Close()
        End Try
        WriteLog("新增住宅", En.Department)
    End Sub

    ''' <summary>
    ''' Deletes a single House row by ID. The ID is a ULong formatted as digits; Department is used
    ''' only for the log text.
    ''' </summary>
    Public Sub DeleteHouse(ByVal ID As ULong, ByVal Department As String) Implements iDBStore.DeleteHouse
        Dim conn As Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As Common.DbTransaction = conn.BeginTransaction
        Dim comm As Common.DbCommand = conn.CreateCommand
        comm.Transaction = trans
        Try
            comm.CommandText = "delete from House where ID=" & ID.ToString
            comm.ExecuteNonQuery()
            trans.Commit()
            WriteLog("删除住宅", Department)
        Catch ex As Exception
            trans.Rollback()
            Throw
        Finally
            comm.Dispose()
            trans.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

#Region "获取住宅列表"
    ''' <summary>
    ''' Returns one page of House rows for DepType, filtered by FindStr, and sets TotalCount to the
    ''' number of rows that match the filter. Paging is keyset-based on ascending House.ID rather
    ''' than row offsets. FindStr is appended directly after "DepType=n", so it must be empty or
    ''' begin with a connective such as AND.
    ''' </summary>
    Public Function LoadHousePageExetutor(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal DepType As Integer) As DataTable
        Dim ds As New DataSet
        Dim conn As Common.DbConnection = Pool.DBFactory.CreateConnection
        Dim sql As String = "SELECT TOP " & PageSize & " House.ID,HNo,DepartmentHouse.Department,House.Department as Did,DepType,HSize,OwnerName,OwnerPhone,HStyle,HJFDate,HLife,HFeeRatio,HRentState,House.Note,FamilyPhone,Email,FullName,ShortName,Products,WorkTimeBegin,WorkTimeEnd,BossName,BossPhone,Fee.Note as FName,"
        ' HRentState 0 shows as '自住' and 1 as '出租'; any other value gives an empty string.
        sql += " (case HRentState when 0 then '自住' when 1 then '出租' else '' end) as HRentStateString, "
        ' feeMoney is HSize × FValue × the whole months counted from the latest fee expiry, or
        ' from HJFDate when there is no fee record, up to today. With HSize 80, FValue 2 and three
        ' month boundaries crossed, it is 80 × 2 × 3 = 480. A future endDate gives a negative
        ' month count.
        sql += " df.endDate,House.HSize *(Fee.FValue)*(DATEDIFF(MONTH,isnull(df.endDate,House.HJFDate),GETDATE())) feeMoney, "
        sql += " DATEDIFF(MONTH,isnull(df.endDate,House.HJFDate),GETDATE()) as feeMoneyCC "
        sql += " FROM [House] left join DepartmentHouse ON DepartmentHouse.Did=House.Department "
        ' DepType 0 takes fee rates from FeeHouse and DepType 1 from FeeCompany, always under the
        ' alias Fee that the select list uses.
        Select Case DepType
            Case 0
                sql += " left join FeeHouse Fee On House.HFeeRatio=Fee.FID"
            Case 1
                sql += " left join FeeCompany Fee On House.HFeeRatio=Fee.FID"
        End Select
        ' df holds the latest ExpireDate per HouseID from DetailFeeOwner, so each House row joins
        ' to at most one df row.
        sql += " left join (select HouseID,MAX(ExpireDate) as endDate from DetailFeeOwner group by HouseID) df on [House].ID=df.HouseID"
        Select Case CurrentPage
            ' Pages 0 and 1 both return the first PageSize matching rows.
            Case 0, 1
                sql += " WHERE DepType=" & DepType & FindStr & " ORDER BY House.ID ASC"
            Case Else
                ' To skip earlier pages, the query takes the first (CurrentPage-1)×PageSize
                ' matching IDs, finds their maximum, and returns the next PageSize rows above it.
                ' Page 3 with size 20 takes TOP 40 and returns up to 20 rows with a larger ID. The
                ' filter is repeated inside and outside so both follow the same row set. With no
                ' matching rows, MAX is NULL and the page comes back empty.
                sql += " WHERE DepType=" & DepType & " AND House.ID>(SELECT MAX(ID) FROM  (SELECT TOP " & (CurrentPage - 1) * PageSize & " ID FROM House left join (select HouseID,MAX(ExpireDate) as endDate from DetailFeeOwner group by HouseID) df on House.ID=df.HouseID WHERE DepType=" & DepType & FindStr & " ORDER BY ID ASC) as T) " & FindStr & " ORDER BY House.ID ASC"
        End Select
        Dim coms As Common.DbCommand = conn.CreateCommand
        ' The count uses the same df join and filter, so FindStr may reference df.endDate here
        ' too. TotalCount covers all matching rows, not just the current page.
        coms.CommandText = "SELECT COUNT(*) From House left join (select HouseID,MAX(ExpireDate) as endDate from DetailFeeOwner group by HouseID) df on House.ID=df.HouseID where DepType=" & DepType & FindStr
        Try
            conn.Open()
            ' The scalar result is converted implicitly to Integer for the ByRef TotalCount.
            TotalCount = coms.ExecuteScalar
            ' Fill runs on the connection already opened for the count, so both queries share one
            ' connection.
            Dim dbda As Common.DbDataAdapter = DBFactory.CreateDataAdapter(sql, conn)
            dbda.Fill(ds)
            sql = Nothing
        Finally
            If conn.State <> ConnectionState.Closed Then conn.Close()
            conn.Dispose() : conn = Nothing
        End Try
        ' The adapter produces a single result set, which is returned as the page.
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Applies PatchHouseFindstr to FindStr for the House table, then runs the shared pager with
    ''' DepType 0 (FeeHouse rates). Obj is not used.
    ''' </summary>
    Public Function LoadHousePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, Optional ByVal Obj As Object = Nothing) As DataTable Implements iDBStore.LoadHousePage
        PatchHouseFindstr(FindStr, "House")
        Return LoadHousePageExetutor(CurrentPage, PageSize, FindStr, TotalCount, 0)
    End Function

    ''' <summary>
    ''' Same as LoadHousePage, but with PatchCompanyFindstr and DepType 1, so the fee join uses
    ''' FeeCompany.
    ''' </summary>
    Public Function LoadCompanyPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable Implements iDBStore.LoadCompanyPage
        PatchCompanyFindstr(FindStr, "House")
        Return LoadHousePageExetutor(CurrentPage, PageSize, FindStr, TotalCount, 1)
    End Function
#End Region

    ''' <summary>
    ''' Updates every House row whose Department equals the entity's Department, not a row chosen by
    ''' ID. HNo, Department and DepType are bound as parameters but never assigned, so those columns
    ''' stay unchanged.
    ''' </summary>
    Public Sub UpdateHouse(ByVal En As House) Implements iDBStore.UpdateHouse
        Dim conn As Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim comm As Common.DbCommand = conn.CreateCommand
        CreateHousePara(comm, En)
        Dim Str As String = "update House set  HSize=@HSize,OwnerName=@OwnerName,OwnerPhone=@OwnerPhone,HStyle=@HStyle,HJFDate=@HJFDate,HLife=@HLife,HFeeRatio=@HFeeRatio,HRentState=@HRentState,Note=@Note,FamilyPhone=@FamilyPhone,Email=@Email, FullName=@FullName,ShortName=@ShortName,Products=@Products,WorkTimeBegin=@WorkTimeBegin,WorkTimeEnd=@WorkTimeEnd,BossName=@BossName,BossPhone=@BossPhone   where Department=@Department"
        Try
            comm.CommandText = Str
            comm.ExecuteNonQuery()
        Finally
            comm.Dispose()
            conn.Close()
        End Try
        WriteLog("修改住宅", En.Department)
    End Sub

    ''' <summary>
    ''' Returns the first House row for the given Department with only HNo, Department, DepType,
    ''' HFeeRatio and HRentState filled in, or Nothing when no row matches. The other House
    ''' properties keep their defaults.
    ''' </summary>
    Public Function GetHouse(ByVal Department As String) As House Implements iDBStore.GetHouse
        Dim dt As New DataTable
        Using conn As Common.DbConnection = DBFactory.CreateConnection
            Dim da As Common.DbDataAdapter = DBFactory.CreateDataAdapter("select top 1 HNo,Department,DepType,HFeeRatio,HRentState from House where Department=@Department", conn)
            Dim para As Common.DbParameter = da.SelectCommand.CreateParameter
            para.ParameterName = "@Department"
            para.DbType = DbType.String
            para.Value = Department
            da.SelectCommand.Parameters.Add(para)
            ' The connection is left closed, so the data adapter opens it for the fill and closes
            ' it afterwards. Using then disposes it.
            da.Fill(dt)
        End Using
        If dt.Rows.Count = 0 Then Return Nothing
        Dim En As New House
        En.HouseNo = dt.Rows(0)("HNo").ToString
        En.Department = dt.Rows(0)("Department").ToString
        ' DepType is converted without a DBNull check, so a NULL in that column makes CInt throw.
        En.DepType = CInt(dt.Rows(0)("DepType"))
        ' A NULL fee ratio or rent state leaves the property at its default value.
        If Not IsDBNull(dt.Rows(0)("HFeeRatio")) Then En.FeeRatio = CInt(dt.Rows(0)("HFeeRatio"))
        If Not IsDBNull(dt.Rows(0)("HRentState")) Then En.RentState = CInt(dt.Rows(0)("HRentState"))
        Return En
    End Function

    ''' <summary>
    ''' Adds every parameter that AddHouse and UpdateHouse refer to, matching them by name. A
    ''' statement that does not use some of them simply leaves those unused.
    ''' </summary>
    Private Sub CreateHousePara(ByRef cmd As Common.DbCommand, ByVal En As DBData.House)
        Dim para As Common.DbParameter
        para = cmd.CreateParameter
        para.ParameterName = "@HNo"
        para.Value = En.HouseNo
        para.DbType = DbType.String
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Department"
        para.Value = En.Department
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.Int32
        para.ParameterName = "@DepType"
        para.Value = CInt(En.DepType)
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.Double
        para.ParameterName = "@HSize"
        para.Value = En.HouseSize
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@OwnerName"
        para.Value = En.OwnerName
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@OwnerPhone"
        para.Value = En.OwnerPhone
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@HStyle"
        para.Value = En.HouseStyle
        cmd.Parameters.Add(para)

        ' HJFDate is typed as Date, so only the date part of JFDate is stored.
        para = cmd.CreateParameter
        para.DbType = DbType.Date
        para.ParameterName = "@HJFDate"
        ' An unset (default) JFDate is sent as DBNull, so the column becomes NULL rather than
        ' holding a default date.
        If En.JFDate = Nothing Then
            para.Value = DBNull.Value
        Else
            para.Value = En.JFDate
        End If

        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@HLife"
        para.Value = En.HouseLife
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.Int32
        para.ParameterName = "@HFeeRatio"
        para.Value = En.FeeRatio
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.Int32
        para.ParameterName = "@HRentState"
        para.Value = En.RentState
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Note"
        para.Value = En.Note
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@FamilyPhone"
        para.Value = En.FamilyPhone
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Email"
        para.Value = En.Email
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@FullName"
        para.Value = En.FullName
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@ShortName"
        para.Value = En.ShortName
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Products"
        para.Value = En.Products
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.DateTime
        para.ParameterName = "@WorkTimeBegin"
        ' The work times follow the same rule: a default value is stored as NULL, and anything
        ' else is sent as a DateTime.
        If En.WorkTimeBegin = Nothing Then
            para.Value = DBNull.Value
        Else
            para.Value = En.WorkTimeBegin
        End If
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.DateTime
        para.ParameterName = "@WorkTimeEnd"
        If En.WorkTimeEnd = Nothing Then
            para.Value = DBNull.Value
        Else
            para.Value = En.WorkTimeEnd
        End If
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@BossName"
        para.Value = En.BossName
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@BossPhone"
        para.Value = En.BossPhone
        cmd.Parameters.Add(para)
    End Sub

    ''' <summary>
    ''' Inserts one CarPlace row with parameters built by CreateCarPlacePara. There is no
    ''' transaction, the connection is closed in Finally, and the log is written only after the
    ''' insert succeeds.
    ''' </summary>
    Public Sub AddCarPlace(ByVal En As CarPlace) Implements iDBStore.AddCarPlace
        Dim sql As String = "insert into CarPlace(PlaceNo,Department,HSize,OwnerName,OwnerPhone,HStyle,HJFDate,HLife,HFeeRatio,HRentState,Note,CarNo,CarStyle,CarColor,CarUserName,CarUserPhone,CarUserEmail,CardNo,CardState,CardExpireDate) values (@PlaceNo,@Department,@HSize,@OwnerName,@OwnerPhone,@HStyle,@HJFDate,@HLife,@HFeeRatio,@HRentState,@Note,@CarNo,@CarStyle,@CarColor,@CarUserName,@CarUserPhone,@CarUserEmail,@CardNo,@CardState,@CardExpireDate)"
        Dim conn As Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim comm As Common.DbCommand = conn.CreateCommand
        Try
            CreateCarPlacePara(comm, En)
            comm.CommandText = sql
            comm.ExecuteNonQuery()
        Finally
            comm.Dispose()
            conn.Close()
        End Try
        WriteLog("新增车位", En.Department)
    End Sub

    ''' <summary>
    ''' Returns one page of car places, filtered by FindStr after PatchCarPlaceFindstr, and sets
    ''' TotalCount. It uses the same keyset paging on ascending CarPlace.ID as the House pager. The
    ''' car, user and contact columns come from the Persons row whose CarPlaceNo equals the place
    ''' number, so a place linked to several people appears once per person.
    ''' </summary>
    Public Function LoadCarPlacePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable Implements iDBStore.LoadCarPlacePage
        Dim ds As New DataSet
        Dim conn As Common.DbConnection = DBFactory.CreateConnection
        PatchCarPlaceFindstr(FindStr, "CarPlace")
        Dim sql As String = String.Empty
        sql = "SELECT TOP " & PageSize & " CarPlace.ID,PlaceNo,DepartmentCar.Department,CarPlace.Department as Did,HSize,OwnerName,OwnerPhone,HStyle,HJFDate,HLife,HFeeRatio,HRentState,CarPlace.Note,CarPlace.CarNo,Persons.CarStyle,Persons.CarColor,Persons.UserName as CarUserName,Persons.PersonalPhone as CarUserPhone,Persons.Email as CarUserEmail, FeeCar.Note as FName,  " & _
        " (case HRentState when 0 then '自用' when 1 then '出租' else '' end) as HRentStateString, (case Persons.CarStyle when 0 then '小型车' when 1 then '中型车' when 2 then '大型车' when 3 then '电动车' when 4 then '摩托车' else '' end) as CarStyleString "

        ' The fee rate becomes a monthly amount: FValue is divided by 1, 3 or 12 (FCountUnit 0, 1
        ' or 2) and then by FCountNumber, and the result is multiplied by the months since the
        ' last expiry or HJFDate. FValue 300 with unit 1 and count 1 gives 100 per month, so 4
        ' months gives 400. A unit outside 0 to 2 produces a zero divisor.
        sql += ",df.endDate,(FeeCar.FValue/case FeeCar.FCountUnit when 0 then 1 when 1 then 3 when 2 then 12 else 0 end/FeeCar.FCountNumber) * DATEDIFF(MONTH,isnull(df.endDate,CarPlace.HJFDate),GETDATE()) AS feeMoney "
        sql += ",DATEDIFF(MONTH,isnull(df.endDate,CarPlace.HJFDate),GETDATE()) as feeMoneyCC"
        sql += " FROM [CarPlace] LEFT JOIN FeeCar ON CarPlace.HFeeRatio=FeeCar.FID  left join DepartmentCar ON DepartmentCar.Did=CarPlace.Department  left join Persons ON Persons.CarPlaceNo=CarPlace.PlaceNo "
        ' The latest expiry is taken from DetailFeeStaticCar, keyed by the Persons id linked to
        ' the place, not by the CarPlace ID.
        sql += " left join (select HouseID,MAX(ExpireDate) as endDate from DetailFeeStaticCar group by HouseID) df on df.HouseID=Persons.id and Persons.CarPlaceNo=CarPlace.PlaceNo"
        Select Case CurrentPage
            Case 0, 1
                sql += " WHERE  1=1 " & FindStr & " ORDER BY CarPlace.ID ASC"
            Case Else
                ' The inner skip query and the count repeat the Persons and df joins, so FindStr
                ' can reference those columns in every part of the paging.
                sql += " WHERE 1=1 AND CarPlace.ID>(SELECT MAX(ID) FROM  (SELECT TOP " & (CurrentPage - 1) * PageSize & " CarPlace.ID FROM CarPlace left join Persons ON Persons.CarPlaceNo=CarPlace.PlaceNo left join (select HouseID,MAX(ExpireDate) as endDate from DetailFeeStaticCar group by HouseID) df on df.HouseID=Persons.id and Persons.CarPlaceNo=CarPlace.PlaceNo WHERE 1=1 " & FindStr & " ORDER BY ID ASC) as T) " & FindStr & " ORDER BY CarPlace.ID ASC"
        End Select
        Dim coms As Common.DbCommand = conn.CreateCommand
        coms.CommandText = "SELECT COUNT(*) From CarPlace left join Persons ON Persons.CarPlaceNo=CarPlace.PlaceNo left join (select HouseID,MAX(ExpireDate) as endDate from DetailFeeStaticCar group by HouseID) df on df.HouseID=Persons.id and Persons.CarPlaceNo=CarPlace.PlaceNo Where 1=1 " & FindStr
        Try
            conn.Open()
            ' TotalCount counts joined rows, so a place with several linked people is counted once
            ' for each of them.
            TotalCount = coms.ExecuteScalar
            Dim dbda As Common.DbDataAdapter = DBFactory.CreateDataAdapter(sql, conn)
            dbda.Fill(ds)
            sql = Nothing
        Finally
            If conn.State <> ConnectionState.Closed Then conn.Close()
            conn.Dispose() : conn = Nothing
        End Try
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Returns True when at least one CarPlace row has this PlaceNo. Quotes are doubled because the
    ''' value sits inside an N'...' literal.
    ''' </summary>
    Public Function IsExistCarPlaceNo(ByVal PlaceNo As String) As Boolean Implements iDBStore.IsExistCarPlaceNo
        If DBCommon.ExecuteScalar("select count(*) from CarPlace where PlaceNo=N'" & Replace(PlaceNo, "'", "''") & "'") > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub UpdateCarPlace(ByVal En As CarPlace, ByVal OwnerID As ULong) Implements iDBStore.UpdateCarPlace
        Dim conn As Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim comm As Common.DbCommand = conn.CreateCommand
        CreateCarPlacePara(comm, En)
        Dim Str As String = "update CarPlace set  HSize=@HSize,OwnerName=@OwnerName,OwnerPhone=@OwnerPhone,HStyle=@HStyle,HJFDate=@HJFDate,HLife=@HLife,HFeeRatio=@HFeeRatio,HRentState=@HRentState,Note=@Note,CarNo=@CarNo,CarStyle=@CarStyle,CarColor=@CarColor, CarUserName=@CarUserName,CarUserPhone=@CarUserPhone,CarUserEmail=@CarUserEmail,CardNo=@CardNo,CardState=@CardState,CardExpireDate=@CardExpireDate   where PlaceNo=@PlaceNo"
        Try
            comm.CommandText = Str
            comm.ExecuteNonQuery()
            ' An empty or Nothing CarNo detaches the place from every person that pointed at it by
            ' setting their CarPlaceNo to an empty string.
            If String.IsNullOrEmpty(En.CarNo) Then
                comm.CommandText = "Update Persons set CarPlaceNo='' where CarPlaceNo=@PlaceNo"
                comm.ExecuteNonQuery()
            Else
                ' Otherwise only the person with OwnerID is pointed at this place. Any other
                ' person already linked to it keeps the link.
                comm.CommandText = "Update Persons set CarPlaceNo=@PlaceNo where ID=" & OwnerID.ToString()
                comm.ExecuteNonQuery()
            End If
        Finally
            comm.Dispose()
            conn.Close()
        End Try
        WriteLog("修改车位", En.Department)
    End Sub

End Class
