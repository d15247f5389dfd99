Option Strict Off
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports Pool
Imports Para
Partial Friend Class MSSQLDB
    Implements iDBStore

#Region "Terminal"

    ''' <summary>
    ''' Removes a terminal and every row keyed to it inside one transaction. The order is the
    ''' terminal row, its GroupMapping rows, then the MapPoint and PersonDoorAccession rows of the
    ''' terminal's doors, and finally those doors. The operation log is written only after the
    ''' commit succeeds.
    ''' </summary>
    Public Sub DeleteTerminal(ByVal TerminalID As Integer) Implements iDBStore.DeleteTerminal
        Dim conn As System.Data.Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As System.Data.Common.DbTransaction = conn.BeginTransaction
        Dim cmd As System.Data.Common.DbCommand = conn.CreateCommand
        cmd.Transaction = trans
        Try
            cmd.CommandText = "delete from Terminal where TerminalID=" & TerminalID
            cmd.ExecuteNonQuery()

            cmd.CommandText = "DELETE FROM  GroupMapping WHERE TerminalID=" & TerminalID
            cmd.ExecuteNonQuery()

            ' This delete and the next find the terminal's doors through a subquery on
            ' Door.TerminalID, so both must run before the Door rows are deleted. Moved after that
            ' delete, they would match nothing and leave rows pointing at removed doors.
            cmd.CommandText = "delete from MapPoint where DoorID IN(select DoorID from Door where TerminalID=" & TerminalID & ")"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "delete from PersonDoorAccession where DoorID IN(select DoorID from Door where TerminalID=" & TerminalID & ")"
            cmd.ExecuteNonQuery()

            cmd.CommandText = "delete from Door where TerminalID=" & TerminalID
            cmd.ExecuteNonQuery()

            trans.Commit()
            Func.WriteLog("删除终端机", "编号:" & TerminalID)
        Catch ex As Exception
            ' Rolling back undoes the statements that already ran, so a partial cascade is never
            ' committed; the bare Throw passes the original exception on.
            trans.Rollback()
            Throw
        Finally
            cmd.Dispose()
            trans.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' FindStr is appended verbatim after "where 1=1", so it must be empty or start with a
    ''' connector such as " AND ...". When the logged-on user has terminal restriction enabled, the
    ''' instance field _Ter_FindStr is appended the same way as a further condition.
    ''' </summary>
    Public Function LoadTerminal(ByVal FindStr As String) As System.Data.DataTable Implements iDBStore.LoadTerminal
        Dim sql As String = "select * from Terminal where 1=1 " & FindStr
        If LogonUser.IsTerminalEnabled Then
            sql = sql & Me._Ter_FindStr
        End If
        Return DBCommon.GetDatatable(sql)
    End Function

    ''' <summary>
    ''' Returns Nothing when no terminal has this ID, otherwise a new DBData.Terminal filled from
    ''' the first row. Each column is converted implicitly to its property type, so the stored
    ''' values must be convertible.
    ''' </summary>
    Public Function GetOneTerminalByTID(ByVal TerminalID As Integer) As DBData.Terminal Implements iDBStore.GetOneTerminalByTID
        Using dt As DataTable = DBCommon.GetDatatable("select * from Terminal where TerminalID=" & TerminalID)
            If dt.Rows.Count > 0 Then
                Dim T As New DBData.Terminal
                Dim Row As DataRow = dt.Rows(0)
                T.TerminalID = Row("TerminalID")
                T.TerminalName = Row("TerminalName")
                T.Department = Row("Department")
                T.Note = Row("Note")
                Row = Nothing
                Return T
            Else
                Return Nothing
            End If
        End Using
    End Function

    ''' <summary>
    ''' Only TerminalName and Note are rewritten; Department and the ID stay as stored. Single
    ''' quotes in the text are doubled so an apostrophe stays inside the N'...' literal, e.g. O'Neil
    ''' is sent as O''Neil.
    ''' </summary>
    Public Sub ModifyTerminal(ByVal En As DBData.Terminal) Implements iDBStore.ModifyTerminal
        DBCommon.ExecuteNonQuery("update Terminal set TerminalName=N'" & Replace(En.TerminalName, "'", "''") & "',Note=N'" & Replace(En.Note, "'", "''") & "' where TerminalID=" & En.TerminalID)
        Func.WriteLog("修改终端机", "编号:" & En.TerminalID)
    End Sub

    ''' <summary>
    ''' True when at least one Terminal row has this ID.
    ''' </summary>
    Public Function IsExistTerminalID(ByVal TerminalID As Integer) As Boolean Implements iDBStore.IsExistTerminalID
        If DBCommon.ExecuteScalar("select count(*) from Terminal where TerminalID=" & TerminalID) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region


