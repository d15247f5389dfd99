Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Pool
Imports Pool.Tools
Imports System.Data.Common
Imports Solledex.DBData
Imports Solledex.UserData
Imports Solledex.Para

Partial Friend Class MSSQLDB
    Implements iDBStore

#Region "实时图象颜色控制"
    ''' <summary>
    ''' Builds one summary row per fee source for the date range and then appends a grand-total row.
    ''' The range test compares AddDate formatted with SQL Server style 112 (yyyymmdd) as text, so
    ''' the bounds from DateTimeToSQLString must come out in the same digit form for BETWEEN to
    ''' select the intended days.
    ''' </summary>
    Public Function LoadAllFeeSum(Dt1 As Date, Dt2 As Date) As DataTable Implements iDBStore.LoadAllFeeSum
        Dim StrDt1, StrDt2 As String
        StrDt1 = DateTimeToSQLString(Dt1, DateType.Normal)
        StrDt2 = DateTimeToSQLString(Dt2, DateType.Normal)
        Dim Stradd As String = " convert(varchar(10),AddDate,112) between '" & StrDt1 & "' AND '" & StrDt2 & "'"
        ' UNION stacks the seven fixed sources and then one row per remaining feeStyle from
        ' VDetaiFeeCommon, because of the GROUP BY. The two single-style branches are aggregates
        ' without GROUP BY, so they always return a row: Count 0 and NULL Amount when nothing
        ' matches. All branches share Stradd, so every source uses the same date window.
        Dim dt As DataTable = DBCommon.GetDatatable("select '物业缴费' as ModuleName, count(*) as Count,Sum(Amount) as Amount,Max(AddDate) as MaxDate,Max(Amount) as MaxOne " & _
                                           " from DetailFeeOwner where " & Stradd & _
                                           " union select '停车缴费',count(*) as Count,Sum(Amount) as Amount,Max(AddDate) as MaxDate,Max(Amount) as MaxOne " & _
                                           " from DetailFeeStaticCar where " & Stradd & _
                                           " union select '临时车辆缴费',count(*) as Count,Sum(Amount) as Amount,Max(AddDate) as MaxDate,Max(Amount) as MaxOne " & _
                                           " from DetailFeeTempCar where " & Stradd & _
                                           " union select '水费',count(*) as Count,Sum(Amounttotal) as Amount,Max(AddDate) as MaxDate,Max(Amounttotal) as MaxOne" & _
                                           " from DetailFeeOwnerWater where " & Stradd & _
                                           " union select '电费',count(*) as Count,Sum(Amounttotal) as Amount,Max(AddDate) as MaxDate,Max(Amounttotal) as MaxOne" & _
                                           " from DetailFeeOwnerpower where " & Stradd & _
                                           " union select '公摊水费',count(*) as Count,Sum(fcFee) as Amount,Max(AddDate) as MaxDate,Max(fcFee) as MaxOne" & _
                                           " from VDetaiFeeCommon where feeStyle='0' and " & Stradd & _
                                           " union select '公摊电费',count(*) as Count,Sum(fcFee) as Amount,Max(AddDate) as MaxDate,Max(fcFee) as MaxOne" & _
                                           " from VDetaiFeeCommon where feeStyle='1' and " & Stradd & _
                                           " union select feeStyle,count(*) as Count,Sum(fcFee) as Amount,Max(AddDate) as MaxDate,Max(fcFee) as MaxOne" & _
                                           " from VDetaiFeeCommon where feeStyle!='0' and feeStyle!='1' and " & Stradd & _
                                           " group by feeStyle")
        ' Running sum of every module's Amount, which becomes the total row. It is a Double
        ' despite its name.
        Dim dbName As Double = 0
        Dim row As DataRow
        For Each row In dt.Rows
            ' Empty sources give a NULL Sum. These cells are replaced with 0 so the caller sees a
            ' number, and they add nothing to the total. For example, amounts 100, NULL and 50
            ' become 100, 0 and 50, and the total is 150.
            If row("Amount") Is System.DBNull.Value Then
                row("Amount") = 0
            Else
                dbName += row("Amount")
            End If
        Next
        ' The appended total row fills only ModuleName and Amount, so Count, MaxDate and MaxOne
        ' stay DBNull in that last row.
        row = dt.NewRow
        row("ModuleName") = "合计"
        row("Amount") = dbName
        dt.Rows.Add(row)
        Return dt
    End Function

#Region "实时图象事件设置控制"
    ''' <summary>
    ''' Replaces the whole event-to-color mapping with the dictionary's contents and returns how
    ''' many rows were inserted. An empty dictionary leaves the table empty and returns 0.
    ''' </summary>
    Public Function UpdateRealtimeImageEventColor(lst As Generic.Dictionary(Of Integer, Integer)) As Integer Implements iDBStore.UpdateRealtimeImageEventColor
        Dim iReturnValue As Integer
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        DBConnection.Open()
        Dim DBTrans As DbTransaction = DBConnection.BeginTransaction
        Dim DBCommand As DbCommand
        DBCommand = DBConnection.CreateCommand
        DBCommand.Transaction = DBTrans
        Try
            ' TRUNCATE runs inside the transaction, so on SQL Server a failure in any later insert
            ' rolls the old mapping back as well, instead of leaving an empty table.
            DBCommand.CommandText = "truncate table [EventColor]"
            DBCommand.ExecuteNonQuery()

            For Each item As KeyValuePair(Of Integer, Integer) In lst
                ' Each key becomes EventCode and each value becomes ColorCode. Both are integers,
                ' so they are concatenated directly into the statement.
                DBCommand.CommandText = "INSERT INTO [EventColor](EventCode,ColorCode) VALUES(" & item.Key & "," & item.Value & ")"
                iReturnValue += DBCommand.ExecuteNonQuery()
            Next
            DBTrans.Commit()
        Catch ex As Exception
            ' Any failing insert undoes the truncate and all earlier inserts, and then the
            ' exception goes back to the caller.
            DBTrans.Rollback()
            Throw ex
        Finally
            DBCommand = Nothing
            DBTrans.Dispose()

            DBConnection.Close()
            DBConnection.Dispose()
            DBConnection = Nothing
        End Try
        Return iReturnValue
    End Function
    ''' <summary>
    ''' Reads the whole EventColor table back into the form that UpdateRealtimeImageEventColor
    ''' writes.
    ''' </summary>
    Public Function LoadRealtimeImageEventColor() As Generic.Dictionary(Of Integer, Integer) Implements iDBStore.LoadRealtimeImageEventColor
        Dim lst As New Generic.Dictionary(Of Integer, Integer)
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        DBConnection.Open()
        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        DBCommand.CommandText = "SELECT * FROM [EventColor] "
        Dim reader As DbDataReader = DBCommand.ExecuteReader
        While reader.Read()
            ' Dictionary.Add throws if two rows share an EventCode. The Object values from the
            ' reader are converted implicitly to Integer.
            lst.Add(reader("EventCode"), reader("ColorCode"))
        End While
        reader.Close()
        reader = Nothing
        DBCommand.Dispose()
        ' Dispose also closes the connection, so no separate Close call is made here.
        DBConnection.Dispose()
        DBConnection = Nothing
        Return lst
    End Function
#End Region
#End Region