#Region "Door"

    ''' <summary>
    ''' Adds a door after checking that its terminal has no door with the same DoorIndex, then
    ''' assigns DoorID itself instead of taking it from the caller. The new ID is the current
    ''' maximum plus one, or 1 for an empty table, or the lowest unused positive ID once the maximum
    ''' has reached Integer.MaxValue. En.DoorID is overwritten with the chosen value, so the caller
    ''' sees it after the call.
    ''' </summary>
    Public Sub AddDoor(ByVal En As DBData.Door) Implements iDBStore.AddDoor
        Dim conn As System.Data.Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim cmd As System.Data.Common.DbCommand = conn.CreateCommand
        Dim sql As String
        Try

            cmd.CommandText = "select count(*) from Door where TerminalID=" & En.TerminalID & " AND DoorIndex=" & En.DoorIndex
            ' A (TerminalID, DoorIndex) pair identifies one door; a duplicate ends the method with
            ' an exception before any ID is allocated.
            If cmd.ExecuteScalar > 0 Then Throw New Exception("通道已存在")

            Dim MaxDoorID As Object
            cmd.CommandText = "select MAX(DoorID) from Door"
            MaxDoorID = cmd.ExecuteScalar
            ' MAX over an empty table returns DBNull rather than Nothing, which is what sends the
            ' first door to ID 1.
            If MaxDoorID IsNot DBNull.Value Then
                Dim MaxID As Long = CLng(MaxDoorID)
                ' The maximum is held in a Long so adding one cannot overflow. A maximum of 41
                ' gives 42, while a maximum of 2147483647 would give a value outside Integer, so
                ' the gap scan runs instead.
                If MaxID >= Integer.MaxValue Then
                    ' Tries 1, 2, 3 and so on, one query each, and takes the first ID that returns
                    ' no row. An absent row makes ExecuteScalar return Nothing, which compares as
                    ' 0 under late binding, so "Not ... > 0" is True.
                    For i As Integer = 1 To Integer.MaxValue
                        cmd.CommandText = "select 1 from Door where DoorID=" & i.ToString
                        If Not cmd.ExecuteScalar > 0 Then
                            En.DoorID = i
                            Exit For
                        End If
                    Next
                Else
                    En.DoorID = CInt(MaxID + 1)
                End If
            Else
                En.DoorID = 1
            End If

            ' A non-positive ID reaches this point only when the scan found no gap and En.DoorID
            ' still held such a value; the insert is then refused.
            If En.DoorID <= 0 Then
                Throw New Exception("不能自动分配门编号")
            End If


            ' Text fields have their quotes doubled and are sent as Unicode literals; numeric
            ' fields are inlined as they are.
            sql = "insert into Door(DoorID,DoorName,TerminalID,DoorIndex,DoorType,CameraIN,CameraOut,Note,DefaultCamera) " & _
            " values(" & En.DoorID & ",N'" & Replace(En.DoorName, "'", "''") & "'," & En.TerminalID & "," & En.DoorIndex & "," & En.DoorType & ",N'" & Replace(En.CameraIN, "'", "''") & "',N'" & Replace(En.CameraOut, "'", "''") & "',N'" & Replace(En.Note, "'", "''") & "'," & En.DefaultCamera & ")"
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
            Func.WriteLog("新增通道", "终端机:" & En.TerminalID & ",编号:" & En.DoorIndex)
        Catch ex As Exception
            Throw
        Finally
            cmd.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Removes one door with its map points and access rows in one transaction. Unlike
    ''' DeleteTerminal, each statement filters on DoorID directly, so their order inside the
    ''' transaction does not matter. A failure rolls all three back and rethrows.
    ''' </summary>
    Public Sub DeleteDoor(ByVal DoorID As Integer) Implements iDBStore.DeleteDoor
        Dim conn As System.Data.Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As System.Data.Common.DbTransaction = conn.BeginTransaction
        Dim cmd As System.Data.Common.DbCommand = conn.CreateCommand
        cmd.Transaction = trans

        Try
            cmd.CommandText = "delete from Door where DoorID=" & DoorID
            cmd.ExecuteNonQuery()
            cmd.CommandText = "delete from MapPoint where DoorID=" & DoorID
            cmd.ExecuteNonQuery()
            cmd.CommandText = "delete from PersonDoorAccession where DoorID=" & DoorID
            cmd.ExecuteNonQuery()
            trans.Commit()
            Func.WriteLog("删除通道", "编号:" & DoorID)
        Catch ex As Exception
            trans.Rollback()
            Throw
        Finally
            cmd.Dispose()
            trans.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' True when at least one Door row has this ID.
    ''' </summary>
    Public Function IsExistDoorID(ByVal DoorID As Integer) As Boolean Implements iDBStore.IsExistDoorID
        If DBCommon.ExecuteScalar("select count(*) from Door where DoorID=" & DoorID) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' FindStr follows "where 1=1" and must be empty or start with a connector; unlike
    ''' LoadTerminal, no per-user restriction is added.
    ''' </summary>
    Public Function LoadDoor(ByVal FindStr As String) As System.Data.DataTable Implements iDBStore.LoadDoor
        Return DBCommon.GetDatatable("select * from Door where 1=1 " & FindStr)
    End Function

    ''' <summary>
    ''' Returns Nothing when the ID is absent, otherwise a DBData.Door with every stored column
    ''' copied, each converted implicitly to its property type.
    ''' </summary>
    Public Function GetOneDoorByDoorID(ByVal DoorID As Integer) As DBData.Door Implements iDBStore.GetOneDoorByDoorID
        Using dt As DataTable = DBCommon.GetDatatable("select top 1 * from Door where DoorID=" & DoorID)
            If dt.Rows.Count > 0 Then
                Dim E As New DBData.Door
                Dim Row As DataRow = dt.Rows(0)
                E.TerminalID = Row("TerminalID")
                E.DoorName = Row("DoorName")
                E.DoorID = Row("DoorID")
                E.DoorType = Row("DoorType")
                E.DoorIndex = Row("DoorIndex")
                E.CameraOut = Row("CameraOut")
                E.CameraIN = Row("CameraIN")
                E.Note = Row("Note")
                E.DefaultCamera = Row("DefaultCamera")
                Row = Nothing
                Return E
            Else
                Return Nothing
            End If
        End Using
    End Function

    ''' <summary>
    ''' IsIn chooses between the CameraIN and CameraOut columns. A missing door makes ExecuteScalar
    ''' return Nothing and yields String.Empty; a NULL column comes back as DBNull, whose ToString
    ''' is also an empty string.
    ''' </summary>
    Public Function GetCameraIPByDoorID(ByVal DoorID As UInt64, ByVal IsIn As Boolean) As String Implements iDBStore.GetCameraIPByDoorID
        Dim sql As String
        If IsIn Then
            sql = "select top 1 CameraIN from Door where DoorID=" & DoorID.ToString
        Else
            sql = "select top 1 CameraOut from Door where DoorID=" & DoorID.ToString
        End If
        Dim o As Object = DBCommon.ExecuteScalar(sql)
        If IsNothing(o) Then
            Return String.Empty
        Else
            Return o.ToString
        End If
    End Function

    ''' <summary>
    ''' DefaultCamera picks the address to return: 0 gives CameraIN, 1 gives CameraOut, and any
    ''' other value or a missing door gives String.Empty. For example, a row with DefaultCamera 1
    ''' returns its CameraOut text.
    ''' </summary>
    Public Function GetCameraDefaultIPByDoorID(ByVal DoorID As ULong) As String Implements iDBStore.GetCameraDefaultIPByDoorID
        Using dt As DataTable = DBCommon.GetDatatable("select top 1 CameraIN,CameraOut,DefaultCamera from Door where DoorID=" & DoorID.ToString)
            If dt.Rows.Count > 0 Then
                Dim com As DataRow = dt.Rows(0)
                Dim DefaultCamera As Object = com("DefaultCamera")
                If DefaultCamera = 0 Then
                    Return com("CameraIN").ToString
                ElseIf DefaultCamera = 1 Then
                    Return com("CameraOut").ToString
                Else
                    Return String.Empty
                End If
            Else
                Return String.Empty
            End If
        End Using
    End Function


    ''' <summary>
    ''' Rewrites every stored field except TerminalID, keyed by DoorID. DoorIndex can change here,
    ''' and this method does not recheck the (TerminalID, DoorIndex) pair; IsExistDoorExceptMe
    ''' performs that check for an existing door.
    ''' </summary>
    Public Sub ModifyDoor(ByVal En As DBData.Door) Implements iDBStore.ModifyDoor
        DBCommon.ExecuteNonQuery("update Door set DoorName=N'" & Replace(En.DoorName, "'", "''") & "',Note=N'" & Replace(En.Note, "'", "''") & "',CameraIN=N'" & Replace(En.CameraIN, "'", "''") & "',CameraOut=N'" & Replace(En.CameraOut, "'", "''") & "',DoorType=" & En.DoorType & ",DoorIndex=" & En.DoorIndex & ",DefaultCamera=" & En.DefaultCamera & " where DoorID=" & En.DoorID)
        Func.WriteLog("修改通道", "编号:" & En.DoorID)
    End Sub

    ''' <summary>
    ''' Collects the DoorID of each PersonDoorAccession row for the user; a user with no rows gets
    ''' an empty list, not Nothing.
    ''' </summary>
    Public Function GetAccessibleDoorListByUserID(ByVal UserID As UInt64) As List(Of Integer) Implements iDBStore.GetAccessibleDoorListByUserID
        Dim Lst As New List(Of Integer)
        Using dt As DataTable = DBCommon.GetDatatable("select DoorID from PersonDoorAccession where UserID=" & UserID)
            For Each Row As DataRow In dt.Rows
                Lst.Add(Row(0))
            Next
        End Using
        Return Lst
    End Function

    ''' <summary>
    ''' The LEFT JOIN keeps a door even when its terminal row is gone; Department is then NULL in
    ''' that row of the result.
    ''' </summary>
    Public Function GetAccessibleDoorTableByUserID(ByVal UserID As ULong) As System.Data.DataTable Implements iDBStore.GetAccessibleDoorTableByUserID
        Return DBCommon.GetDatatable("select Door.DoorID,Door.DoorName,Door.TerminalID,Terminal.Department from Door " & _
                                    " LEFT JOIN Terminal ON Door.TerminalID=Terminal.TerminalID" & _
                                    " where Door.DoorID IN(select DoorID from PersonDoorAccession where UserID=" & UserID.ToString & ")")
    End Function

    ''' <summary>
    ''' Sends one batch that first releases every door bound to the current user name and then binds
    ''' the listed doors to it, so afterwards the user holds exactly the listed doors. For the list
    ''' {3, 7} the second statement ends "where DoorID IN(3,7)"; an empty list only releases. A
    ''' listed door bound to another user is taken over by the second statement.
    ''' </summary>
    Public Sub UpdateDoorBindInfo(ByVal DoorIDList As List(Of Integer)) Implements iDBStore.UpdateDoorBindInfo
        Dim sql As String = "update Door set BindInfo=NULL where BindInfo=N'" & Replace(Func.UserName, "'", "''") & "' "
        If DoorIDList.Count > 0 Then
            Dim SeqStr As String = String.Empty
            For Each DoorID As Integer In DoorIDList
                ' The first ID starts the string without a leading comma; each later one is
                ' appended after a comma.
                If String.IsNullOrEmpty(SeqStr) Then
                    SeqStr = DoorID
                Else
                    SeqStr = SeqStr & "," & DoorID
                End If
            Next
            If Not String.IsNullOrEmpty(SeqStr) Then
                sql = sql & vbCrLf & " update Door set BindInfo=N'" & Replace(Func.UserName, "'", "''") & "' where DoorID IN(" & SeqStr & ")"
            End If
        End If
        DBCommon.ExecuteNonQuery(sql)
    End Sub

    ''' <summary>
    ''' Counts doors on the same terminal with the same DoorIndex, leaving out the door's own row.
    ''' For a new door whose DoorID is still 0 nothing is excluded, since AddDoor hands out IDs from
    ''' 1 upward, so the result matches AddDoor's own duplicate test.
    ''' </summary>
    Public Function IsExistDoorExceptMe(ByVal En As DBData.Door) As Boolean Implements iDBStore.IsExistDoorExceptMe
        If CInt(DBCommon.ExecuteScalar("select count(*) from Door where TerminalID=" & En.TerminalID & " and DoorIndex=" & En.DoorIndex & " and DoorID<>" & En.DoorID)) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

    ''' <summary>
    ''' Returns the whole TimeZone table without filtering.
    ''' </summary>
    Public Function LoadTimeZone() As System.Data.DataTable Implements iDBStore.LoadTimeZone
        Return DBCommon.GetDatatable("select * from TimeZone")
    End Function


#Region "Group"

    ''' <summary>
    ''' Returns the lift group ID for a floor selection. An empty FloorStr gives 0, and a FloorStr
    ''' already stored in FloorAccession gives that row's GroupID, so equal floor sets share one
    ''' group. Otherwise the lowest GroupID from 2 to 254 with no FloorAccession row is taken and
    ''' stored with the binary FloorData and the FloorStr. For example, with 2, 3 and 5 in use, the
    ''' new group gets 4.
    ''' </summary>
    Public Function GetOneLiftGroupID(ByVal FloorData() As Byte, ByVal FloorStr As String) As Integer Implements iDBStore.GetOneLiftGroupID
        If String.IsNullOrEmpty(FloorStr) Then
            Return 0
        Else
            '群组依照群组内的楼层判断相同则返回已有的groupid
            Dim conn As System.Data.Common.DbConnection = DBFactory.CreateConnection
            conn.Open()
            Try
                Dim cmd As System.Data.Common.DbCommand = conn.CreateCommand
                cmd.CommandText = "select top 1 GroupID from FloorAccession where FloorStr=N'" & Replace(FloorStr, "'", "''") & "'"
                Dim o As Object = cmd.ExecuteScalar
                ' ExecuteScalar gives Nothing when no row matches and DBNull when the stored
                ' GroupID is NULL; both count as not found.
                If o IsNot DBNull.Value AndAlso o IsNot Nothing Then
                    ' On this early return the connection is closed and the variable cleared, so
                    ' the Finally block skips its Dispose call.
                    conn.Close()
                    conn = Nothing
                    Return CInt(o)
                End If
                Dim gpid As Integer = 0
                For ID As Integer = 2 To 254
                    cmd.CommandText = "select count(*) from FloorAccession where GroupID=" & ID.ToString
                    If cmd.ExecuteScalar <= 0 Then
                        gpid = ID
                        Exit For
                    End If
                Next
                ' All 253 candidate IDs are taken, so no group can be created.
                If gpid <= 0 Then
                    conn.Close()
                    Throw New Exception("群组编号已满")
                End If
                ' Only the insert uses parameters: FloorData goes as a binary value and FloorStr
                ' as text, while the earlier queries leave the parameter collection empty.
                Dim p As System.Data.Common.DbParameter
                p = cmd.CreateParameter
                p = cmd.CreateParameter
                p.ParameterName = "@GroupID"
                p.DbType = DbType.Int32
                p.Value = gpid
                cmd.Parameters.Add(p)
                p = cmd.CreateParameter
                p.ParameterName = "@FloorData"
                p.DbType = DbType.Binary
                p.Value = FloorData
                cmd.Parameters.Add(p)
                p = cmd.CreateParameter
                p.ParameterName = "@FloorStr"
                p.DbType = DbType.String
                p.Value = FloorStr
                cmd.Parameters.Add(p)
                cmd.CommandText = "INSERT INTO FloorAccession(GroupID,FloorData,FloorStr) VALUES(@GroupID,@FloorData,@FloorStr)"
                cmd.ExecuteNonQuery()
                conn.Close()
                Return gpid
            Finally
                If conn IsNot Nothing Then conn.Dispose()
            End Try
        End If
    End Function

    ''' <summary>
    ''' Group is a reserved word in SQL, hence the brackets. An empty FindStr returns the whole
    ''' table; otherwise FindStr follows "where 1=1" and must start with a connector.
    ''' </summary>
    Public Function LoadGroup(ByVal FindStr As String) As DataTable Implements iDBStore.LoadGroup
        If String.IsNullOrEmpty(FindStr) Then
            Return DBCommon.GetDatatable("select * from [Group]")
        Else
            Return DBCommon.GetDatatable("select * from [Group] where 1=1 " & FindStr)
        End If
    End Function


    ''' <summary>
    ''' Inserts the group row with IsFixed 0, then one GroupAccession row per entry of
    ''' En.AccessionList, all in one transaction that rolls back on any failure. GroupID comes from
    ''' En, so the caller supplies it, and IsExistGroupID can test it first. The return value is the
    ''' row count of the last statement: 1 from the last accession insert, or the group insert's
    ''' count when the list is empty.
    ''' </summary>
    Public Function AddGroup(ByVal En As DBData.GroupEntity) As Integer Implements iDBStore.AddGroup
        '新增群组
        Dim RetVal As Integer
        Dim conn As System.Data.Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As System.Data.Common.DbTransaction = conn.BeginTransaction
        Dim cmd As System.Data.Common.DbCommand = conn.CreateCommand
        cmd.Transaction = trans
        Try
            '插入数据到group
            cmd.CommandText = "INSERT INTO [Group](GroupID,GroupName,Note,IsFixed,IsLift) VALUES(@GroupID,@Name,@Note,0,@IsLift)"
            CreateParameterOfGroup(En, cmd)
            RetVal = cmd.ExecuteNonQuery()
            '插入数据到groupacc
            For Each Acc As DBData.GroupEntity.GroupAccession In En.AccessionList
                ' Clearing first leaves only the parameters set by
                ' CreateParameterOfGroupAccession, so no name bound for the group insert is added
                ' twice.
                cmd.Parameters.Clear()
                CreateParameterOfGroupAccession(Acc, cmd)
                cmd.CommandText = "INSERT INTO [GroupAccession](GroupID,DoorID,Accessible,TimeZoneID) VALUES(@GroupID,@DoorID,@Accessible,@TimeZoneID)"
                RetVal = cmd.ExecuteNonQuery()
            Next
            trans.Commit()
            Func.WriteLog("新增群组", "Success. GroupID:" & En.GroupID)
        Catch ex As Exception
            trans.Rollback()
            Throw ex
        Finally
            cmd.Transaction = Nothing
            cmd = Nothing
            trans.Dispose()
            conn.Close()
            conn.Dispose()
            conn = Nothing
        End Try
        Return RetVal
    End Function

    ''' <summary>
    ''' Updates GroupName and Note, then replaces the group's accession rows wholesale in the same
    ''' transaction: all are deleted and the current list is inserted again. IsFixed and IsLift are
    ''' not touched. Like AddGroup, it returns the row count of the last statement.
    ''' </summary>
    Public Function UpdateGroup(ByVal En As DBData.GroupEntity) As Integer Implements iDBStore.UpdateGroup
        Dim RetVal As Integer = 0
        Dim conn As System.Data.Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As System.Data.Common.DbTransaction = conn.BeginTransaction
        Dim cmd As System.Data.Common.DbCommand = conn.CreateCommand
        cmd.Transaction = trans
        Try
            '更新主表
            cmd.CommandText = "UPDATE [Group] SET GroupID=@GroupID,GroupName=@Name,Note=@Note WHERE GroupID=@GroupID"
            CreateParameterOfGroup(En, cmd)
            RetVal = cmd.ExecuteNonQuery()
            '更新从表(先删除再插入)
            cmd.CommandText = "DELETE  FROM [GroupAccession] WHERE GroupID=@GroupID"
            cmd.ExecuteNonQuery()
            For Each Acc As DBData.GroupEntity.GroupAccession In En.AccessionList
                cmd.Parameters.Clear()
                CreateParameterOfGroupAccession(Acc, cmd)
                cmd.CommandText = "INSERT INTO [GroupAccession](GroupID,DoorID,Accessible,TimeZoneID) VALUES(@GroupID,@DoorID,@Accessible,@TimeZoneID)"
                RetVal = cmd.ExecuteNonQuery()
            Next
            trans.Commit()
            Func.WriteLog("修改群组", "Success. GroupID:" & En.GroupID)
        Catch ex As Exception
            trans.Rollback()
            Throw ex
        Finally
            cmd.Transaction = Nothing
            cmd = Nothing
            trans.Dispose()
            conn.Close()
            conn.Dispose()
            conn = Nothing
        End Try
        Return RetVal
    End Function

    Public Function DeleteGroup(ByVal IDList As List(Of Integer)) As Integer Implements iDBStore.DeleteGroup
        Dim Count As Integer = 0
        Dim conn As System.Data.Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As System.Data.Common.DbTransaction = conn.BeginTransaction
        Dim cmd As System.Data.Common.DbCommand = conn.CreateCommand
        cmd.Transaction = trans
        Dim p As System.Data.Common.DbParameter = cmd.CreateParameter
        p.ParameterName = "@GroupID"
        p.DbType = DbType.Int64
        cmd.Parameters.Add(p)
        Try
            Dim Index As Integer = 0
            For Each CardID As Integer In IDList
                Index += 1
                cmd.Parameters(0).Value = CardID
                '公用群组删除
                cmd.CommandText = "DELETE  FROM [Group] WHERE GroupID=@GroupID"
                cmd.ExecuteNonQuery()
                '删除权限
                cmd.CommandText = "DELETE  FROM [GroupAccession] WHERE GroupID=@GroupID"
                cmd.ExecuteNonQuery()
                Count += 1
                '删除楼层群组
                cmd.CommandText = "DELETE FROM FloorAccession WHERE GroupID=@GroupID"
                cmd.ExecuteNonQuery()
            Next
            trans.Commit()
            Func.WriteLog("删除群组", "Success.Amount:" & Count)
        Catch ex As Exception
            trans.Rollback()
            Throw ex
        Finally
            cmd.Transaction = Nothing
            cmd = Nothing
            trans.Dispose()
            conn.Close()
            conn.Dispose()
            conn = Nothing
        End Try
        Return Count
    End Function

    ''' <summary>
    ''' True when a [Group] row already has En.GroupID.
    ''' </summary>
    Public Function IsExistGroupID(ByVal En As DBData.GroupEntity) As Boolean Implements iDBStore.IsExistGroupID
        If DBCommon.ExecuteScalar("select count(*) from [Group] where GroupID=" & En.GroupID) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Without IsJoinDoor the raw accession rows are returned. With it, the inner join to Door
    ''' gives each entry's DoorIndex and TerminalID instead of DoorID, and accession rows whose door
    ''' no longer exists drop out.
    ''' </summary>
    Public Function LoadGroupAccession(ByVal GroupID As Integer, Optional ByVal IsJoinDoor As Boolean = False) As DataTable Implements iDBStore.LoadGroupAccession
        Dim sql As String = "SELECT * FROM [GroupAccession]  WHERE GroupID=" & GroupID
        If IsJoinDoor Then
            sql = "SELECT DoorIndex,TerminalID,TimeZoneID FROM GroupAccession inner Join Door ON Door.DoorID=GroupAccession.DoorID WHERE GroupID=" & GroupID
        End If
        Return DBCommon.GetDatatable(sql)
    End Function

    ''' <summary>
    ''' TimeZoneIDName comes back as an empty string column; this query does not fill it.
    ''' </summary>
    Public Function LoadGroupAccessionDetail(ByVal GroupID As Integer) As DataTable Implements iDBStore.LoadGroupAccessionDetail
        Return DBCommon.GetDatatable("SELECT Door.DoorName,Door.DoorID,Accessible,TimeZoneID,'' as TimeZoneIDName FROM GroupAccession inner Join Door ON Door.DoorID=GroupAccession.DoorID WHERE GroupID=" & GroupID)
    End Function