#Region "系统日志"
    ''' <summary>
    ''' Deletes the given log IDs one statement at a time within a single transaction, so either all
    ''' of them go or none do. The affected-row total is gathered but not returned.
    ''' </summary>
    Public Sub DeleteSystemLog(IDList As List(Of ULong)) Implements iDBStore.DeleteSystemLog
        Dim iReturnValue As Integer = 0
        Dim dbConnection As DbConnection = DBFactory.CreateConnection
        dbConnection.Open()
        Dim dbTransaction As DbTransaction = dbConnection.BeginTransaction
        Dim dbCommand As DbCommand = dbConnection.CreateCommand
        dbCommand.Transaction = dbTransaction
        Try
            For i = 0 To IDList.Count - 1
                dbCommand.CommandText = "DELETE  FROM [SystemLog] WHERE ID=" & IDList(i)
                iReturnValue += dbCommand.ExecuteNonQuery()
            Next
            dbTransaction.Commit()
            ' The log entry is written only after the commit succeeds and reports the number of
            ' IDs requested, not the number of rows actually deleted.
            Func.WriteLog("删除系统日志", "成功.数量:" & IDList.Count.ToString)
        Catch ex As Exception
            dbTransaction.Rollback()
            Throw ex
        Finally
            dbCommand.Transaction = Nothing
            dbCommand = Nothing
            dbTransaction.Dispose()
            dbConnection.Close()
            dbConnection.Dispose()
            dbConnection = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Returns one page of log rows, newest ID first, and sets TotalCount through ByRef. FindStr is
    ''' appended after "WHERE 1=1", so it has to be empty or start with " AND ..."; it is also
    ''' applied again in the outer query of later pages.
    ''' </summary>
    Public Function LoadSystemLogPage(CurrentPage As Integer, PageSize As Integer, FindStr As String, ByRef TotalCount As Integer, Obj As Object) As DataTable Implements iDBStore.LoadSystemLogPage
        Dim ds As DataSet = New DataSet
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        Dim pageSql As String = String.Empty
        Select Case CurrentPage
            Case 1
                ' The first page needs no offset, so it simply takes the top PageSize IDs in
                ' descending order.
                pageSql = pageSql & "SELECT TOP " & PageSize & " * FROM [SystemLog] WHERE 1=1 " & FindStr & " ORDER BY SystemLog.ID DESC"
            Case Else
                ' Later pages skip earlier rows by ID rather than by row number. For page 3 with
                ' size 20, the inner query takes the top 40 matching IDs, MIN gives the
                ' 40th-highest ID, and the outer query takes the next 20 IDs below it. This
                ' depends on ID being unique and ordered.
                pageSql = pageSql & "SELECT TOP " & PageSize & " * FROM [SystemLog] " & " WHERE ID<(SELECT MIN(ID) FROM  (SELECT TOP " & ((CurrentPage - 1) * PageSize) & " ID FROM SystemLog WHERE 1=1 " & FindStr & " ORDER BY ID DESC) as T) " & FindStr & " ORDER BY SystemLog.ID DESC"
        End Select

        '取记录总数量
        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        DBCommand.CommandText = "SELECT COUNT(*) From SystemLog"
        ' The count uses the same filter as the page, but only adds "Where 1=1" when a filter
        ' exists, so the plain count stays valid SQL.
        If Not String.IsNullOrEmpty(FindStr) Then
            DBCommand.CommandText &= " Where 1=1 " & FindStr
        End If
        ' The connection is opened only for the count and then closed. Fill opens and closes a
        ' closed connection by itself, so the page query still runs after this.
        DBConnection.Open()
        Try
            TotalCount = DBCommand.ExecuteScalar
        Finally
            DBConnection.Close()
        End Try
        DBFactory.CreateDataAdapter(pageSql, DBConnection).Fill(ds)
        pageSql = Nothing
        DBConnection.Dispose()
        DBConnection = Nothing
        Return ds.Tables(0)
    End Function
#End Region

#Region "角色/权限"
    ''' <summary>
    ''' Returns Roles rows. As with the log page, FindStr has to be empty or begin with " AND ".
    ''' </summary>
    Public Function LoadRoles(Optional FindStr As String = "") As DataTable Implements iDBStore.LoadRoles
        Dim sql As String = "SELECT * FROM [Roles] WHERE 1=1  " & FindStr
        Return DBCommon.GetDatatable(sql)
    End Function

    Public Function LoadRolesAccessionByRoleID(RoleID As Integer) As DataTable Implements iDBStore.LoadRolesAccessionByRoleID
        Dim sql As String = "SELECT * FROM [RoleAccession] WHERE RoleID=" & RoleID
        Return DBCommon.GetDatatable(sql)
    End Function

    ''' <summary>
    ''' Deletes each role together with its access rows and department limits, and moves users of
    ''' that role to RoleID 0. All of this happens in one transaction. The return value counts IDs
    ''' processed, whether or not a Roles row existed.
    ''' </summary>
    Public Function DeleteRole(IDList As List(Of Integer)) As Integer Implements iDBStore.DeleteRole
        Dim iReturnValue As Integer = 0
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        DBConnection.Open()
        Dim DBTrans As DbTransaction = DBConnection.BeginTransaction
        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        DBCommand.Transaction = DBTrans

        ' One parameter is created once and reused. Only its value changes per ID, while the
        ' CommandText switches between the statements.
        Dim param As DbParameter = DBCommand.CreateParameter
        param.ParameterName = "@RoleID"
        param.DbType = DbType.Int64
        DBCommand.Parameters.Add(param)

        Try
            For Each id As Integer In IDList
                DBCommand.Parameters(0).Value = id
                DBCommand.CommandText = "DELETE  FROM [Roles] WHERE RoleID=@RoleID"
                DBCommand.ExecuteNonQuery()
                DBCommand.CommandText = "DELETE  FROM [RoleAccession] WHERE RoleID=@RoleID"
                DBCommand.ExecuteNonQuery()
                DBCommand.CommandText = "DELETE  FROM [RoleDepartment] WHERE RoleID=@RoleID"
                DBCommand.ExecuteNonQuery()

                iReturnValue += 1

                '同时修改使用到此角色的用户
                DBCommand.CommandText = "UPDATE [Users] SET RoleID=0 WHERE RoleID=@RoleID"
                DBCommand.ExecuteNonQuery()
            Next
            DBTrans.Commit()
            Func.WriteLog("删除角色", "Success.数量:" & iReturnValue)
        Catch ex As Exception
            DBTrans.Rollback()
            Throw ex
        Finally
            DBCommand.Transaction = Nothing
            DBCommand = Nothing

            DBTrans.Dispose()

            DBConnection.Close()
            DBConnection.Dispose()
            DBConnection = Nothing
        End Try
        Return iReturnValue
    End Function

    Public Function IsExistRoleID(ID As Integer) As Boolean Implements iDBStore.IsExistRoleID
        ' ExecuteScalar's Object result is compared late-bound. Any count above zero means the ID
        ' is taken.
        If DBCommon.ExecuteScalar("select count(*) from [Roles] where RoleID=" & ID) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Inserts the role row and then rewrites its access, department and terminal rows on the same
    ''' transaction, so a failure in any part leaves no partial role. The return value is the
    ''' insert's row count only.
    ''' </summary>
    Public Function AddRole(En As RoleEntity) As Integer Implements iDBStore.AddRole
        Dim iReturnValue As Integer
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        DBConnection.Open()
        Dim DBTrans As DbTransaction = DBConnection.BeginTransaction
        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        DBCommand.Transaction = DBTrans
        ' The @RoleID, @RoleName and @Note parameters have to exist before DoUpdateRoleAccession
        ' runs, because its first DELETE still uses @RoleID before it clears the collection.
        CreateParameterOfRole(En, DBCommand)
        Try
            DBCommand.CommandText = "INSERT INTO [Roles](RoleID,RoleName,Note) VALUES(@RoleID,@RoleName,@Note)"
            iReturnValue = DBCommand.ExecuteNonQuery()

            DoUpdateRoleAccession(DBCommand, En)

            DBTrans.Commit()
            Func.WriteLog("新增角色", "Success.编号:" & En.RoleID)
        Catch ex As Exception
            DBTrans.Rollback()
            Throw ex
        Finally
            DBCommand.Transaction = Nothing
            DBCommand = Nothing

            DBTrans.Dispose()

            DBConnection.Close()
            DBConnection.Dispose()
            DBConnection = Nothing
        End Try
        Return iReturnValue
    End Function

    ''' <summary>
    ''' Updates the role row matched by En.RoleID, so the RoleID itself cannot be changed here. The
    ''' access and limit rows are rewritten even when no Roles row matched and the method returns 0.
    ''' </summary>
    Public Function UpdateRole(En As RoleEntity) As Integer Implements iDBStore.UpdateRole
        Dim iReturnValue As Integer
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        DBConnection.Open()
        Dim DBTrans As DbTransaction = DBConnection.BeginTransaction
        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        DBCommand.Transaction = DBTrans
        CreateParameterOfRole(En, DBCommand)
        Try
            DBCommand.CommandText = "UPDATE [Roles] SET RoleID=@RoleID,RoleName=@RoleName,Note=@Note WHERE RoleID=" & En.RoleID
            iReturnValue = DBCommand.ExecuteNonQuery()

            DoUpdateRoleAccession(DBCommand, En)
            DBTrans.Commit()
            Func.WriteLog("修改角色", "Success.编号:" & En.RoleID)
        Catch ex As Exception
            DBTrans.Rollback()
            Throw ex
        Finally
            DBCommand.Transaction = Nothing
            DBCommand = Nothing

            DBTrans.Dispose()

            DBConnection.Close()
            DBConnection.Dispose()
            DBConnection = Nothing
        End Try
        Return iReturnValue
    End Function

    Private Sub DoUpdateRoleAccession(cmd As DbCommand, En As RoleEntity)
        cmd.CommandText = "DELETE FROM [RoleAccession] WHERE RoleID=@RoleID "
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        CreateParameterOfRoleAccession(cmd)
        For Each item In En.AccessionList
            ' @RoleID is set again on every pass because Parameters.Clear removed the value that
            ' CreateParameterOfRole had set.
            cmd.Parameters("@RoleID").Value = En.RoleID
            cmd.Parameters("@ModuleID").Value = item.ModuleID
            cmd.Parameters("@Accession").Value = item.Accession
            cmd.Parameters("@Note").Value = item.Note
            cmd.CommandText = "INSERT INTO [RoleAccession](RoleID,ModuleID,Accession,Note) VALUES(@RoleID,@ModuleID,@Accession,@Note)"
            cmd.ExecuteNonQuery()
        Next

        '部门限制
        cmd.Parameters.Clear()
        cmd.CommandText = "DELETE FROM [RoleDepartment] WHERE RoleID=" & En.RoleID
        cmd.ExecuteNonQuery()
        ' DepType encodes the limit kind: 1 is house, 2 is company, 3 is car place.
        ' Get_RoleEntityByID reads the same codes back.
        If En.IsHouseEnabled Then
            cmd.CommandText = "INSERT INTO RoleDepartment(RoleID,DepartmentID,DepType) VALUES(" & En.RoleID & "," & En.HouseID & ",1)"
            cmd.ExecuteNonQuery()
        End If
        If En.IsCompanyEnabled Then
            cmd.CommandText = "INSERT INTO RoleDepartment(RoleID,DepartmentID,DepType) VALUES(" & En.RoleID & "," & En.CompanyID & ",2)"
            cmd.ExecuteNonQuery()
        End If
        If En.IsCarPlaceEnabled Then
            cmd.CommandText = "INSERT INTO RoleDepartment(RoleID,DepartmentID,DepType) VALUES(" & En.RoleID & "," & En.CarPlaceID & ",3)"
            cmd.ExecuteNonQuery()
        End If
        '终端限制
        cmd.CommandText = "DELETE FROM [RoleTerminal] WHERE RoleID=" & En.RoleID
        cmd.ExecuteNonQuery()
        ' The terminal IDs are stored as one pipe-joined string; for example {3, 7, 12} becomes
        ' '3|7|12'. An enabled but empty list stores an empty string, which Get_RoleEntityByID
        ' still reads as enabled with no terminals.
        If En.IsTerminalEnabled Then
            Dim sList As String = String.Empty
            For Each id As Integer In En.TerminalList
                If String.IsNullOrEmpty(sList) Then
                    sList = id.ToString
                Else
                    sList &= "|" & id.ToString
                End If
            Next
            cmd.CommandText = "INSERT INTO RoleTerminal(RoleID,TerminalList) VALUES(" & En.RoleID & ",'" & sList & "')"
            cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Adds the three role parameters named in the Roles INSERT and UPDATE statements, with values
    ''' taken from the entity.
    ''' </summary>
    Private Sub CreateParameterOfRole(En As RoleEntity, ByRef cmd As DbCommand)
        Dim param As DbParameter = cmd.CreateParameter
        param.ParameterName = "@RoleID"
        param.Value = En.RoleID
        param.DbType = DbType.Int32
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter
        param.ParameterName = "@RoleName"
        param.Value = En.RoleName
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter
        param.ParameterName = "@Note"
        param.Value = En.Note
        param.DbType = DbType.String
        cmd.Parameters.Add(param)
    End Sub
    ''' <summary>
    ''' Adds the four accession parameters without values. DoUpdateRoleAccession fills them in on
    ''' each loop pass.
    ''' </summary>
    Private Sub CreateParameterOfRoleAccession(ByRef cmd As DbCommand)
        Dim param As DbParameter = cmd.CreateParameter
        param.ParameterName = "@RoleID"
        param.DbType = DbType.Int32
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter
        param.ParameterName = "@ModuleID"
        param.DbType = DbType.Int32
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter
        param.ParameterName = "@Accession"
        param.DbType = DbType.Int32
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter
        param.ParameterName = "@Note"
        param.DbType = DbType.String
        cmd.Parameters.Add(param)
    End Sub

    ''' <summary>
    ''' Rebuilds a RoleEntity's terminal and department limits from RoleTerminal and RoleDepartment,
    ''' and then looks up display names for the enabled departments. Only one connection is used,
    ''' and each reader is closed before the next command runs.
    ''' </summary>
    Public Function Get_RoleEntityByID(RoleID As Integer) As RoleEntity Implements iDBStore.Get_RoleEntityByID
        Dim en As New RoleEntity
        Dim dbConnect As DbConnection = DBFactory.CreateConnection
        dbConnect.Open()
        Dim cmd As DbCommand = dbConnect.CreateCommand
        cmd.CommandText = "Select * from RoleTerminal where RoleID=" & RoleID
        Dim reader As DbDataReader = cmd.ExecuteReader
        en.IsTerminalEnabled = False
        While reader.Read
            ' Entries that are not numeric are skipped and duplicates are added only once, so
            ' '3|x|3' gives [3]. Any RoleTerminal row at all switches terminal limiting on.
            Dim aList() As String = CStr(reader("TerminalList")).Split("|")
            For Each s As String In aList
                If IsNumeric(s) Then
                    Dim iValue As Integer = s
                    If Not en.TerminalList.Contains(iValue) Then
                        en.TerminalList.Add(iValue)
                    End If
                End If
            Next
            en.IsTerminalEnabled = True
        End While
        reader.Close()

        cmd.CommandText = "select * from RoleDepartment where RoleID=" & RoleID
        reader = cmd.ExecuteReader
        ' Only the house flag is reset explicitly. The company and car-place flags keep whatever a
        ' new RoleEntity starts with unless a matching DepType row is found.
        en.IsHouseEnabled = False
        While reader.Read
            ' Codes other than 1, 2 or 3 are ignored. If several rows share a code, the last one
            ' read wins.
            Select Case reader("DepType")
                Case 1
                    en.HouseID = reader("DepartmentID")
                    en.IsHouseEnabled = True
                Case 2
                    en.CompanyID = reader("DepartmentID")
                    en.IsCompanyEnabled = True
                Case 3
                    en.CarPlaceID = reader("DepartmentID")
                    en.IsCarPlaceEnabled = True
            End Select
        End While
        reader.Close()

        If en.IsHouseEnabled Then
            cmd.CommandText = "SELECT Department FROM DepartmentHouse WHERE ID=" & en.HouseID
            Dim res As Object = cmd.ExecuteScalar
            ' ExecuteScalar returns Nothing when no department row matches; the name then becomes
            ' a fresh random GUID string. A NULL Department value gives an empty string through
            ' DBNull.ToString.
            If Not IsNothing(res) Then
                en.HouseName = res.ToString
            Else
                en.HouseName = Guid.NewGuid.ToString
            End If
        End If
        If en.IsCompanyEnabled Then
            ' The company name is looked up in DepartmentHouse, the same table as the house name.
            cmd.CommandText = "SELECT Department FROM DepartmentHouse WHERE ID=" & en.CompanyID
            Dim res As Object = cmd.ExecuteScalar
            If Not IsNothing(res) Then
                en.CompanyName = res.ToString
            Else
                en.CompanyName = Guid.NewGuid().ToString()
            End If
        End If
        If en.IsCarPlaceEnabled Then
            ' Car-place names come from DepartmentCar instead.
            cmd.CommandText = "SELECT Department FROM DepartmentCar WHERE ID=" & en.CarPlaceID.ToString()
            Dim res As Object = cmd.ExecuteScalar
            If Not IsNothing(res) Then
                en.CarPlaceName = res.ToString
            Else
                en.CarPlaceName = Guid.NewGuid.ToString
            End If
        End If

        dbConnect.Close()
        dbConnect = Nothing

        Return en
    End Function
    ''' <summary>
    ''' Builds the cached terminal filter for the logged-in user once, while _Ter_FindStr is still
    ''' empty. The function has no Return, so it gives back 0.
    ''' </summary>
    Public Function ini_Dep_Ter_FindStr() As Integer Implements iDBStore.ini_Dep_Ter_FindStr
        If LogonUser.IsTerminalEnabled Then
            If String.IsNullOrEmpty(_Ter_FindStr) Then
                Dim str As String = String.Empty
                For Each id As Integer In LogonUser.TerminalList
                    ' IDs are comma-joined for the IN list; for example {5, 9} gives " AND
                    ' TerminalID IN(5,9)".
                    If String.IsNullOrEmpty(str) Then
                        str = id.ToString
                    Else
                        str &= "," & id.ToString
                    End If
                Next
                If String.IsNullOrEmpty(str) Then
                    ' Terminal limiting with no terminals yields " AND 1=3", a condition that
                    ' matches no row, so such a user sees nothing instead of everything.
                    _Ter_FindStr = " AND 1=3"
                Else
                    _Ter_FindStr = " AND TerminalID IN(" & str & ")"
                End If
            End If
        End If
    End Function
#End Region

#Region "用户"
    ''' <summary>
    ''' Returns all users with their role name. Because of the LEFT JOIN, users whose RoleID has no
    ''' Roles row, such as 0 after DeleteRole, still appear with a NULL RoleName.
    ''' </summary>
    Public Function LoadUsers() As DataTable Implements iDBStore.LoadUsers
        Dim ds As DataSet = New DataSet
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        DBFactory.CreateDataAdapter("SELECT UserName,NickName,Password,Users.RoleID,Roles.RoleName as RoleName,Users.Note FROM [Users] LEFT JOIN [Roles] ON Roles.RoleID=Users.RoleID ", DBConnection).Fill(ds)
        DBConnection.Dispose()
        DBConnection = Nothing
        Return ds.Tables(0)
    End Function

    Public Function IsExistUserName(UserName As String) As Boolean Implements iDBStore.IsExistUserName
        Dim iReturnValue As Boolean = False
        Dim DBConnection As DbConnection = DBFactory.CreateConnection

        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        DBCommand.CommandText = "select count(*) from [Users] where UserName=@UserName"
        Dim param As DbParameter = DBCommand.CreateParameter
        param.ParameterName = "@UserName"
        param.DbType = DbType.String
        param.Value = UserName
        DBCommand.Parameters.Add(param)

        DBConnection.Open()
        Dim obj As Object = DBCommand.ExecuteScalar
        ' The count comes back as Object and is compared late-bound against 0.
        If obj > 0 Then
            iReturnValue = True
        Else
            iReturnValue = False
        End If
        DBConnection.Close()
        DBConnection.Dispose()
        DBConnection = Nothing
        Return iReturnValue
    End Function
    Public Function AddUser(En As UserEntity) As Integer Implements iDBStore.AddUser
        Dim iReturnValue As Integer
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        DBConnection.Open()

        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        ' The INSERT depends on CreateParameterOfUser having added @UserName, @NickName,
        ' @Password, @RoleID and @Note. No transaction is used, so the Transaction reset in
        ' Finally changes nothing.
        CreateParameterOfUser(En, DBCommand)
        Try
            DBCommand.CommandText = "INSERT INTO [Users](UserName,NickName,Password,RoleID,Note) VALUES(@UserName,@NickName,@Password,@RoleID,@Note)"
            iReturnValue = DBCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            DBCommand.Transaction = Nothing
            DBCommand = Nothing

            DBConnection.Close()
            DBConnection.Dispose()
            DBConnection = Nothing
        End Try
        Return iReturnValue
    End Function

    Public Function UpdateUser(En As UserEntity) As Integer Implements iDBStore.UpdateUser
        Dim iReturnValue As Integer
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        DBConnection.Open()

        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        CreateParameterOfUser(En, DBCommand)
        Try
            ' The row is found by the same @UserName that is written, so the user name is
            ' effectively the key and cannot be renamed here. A missing user gives 0.
            DBCommand.CommandText = "UPDATE [Users] SET UserName=@UserName,NickName=@NickName,Password=@Password,RoleID=@RoleID,Note=@Note WHERE UserName=@UserName"
            iReturnValue = DBCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            DBCommand.Transaction = Nothing
            DBCommand = Nothing

            DBConnection.Close()
            DBConnection.Dispose()
            DBConnection = Nothing
        End Try
        Return iReturnValue
    End Function

    ''' <summary>
    ''' Returns the rows affected, so 0 means no user had that name.
    ''' </summary>
    Public Function UpdateUserPasswordByUserName(UserName As String, NewPassword As String) As Integer Implements iDBStore.UpdateUserPasswordByUserName
        Dim iReturnValue As Integer
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        DBConnection.Open()

        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        Dim param As DbParameter = DBCommand.CreateParameter
        param.ParameterName = "@Password"
        param.Value = NewPassword
        param.DbType = DbType.String
        DBCommand.Parameters.Add(param)

        param = DBCommand.CreateParameter
        param.ParameterName = "@UserName"
        param.Value = UserName
        param.DbType = DbType.String
        DBCommand.Parameters.Add(param)

        Try
            DBCommand.CommandText = "UPDATE [Users] SET Password=@Password WHERE UserName=@UserName"
            iReturnValue = DBCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw ex
        Finally
            DBCommand.Transaction = Nothing
            DBCommand = Nothing

            DBConnection.Close()
            DBConnection.Dispose()
            DBConnection = Nothing
        End Try
        Return iReturnValue
    End Function

    ''' <summary>
    ''' For each name, deletes the user and clears any Door.BindInfo that holds that name, all in
    ''' one transaction. The result counts names processed, not rows actually deleted.
    ''' </summary>
    Public Function DeleteUser(IDList As List(Of String)) As Integer Implements iDBStore.DeleteUser
        Dim iReturnValue As Integer = 0
        Dim DBConnection As DbConnection = DBFactory.CreateConnection
        DBConnection.Open()
        Dim DBTrans As DbTransaction = DBConnection.BeginTransaction
        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        DBCommand.Transaction = DBTrans

        Dim param As DbParameter = DBCommand.CreateParameter
        param.ParameterName = "@UserName"
        param.DbType = DbType.String
        DBCommand.Parameters.Add(param)

        Try
            Dim iCrrent As Integer = 0
            For Each id As String In IDList
                iCrrent += 1
                DBCommand.Parameters(0).Value = id
                DBCommand.CommandText = "DELETE  FROM [Users] WHERE UserName=@UserName"
                DBCommand.ExecuteNonQuery()

                ' BindInfo is matched against the user name, so door bindings do not keep pointing
                ' at a removed account.
                DBCommand.CommandText = "update [Door] set BindInfo=NULL WHERE BindInfo=@UserName"
                DBCommand.ExecuteNonQuery()

                iReturnValue += 1
            Next
            DBTrans.Commit()
        Catch ex As Exception
            DBTrans.Rollback()
            Throw ex
        Finally
            DBCommand.Transaction = Nothing
            DBCommand = Nothing

            DBTrans.Dispose()

            DBConnection.Close()
            DBConnection.Dispose()
            DBConnection = Nothing
        End Try
        Return iReturnValue
    End Function

    ''' <summary>
    ''' Returns True when a user row matches both the name and the password exactly.
    ''' </summary>
    Public Function IsUserNamePasswordMatch(UserName As String, Password As String) As Boolean Implements iDBStore.IsUserNamePasswordMatch
        Dim result As Boolean = False
        Dim DBConnection As DbConnection = DBFactory.CreateConnection

        '组建一个command对象
        Dim DBCommand As DbCommand = DBConnection.CreateCommand
        '定义参数
        '先用command填充好SQL语句
        DBCommand.CommandText = "select count(*) from [Users] where UserName=@UserName AND Password=@Password"
        '再用command对象创建一个DbParameter，填充好各属性后，把它加到command的Parameters集合里面
        Dim param As DbParameter = DBCommand.CreateParameter
        param.ParameterName = "@UserName"
        param.DbType = DbType.String
        param.Value = UserName
        DBCommand.Parameters.Add(param) '注：必须有此行语句上面的值才会赋到command对象的Parameters集合

        param = DBCommand.CreateParameter
        param.ParameterName = "@Password"
        param.DbType = DbType.String
        param.Value = Password
        DBCommand.Parameters.Add(param)

        DBConnection.Open()
        Dim obj As Object = DBCommand.ExecuteScalar
        If obj > 0 Then
            result = True
        Else
            result = False
        End If
        '当用户名和密码都没有找到匹配用户，检查是不是system用户
        '当系统中没有任何用户时，才允许用system登录
        If result = False AndAlso UserName.ToLower = "system" Then
            DBCommand.CommandText = "SELECT count(*) FROM [Users]"
            obj = DBCommand.ExecuteScalar
            If obj > 0 Then
                result = False
            Else
                result = True
            End If
        End If

        DBCommand = Nothing

        DBConnection.Close() '这一步必须加，否则大多数数据库都会阻塞操作
        DBConnection.Dispose()
        Return result
    End Function
#End Region

End Class