#End Region


#Region "GroupMapping"

    ''' <summary>
    ''' Rewrites the BigGroupID-to-terminal mapping in one transaction. The first entry for each
    ''' BigGroupID deletes that big group's old rows; later entries with the same BigGroupID skip
    ''' the delete, so rows inserted earlier in this call survive. Each entry then gets a
    ''' terminal-local GroupID, either reused from an existing row with the same settings or newly
    ''' picked, and one mapping row is inserted. En.GroupID is written back into the caller's
    ''' entities.
    ''' </summary>
    Public Sub UpdateGroupMapping(ByVal Lst As List(Of DBData.GroupMappingEntity)) Implements iDBStore.UpdateGroupMapping
        Dim conn As System.Data.Common.DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim trans As System.Data.Common.DbTransaction = conn.BeginTransaction
        Dim cmd As System.Data.Common.DbCommand = conn.CreateCommand
        cmd.Transaction = trans
        Try
            Dim BigGroupIDList As New List(Of UInt32)
            For Each En As DBData.GroupMappingEntity In Lst
                ' BigGroupIDList records which big groups were already cleared during this call.
                If Not BigGroupIDList.Contains(En.BigGroupID) Then
                    '删除原先的群组ID和设备的对应关系
                    cmd.CommandText = "DELETE FROM GroupMapping WHERE BigGroupID=" & En.BigGroupID
                    cmd.ExecuteNonQuery()
                    BigGroupIDList.Add(En.BigGroupID)
                End If
                '通过终端机+通道+时区获取groupid,并添加到bigtogroup
                If Not En.IsLift Then
                    '门禁
                    cmd.CommandText = "SELECT GroupID FROM GroupMapping WHERE TerminalID=" & En.TerminalID & " AND DoorIndex=" & En.DoorIndex & " AND TZIndex=" & En.TZIndex
                Else
                    '电梯
                    cmd.CommandText = "SELECT GroupID FROM GroupMapping WHERE TerminalID=" & En.TerminalID & " AND DoorIndex=" & En.DoorIndex & " AND TZIndex=" & En.TZIndex & " AND FloorData='" & Replace(En.FloorData, "'", "''") & "'"
                End If
                ' The lookup above matches terminal, door index and time zone index, and for lifts
                ' also the floor data text. A match means these settings already have a group on
                ' the terminal, so its GroupID is reused. With no row, o is Nothing and
                ' CInt(Nothing) is 0, so the non-short-circuit And still evaluates to False
                ' without error.
                Dim o As Object = cmd.ExecuteScalar
                If Not IsNothing(o) And CInt(o) >= 2 Then
                    '存在
                    En.GroupID = CInt(o)
                Else
                    '不存在
                    cmd.CommandText = "SELECT GroupID FROM GroupMapping WHERE TerminalID=" & En.TerminalID
                    ' Lists every GroupID already mapped on this terminal. The reader is closed
                    ' before cmd runs again, since the connection serves one open reader at a
                    ' time.
                    Dim Reader As Data.Common.DbDataReader = cmd.ExecuteReader
                    Dim ExsitGpList As New List(Of Integer)
                    While (Reader.Read)
                        ExsitGpList.Add(CInt(Reader(0)))
                    End While
                    Reader.Close()
                    Dim b As Boolean = False
                    ' Keeps the big group's number on the terminal when it fits and is free. On a
                    ' terminal using {2, 3}, BigGroupID 17 gets GroupID 17, while BigGroupID 300
                    ' exceeds 250 and falls to the scan below, getting 4.
                    If En.BigGroupID <= 250 AndAlso Not ExsitGpList.Contains(En.BigGroupID) Then
                        'bigid可以跟当前终端机普通群组ID一一对应,且未被占用
                        En.GroupID = En.BigGroupID
                        b = True
                    End If
                    If Not b Then
                        'bigid无法一一对应,或者被占用
                        For i As Integer = 2 To 250
                            If Not ExsitGpList.Contains(i) Then
                                En.GroupID = i
                                b = True
                                Exit For
                            End If
                        Next
                    End If
                    ' Reached only when all 249 local IDs on the terminal are in use.
                    If Not b Then
                        '普通群组已满.不可能.
                        Throw New Exception("No groupid can be assigned")
                    End If
                End If
                '添加新的
                cmd.CommandText = "INSERT INTO GroupMapping(BigGroupID,GroupID,TerminalID,DoorIndex,TZIndex,Accessible,FloorData) " &
                                        "VALUES(" & En.BigGroupID & "," & En.GroupID & "," & En.TerminalID & "," & En.DoorIndex & "," & En.TZIndex & "," & CInt(En.Accessible) & ",'" & Replace(En.FloorData, "'", "''") & "')"
                ' A row is inserted for every entry, including those whose GroupID was reused, so
                ' several mapping rows can share one GroupID on a terminal.
                cmd.ExecuteNonQuery()
            Next
            trans.Commit()
            ' The log records only the first entry's GroupID.
            If Lst.Count > 0 Then
                Func.WriteLog("新增群组", "Success.GroupID:" & Lst(0).GroupID)
            End If
        Catch ex As Exception
            trans.Rollback()
            Throw ex
        Finally
            cmd.Transaction = Nothing
            cmd = Nothing
            trans.Dispose()
            conn.Close()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' An empty FindStr returns every mapping; otherwise FindStr follows "WHERE 1=1" and must start
    ''' with a connector.
    ''' </summary>
    Public Function LoadGroupMapping(ByVal FindStr As String) As System.Data.DataTable Implements iDBStore.LoadGroupMapping
        Dim sql As String = "SELECT * FROM GroupMapping"
        If Not String.IsNullOrEmpty(FindStr) Then
            sql = "SELECT * FROM GroupMapping WHERE 1=1 " & FindStr
        End If
        Return DBCommon.GetDatatable(sql)
    End Function


#End Region

End Class
