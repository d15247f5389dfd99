Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Threading
Imports SemacV14.Entity
Imports SemacV14.Define
Imports Pool


Partial Class MSSQLDB
    Implements iDBStore


    ''' <summary>
    ''' Reads one user by exact user name through a parameterized query with a left join to Roles.
    ''' It returns Nothing when no row matches. Each row read replaces User, so if several rows
    ''' match, the last one read is returned. Note is filled from the role name rather than from the
    ''' Users.Note column that the query also selects.
    ''' </summary>
    Public Function LoadUserByUserName(ByVal UserName As String) As Solledex.DBData.UserEntity Implements Solledex.iDBStore.LoadUserByUserName
        Dim User As Solledex.DBData.UserEntity = Nothing
        Dim cnt As DbConnection = Pool.DBFactory.CreateConnection
        Dim cmd As DbCommand = cnt.CreateCommand
        cmd.CommandText = "select UserName,NickName,Users.RoleID,Users.Note,Roles.RoleName from [Users] LEFT JOIN Roles ON Users.RoleID=Roles.RoleID where UserName=@UserName"
        Dim pa As DbParameter = cmd.CreateParameter
        pa.ParameterName = "@UserName"
        pa.DbType = DbType.String
        pa.Value = UserName
        cmd.Parameters.Add(pa)
        Dim reader As DbDataReader = Nothing
        Try
            cnt.Open()
            reader = cmd.ExecuteReader
            While reader.Read
                User = New Solledex.DBData.UserEntity()
                User.UserName = reader("UserName")
                User.RoleID = reader("RoleID")
                User.NickName = reader("NickName")
                ' When the left join finds no role, RoleName comes back as DBNull. In that case
                ' the account named admin (compared case-insensitively) gets a fixed default note
                ' and every other account gets an empty string.
                If reader("RoleName") IsNot DBNull.Value Then
                    User.Note = reader("RoleName")
                Else
                    If User.UserName.ToLower = "admin" Then
                        User.Note = "默认帐号"
                    Else
                        User.Note = String.Empty
                    End If
               
                End If


            End While
        Finally
            ' The reader is still Nothing if Open or ExecuteReader threw, so it is checked before
            ' closing; the connection is closed and disposed on every path.
            If reader IsNot Nothing Then reader.Close()
            cnt.Close()
            cnt.Dispose()
            cnt = Nothing
        End Try
        Return User
    End Function

#Region "User "


    Private Sub CreateParameterOfUser(ByVal En As Solledex.DBData.UserEntity, ByRef cmd As DbCommand)
        Dim pa As DbParameter = cmd.CreateParameter
        pa.ParameterName = "@UserName"
        pa.Value = En.UserName
        pa.DbType = DbType.String
        cmd.Parameters.Add(pa)
        pa = cmd.CreateParameter
        pa.ParameterName = "@NickName"
        pa.Value = En.NickName
        pa.DbType = DbType.String
        cmd.Parameters.Add(pa)
        pa = cmd.CreateParameter
        pa.ParameterName = "@Password"
        pa.Value = En.Password
        pa.DbType = DbType.String
        cmd.Parameters.Add(pa)
        pa = cmd.CreateParameter
        pa.ParameterName = "@RoleID"
        pa.Value = En.RoleID
        pa.DbType = DbType.Int32
        cmd.Parameters.Add(pa)
        pa = cmd.CreateParameter
        pa.ParameterName = "@Note"
        pa.Value = En.Note
        pa.DbType = DbType.String
        cmd.Parameters.Add(pa)
    End Sub

#End Region

#Region "Map"


    ''' <summary>
    ''' Adds a map and its points in one transaction on one connection. It picks the lowest positive
    ''' MapID not yet used, inserts the MapPhoto row, then inserts one MapPoint row per point with
    ''' that ID. Any failure rolls everything back and rethrows, and the success log line is written
    ''' only after the commit.
    ''' </summary>
    Public Function AddMap(ByVal En As Solledex.DBData.MapEntity, ByVal MapPointList As List(Of Solledex.DBData.MapPointEntity)) As Integer Implements Solledex.iDBStore.AddMap
        Dim res As Integer
        Dim cnt As DbConnection = Pool.DBFactory.CreateConnection()
        cnt.Open()
        Dim tran As DbTransaction = cnt.BeginTransaction()
        Dim cmd As DbCommand = cnt.CreateCommand
        cmd.Transaction = tran
        Try

            ' All existing IDs are read through the same transaction-bound command before the new
            ' ID is chosen, and the reader is closed before the command is reused for the insert.
            cmd.CommandText = "SELECT MapID FROM [MapPhoto]"
            Dim lst As New List(Of Integer)
            Dim reader As DbDataReader = cmd.ExecuteReader
            While reader.Read
                lst.Add(reader(0))
            End While
            reader.Close()
            ' Searches upward from 1 for the first gap: with existing IDs 1, 2 and 4 the new map
            ' gets 3; with no maps it gets 1; with 1, 2 and 3 it gets 4.
            Dim i As Integer = 1
            Do
                If Not lst.Contains(i) Then
                    En.MapID = i
                    Exit Do
                End If
                i += 1
            Loop Until i > Integer.MaxValue

            ' CreateParameterOfMap reads En.MapID, so it has to run after the gap search has
            ' written the chosen ID into the entity.
            cmd.CommandText = "INSERT INTO [MapPhoto](MapID,Name,Photo,Note) VALUES(@MapID,@Name,@Photo,@Note)"
            CreateParameterOfMap(En, cmd)
            res = cmd.ExecuteNonQuery()

            ' Each point's MapID is overwritten on the caller's own objects to point at the new
            ' map. The numeric fields are concatenated straight into the statement text instead of
            ' being bound as parameters.
            For Each [Each] As Solledex.DBData.MapPointEntity In MapPointList
                [Each].MapID = En.MapID
                cmd.CommandText = "INSERT INTO [MapPoint](MapID,DoorID,X,Y) VALUES(" & [Each].MapID & "," & [Each].DoorID & "," & [Each].X & "," & [Each].Y & ")"
                cmd.ExecuteNonQuery()
            Next
            ' The commit comes only after the map row and every point row have been inserted, so a
            ' map is never left with only some of its points.
            tran.Commit()
        Catch ex As Exception
            ' Rolling back before rethrowing undoes the MapPhoto insert as well. The Finally block
            ' still disposes the transaction and closes the connection.
            tran.Rollback()
            Throw ex
        Finally
            cmd = Nothing
            tran.Dispose()
            cnt.Close()
            cnt.Dispose()
            cnt = Nothing
        End Try
        Pool.Func.WriteLog("Add Map", "Success.Amount:1 , Map name:" & En.Name)
        ' res is the row count of the MapPhoto insert alone (1 on success); point rows are not
        ' counted.
        Return res
    End Function


    ''' <summary>
    ''' Updates only Name and Note of the map (Photo is left as it is), then replaces the map's
    ''' points, all in one transaction. If no MapPhoto row has this MapID, res is 0, but the point
    ''' delete and inserts still run for that ID.
    ''' </summary>
    Public Function UpdateMap(ByVal En As Solledex.DBData.MapEntity, ByVal MapPointList As List(Of Solledex.DBData.MapPointEntity)) As Integer Implements Solledex.iDBStore.UpdateMap
        Dim res As Integer
        Dim cnt As DbConnection = Pool.DBFactory.CreateConnection()
        cnt.Open()
        Dim tran As DbTransaction = cnt.BeginTransaction()
        Dim cmd As DbCommand = cnt.CreateCommand
        cmd.Transaction = tran
        Try
            cmd.CommandText = "UPDATE [MapPhoto] SET Name=@Name,Note=@Note WHERE MapID=" & En.MapID
            Dim pa As DbParameter = cmd.CreateParameter
            pa.ParameterName = "@Name"
            pa.Value = En.Name
            pa.DbType = DbType.String
            cmd.Parameters.Add(pa)

            pa = cmd.CreateParameter
            pa.ParameterName = "@Note"
            pa.Value = En.Note
            pa.DbType = DbType.String
            cmd.Parameters.Add(pa)
            res = cmd.ExecuteNonQuery()

            ' Deleting every point before reinserting makes MapPointList the complete new set: an
            ' empty list leaves the map with no points.
            cmd.CommandText = "DELETE FROM [MapPoint] WHERE MapID=" & En.MapID
            cmd.ExecuteNonQuery()

            ' The command still carries the @Name and @Note parameters from the update, while the
            ' point values are concatenated into the text.
            For Each [Each] As Solledex.DBData.MapPointEntity In MapPointList
                [Each].MapID = En.MapID
                cmd.CommandText = "INSERT INTO [MapPoint](MapID,DoorID,X,Y) VALUES(" & [Each].MapID & "," & [Each].DoorID & "," & [Each].X & "," & [Each].Y & ")"
                cmd.ExecuteNonQuery()
            Next
            tran.Commit()
        Catch ex As Exception
            tran.Rollback()
            Throw ex
        Finally
            cmd = Nothing
            tran.Dispose()
            cnt.Close()
            cnt.Dispose()
            cnt = Nothing
        End Try
        Pool.Func.WriteLog("Update Map", "Success.Amount:1 , Map name:" & En.Name)
        Return res
    End Function

    ''' <summary>
    ''' Deletes the map row and then its points in one transaction. res counts only the MapPhoto
    ''' rows removed, so 0 means no map had this ID, although matching MapPoint rows are still
    ''' deleted. The log line is written inside Try after the commit.
    ''' </summary>
    Public Function DeleteMap(ByVal MapID As Integer) As Integer Implements Solledex.iDBStore.DeleteMap

        Dim res As Integer = 0
        Dim cnt As DbConnection = Pool.DBFactory.CreateConnection()
        cnt.Open()
        Dim tran As DbTransaction = cnt.BeginTransaction()
        Dim cmd As DbCommand = cnt.CreateCommand
        cmd.Transaction = tran
        Try
            cmd.CommandText = "DELETE FROM [MapPhoto] WHERE MapID=" & MapID
            res = cmd.ExecuteNonQuery()

            cmd.CommandText = "DELETE FROM [MapPoint] WHERE MapID=" & MapID
            cmd.ExecuteNonQuery()

            tran.Commit()
            Pool.Func.WriteLog("Delete Map", "Success. Amount:" & res)
        Catch ex As Exception
            tran.Rollback()
            Throw ex
        Finally
            cmd.Dispose()
            tran.Dispose()
            cnt.Close()
            cnt.Dispose()
            cnt = Nothing
        End Try
        Return res
    End Function

    ''' <summary>
    ''' FindStr is appended as it is after "WHERE 1=1", so a non-empty value must begin with a
    ''' connector such as AND. The empty default returns every map row.
    ''' </summary>
    Public Function LoadMap(Optional ByVal FindStr As String = "") As DataTable Implements Solledex.iDBStore.LoadMap
        Dim sql As String = "SELECT * FROM [MapPhoto] WHERE 1=1  " & FindStr
        Return Pool.DBCommon.GetDatatable(sql)
    End Function

    ''' <summary>
    ''' Same contract as LoadMap: FindStr is raw SQL appended after "WHERE 1=1", and an empty string
    ''' returns every point row.
    ''' </summary>
    Public Function LoadMapPoint(Optional ByVal FindStr As String = "") As DataTable Implements Solledex.iDBStore.LoadMapPoint
        Dim sql As String = "SELECT * FROM [MapPoint] WHERE 1=1  " & FindStr
        Return Pool.DBCommon.GetDatatable(sql)
    End Function


    Private Sub CreateParameterOfMap(ByVal En As Solledex.DBData.MapEntity, ByRef cmd As DbCommand)
        Dim pa As DbParameter = cmd.CreateParameter
        pa.ParameterName = "@MapID"
        pa.Value = En.MapID
        pa.DbType = DbType.Int64
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@Name"
        pa.Value = En.Name
        pa.DbType = DbType.String
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@Photo"
        pa.Value = En.Photo
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@Note"
        pa.Value = En.Note
        pa.DbType = DbType.String
        cmd.Parameters.Add(pa)
    End Sub

#End Region

    ''' <summary>
    ''' Calls the worker directly on the caller's thread, so this returns only after every entity
    ''' has been processed. Nothing happens when EntityList is Nothing.
    ''' </summary>
    Public Sub SaveDoorLog(ByVal Ea As SemacV14.Service.ExecuteArgz) Implements Solledex.iDBStore.SaveDoorLog
        If IsNothing(Ea.EntityList) = False Then
            SaveDoorLogAsync(Ea)
        End If
    End Sub

    ''' <summary>
    ''' Hands the same work to the thread pool and returns at once. Failures inside the worker are
    ''' only logged and never reach the caller.
    ''' </summary>
    Public Sub SaveDoorLogRealtimeTransaction(ByVal Ea As SemacV14.Service.ExecuteArgz) Implements Solledex.iDBStore.SaveDoorLogRealtimeTransaction
        If IsNothing(Ea.EntityList) = False Then
            ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf SaveDoorLogAsync), Ea)
        End If
    End Sub

    ''' <summary>
    ''' obj must be an ExecuteArgz whose EntityList holds DoorLogEntity items; any other item makes
    ''' the cast throw. The error is caught below, and the remaining entities are skipped while
    ''' earlier inserts stay, because no transaction is used. SyncLock on the argument object
    ''' serializes workers that receive the same instance.
    ''' </summary>
    Private Sub SaveDoorLogAsync(ByVal obj As Object)

        Dim cnt As DbConnection = Pool.DBFactory.CreateConnection()
        Dim cmd As DbCommand = cnt.CreateCommand()
        SyncLock obj
            Try
                cnt.Open()
                ' The parameter set is built once for the whole batch; each loop pass overwrites
                ' the values on the same command.
                CreateParameterOfDoorLogData(cmd)

                Dim Ea As SemacV14.Service.ExecuteArgz = obj
                Dim Lst As List(Of SemacV14.IEntity) = Ea.EntityList
                Dim Amount As Integer = Lst.Count
                Dim i As Integer
                For i = 0 To Lst.Count - 1
                    Dim En As SemacV14.Entity.DoorLogEntity = Lst(i)

                    ' DateTime, TerminalID, DoorNo and LogIndex together form the key used by the
                    ' duplicate check below.
                    cmd.Parameters("@DateTime").Value = En.EntryDate
                    cmd.Parameters("@TerminalID").Value = En.TerminalID
                    cmd.Parameters("@DoorNo").Value = En.DoorNo
                    cmd.Parameters("@LogIndex").Value = En.LogIndex
                    cmd.Parameters("@UserID").Value = En.UserID

                    cmd.Parameters("@EventID").Value = En.EventAlarmCodeInt32
                    cmd.Parameters("@InOutID").Value = En.InOutIndicationInt32
                    cmd.Parameters("@VerificationID").Value = En.VerificationSourceInt32
                    cmd.Parameters("@EmployeeID").Value = En.EmployeeID
                    cmd.Parameters("@CardNo").Value = En.CardNo
                    cmd.Parameters("@EventAlarmCode").Value = En.EventAlarmCode
                    cmd.Parameters("@InOutIndication").Value = En.InOutIndication
                    cmd.Parameters("@VerificationSource").Value = En.VerificationSource
                    cmd.Parameters("@FKeyID").Value = En.FunctionKeyInt32
                    cmd.Parameters("@DepType").Value = En.DepType
                    ' The command text alternates between this SELECT and the INSERT on each pass,
                    ' while both share the one parameter collection. A row that already exists is
                    ' skipped, so delivering the same batch again adds nothing.
                    cmd.CommandText = "SELECT COUNT(*) FROM [DoorLog] WHERE [DateTime]=@DateTime AND TerminalID=@TerminalID AND DoorNo=@DoorNo AND LogIndex=@LogIndex"
                    If cmd.ExecuteScalar > 0 Then

                    Else
                        ' LogArrivalDateTime is stamped by the server with GetDate() rather than
                        ' taken from the entity.
                        cmd.CommandText = "INSERT INTO [DoorLog]([DateTime],TerminalID,DoorNo,LogIndex,UserID,EmployeeID,CardNo,EventAlarmCode,InOutIndication,VerificationSource,EventID,InOutID,VerificationID,LogArrivalDateTime,FKeyID,DepType) " &
                            "VALUES (@DateTime,@TerminalID,@DoorNo,@LogIndex,@UserID,@EmployeeID,@CardNo,@EventAlarmCode,@InOutIndication,@VerificationSource,@EventID,@InOutID,@VerificationID,GetDate(),@FKeyID,@DepType)"
                        cmd.ExecuteNonQuery()
                        ' Only for realtime transaction reports, and only after a new row was
                        ' actually inserted, a RealtimeTransactionRequest with the terminal and
                        ' log index is queued on the terminal's channel. Duplicates and terminals
                        ' with no channel ID send nothing.
                        If Ea.CommandType = SemacV14.Define.CommandType.RealtimeTransactionReport Then
                            Dim cid As String = Terminal.GetChannelID(En.TerminalID)
                            If String.IsNullOrEmpty(cid) = False Then
                                Dim rtr As New SemacV14.Request.RealtimeTransactionRequest(En.TerminalID, En.LogIndex)
                                SemacV14.Service.SendingQueue.Send(New SemacV14.Service.ExecuteArgz(cid, rtr))
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Errors are logged and swallowed, so neither SaveDoorLog caller sees them.
                Pool.Func.WriteLog("DBStore.SaveDoorLogAsync", ex.Message)
            Finally
                cmd.Dispose()
                cnt.Close()
                cnt.Dispose()
                cnt = Nothing
            End Try
        End SyncLock
    End Sub

    Private Sub CreateParameterOfDoorLogData(ByRef cmd As DbCommand)
        Dim pa As DbParameter = cmd.CreateParameter
        pa.ParameterName = "@DateTime"
        pa.DbType = DbType.DateTime
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@TerminalID"
        pa.DbType = DbType.Int64
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@DoorNo"
        pa.DbType = DbType.Int64
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@LogIndex"
        pa.DbType = DbType.Int64
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@UserID"
        pa.DbType = DbType.Int64
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@EmployeeID"
        pa.DbType = DbType.String
        pa.Value = String.Empty
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@CardNo"
        pa.DbType = DbType.String
        pa.Value = String.Empty
        cmd.Parameters.Add(pa)


        pa = cmd.CreateParameter
        pa.ParameterName = "@EventAlarmCode"
        pa.DbType = DbType.String
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@InOutIndication"
        pa.DbType = DbType.String
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@VerificationSource"
        pa.DbType = DbType.String
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@EventID"
        pa.DbType = DbType.Int32
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@InOutID"
        pa.DbType = DbType.Int32
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@VerificationID"
        pa.DbType = DbType.Int32
        cmd.Parameters.Add(pa)


        pa = cmd.CreateParameter
        pa.ParameterName = "@FKeyID"
        pa.DbType = DbType.Int32
        cmd.Parameters.Add(pa)
        pa = cmd.CreateParameter
        pa.ParameterName = "@DepType"
        pa.DbType = DbType.Int32
        cmd.Parameters.Add(pa)
    End Sub

    ''' <summary>
    ''' 保存 实时 抓拍数据
    ''' </summary>
    ''' <param name="Ea"></param>
    ''' <remarks></remarks>
    Public Sub SaveRealtimeCapturedImageData(ByVal Ea As SemacV14.Service.ExecuteArgz) Implements Solledex.iDBStore.SaveRealtimeCapturedImageData
        ' Any command type other than a realtime captured-image report is ignored. Otherwise the
        ' save is queued on the thread pool when a callback entity is present.
        If Ea.CommandType <> SemacV14.Define.CommandType.RealtimeCapturedImageReport Then Exit Sub
        If IsNothing(Ea.CallbackEntity) = False Then


            ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf SaveRealtimeCapturedImageDataAsync), Ea)
        End If
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread under a lock on the ExecuteArgz instance; the Exit Sub
    ''' statements inside SyncLock still release that lock. CallbackEntity must be an
    ''' IPCameraCapturedInJPEGEntity, and an entity with no image bytes is dropped.
    ''' </summary>
    Private Sub SaveRealtimeCapturedImageDataAsync(ByVal obj As Object)
        SyncLock obj
            Dim En As SemacV14.Entity.IPCameraCapturedInJPEGEntity = CType(obj, SemacV14.Service.ExecuteArgz).CallbackEntity
            If En.CapturedImageBytes Is Nothing = True Then Exit Sub

            ' An oversized image is not stored. After a 3-second sleep on the pool thread, a fixed
            ' note is written onto the matching DoorLog row, found by the same four key values. If
            ' that row does not exist yet, the update changes nothing.
            If Pool.Tools.IsImageTooLarge(En.CapturedImageBytes, False) Then
                Threading.Thread.Sleep(3000)
                Pool.DBCommon.ExecuteNonQuery("update DoorLog set Note=N'超过限制大小,未抓拍' where TerminalID=" & En.TerminalID & " AND DoorNo=" & En.DoorNo & " and LogIndex=" & En.LogIndex & " and DateTime='" & Pool.Tools.DateTimeToSQLString(En.EntryDate, Pool.Tools.DateType.Datetime) & "'")
                Exit Sub
            End If

            Dim cnt As DbConnection = Pool.DBFactory.CreateConnection()
            cnt.Open()

            Dim cmd As DbCommand = cnt.CreateCommand()
            Try
                CreateParameterOfRealtimeCapturedImageData(cmd)

                cmd.Parameters("@DateTime").Value = En.EntryDate
                cmd.Parameters("@TerminalID").Value = En.TerminalID
                cmd.Parameters("@DoorNo").Value = En.DoorNo
                cmd.Parameters("@LogIndex").Value = En.LogIndex

                cmd.Parameters("@UserID").Value = En.UserID
                ' Clone gives the parameter its own copy of the image bytes rather than the
                ' entity's array.
                cmd.Parameters("@CapturedImage").Value = En.CapturedImageBytes.Clone()


                ' Same four-part duplicate key as the door log, so an image already stored for an
                ' event is not inserted again. @CapturedImage and @UserID stay attached to this
                ' SELECT but are not referenced by it.
                cmd.CommandText = "SELECT COUNT(*) FROM [DoorCaptured] WHERE [DateTime]=@DateTime AND TerminalID=@TerminalID AND DoorNo=@DoorNo AND LogIndex=@LogIndex"
                If cmd.ExecuteScalar <= 0 Then

                    cmd.CommandText = "INSERT INTO [DoorCaptured]([DateTime],TerminalID,DoorNo,LogIndex,CapturedImage,UserID) " & _
                    "VALUES (@DateTime,@TerminalID,@DoorNo,@LogIndex,@CapturedImage,@UserID)"
                    cmd.ExecuteNonQuery()

                End If

            Catch ex As Exception
                Pool.Func.WriteLog("SaveRealtimeCapturedImageDataAsync.SaveLog", ex.Message)
            Finally
                cmd.Dispose()
                cnt.Close()
                cnt.Dispose()
                cnt = Nothing
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Looks at the user's two most recently arrived DoorLog rows and takes the first whose
    ''' DateTime differs from CurrentDate. It then loads that event's image from DoorCaptured. For
    ''' example, if the newest row's time equals CurrentDate, the second row is used. Nothing is
    ''' returned when neither row qualifies, or when no image is stored for the chosen event.
    ''' </summary>
    Public Function GetCapturedLatestImageInByUserID(ByVal UserID As ULong, ByVal CurrentDate As DateTime) As Image Implements Solledex.iDBStore.GetCapturedLatestImageInByUserID
        Dim img As Image = Nothing
        Dim cnt As DbConnection = Pool.DBFactory.CreateConnection()
        Dim reader3 As DbDataReader = Nothing
        Try
            cnt.Open()
            Dim cmd3 As DbCommand = cnt.CreateCommand()
            cmd3.CommandText = "SELECT TOP 2 DateTime,LogIndex,TerminalID,DoorNo,InOutID FROM DoorLog WHERE UserID=" & UserID.ToString & " ORDER BY LogArrivalDateTime DESC"
            reader3 = cmd3.ExecuteReader
            Dim LogIndex As Integer = 0
            Dim LogDate As DateTime = Nothing
            ' Integer.MinValue marks that no row was chosen, and it gates the image lookup below.
            Dim TerminalID As Integer = Integer.MinValue
            Dim DoorNo As Integer = 0
            While reader3.Read


                ' The comparison is exact, so only a row with the identical DateTime value is
                ' skipped.
                If Not reader3("DateTime") = CurrentDate Then
                    LogIndex = reader3("LogIndex")
                    LogDate = reader3("DateTime")
                    TerminalID = reader3("TerminalID")
                    DoorNo = reader3("DoorNo")
                    Exit While
                End If
            End While
            reader3.Close()


            If TerminalID > Integer.MinValue Then
                ' Parameters are cleared before cmd3 is reused for the second query.
                cmd3.Parameters.Clear()
                CreateParaOfDoorlogPKey(cmd3, LogDate, TerminalID, DoorNo, LogIndex)
                cmd3.CommandText = "SELECT TOP 1 CapturedImage FROM DoorCaptured WHERE TerminalID=@TerminalID AND DoorNo=@DoorNo AND DateTime=@DateTime AND LogIndex=@LogIndex"
                reader3 = cmd3.ExecuteReader
                While reader3.Read
                    Dim bytes() As Byte = reader3(0)
                    ' The MemoryStream is left open, because an image loaded from a stream by GDI+
                    ' needs the stream for as long as the image is in use.
                    img = Bitmap.FromStream(New IO.MemoryStream(bytes))
                    Exit While
                End While
                reader3.Close()
            End If


        Finally
            ' The reader may already be closed on the normal path or still open after an
            ' exception, so it is closed only when needed.
            If reader3 IsNot Nothing AndAlso Not reader3.IsClosed Then reader3.Close()
            reader3 = Nothing
            cnt.Close()
            cnt.Dispose()
            cnt = Nothing
        End Try
        Return img
    End Function

    Private Sub CreateParameterOfRealtimeCapturedImageData(ByRef cmd As DbCommand)
        Dim pa As DbParameter = cmd.CreateParameter
        pa.ParameterName = "@DateTime"
        pa.DbType = DbType.DateTime
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@TerminalID"
        pa.DbType = DbType.Int64
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@DoorNo"
        pa.DbType = DbType.Int64
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@LogIndex"
        pa.DbType = DbType.Int64
        cmd.Parameters.Add(pa)


        pa = cmd.CreateParameter
        pa.ParameterName = "@CapturedImage"
        cmd.Parameters.Add(pa)

        pa = cmd.CreateParameter
        pa.ParameterName = "@UserID"
        pa.DbType = DbType.Int64
        cmd.Parameters.Add(pa)

    End Sub

    ''' <summary>
    ''' Builds the four DoorLog key parameters with their values already set. Integer arguments go
    ''' into Int64-typed parameters, and the names match the WHERE clause in
    ''' GetCapturedLatestImageInByUserID.
    ''' </summary>
    Private Shared Sub CreateParaOfDoorlogPKey(ByRef Cmd As DbCommand, ByVal LogTime As DateTime, ByVal TerminalID As Integer, ByVal DoorNo As Integer, ByVal LogIndex As Integer)
        Dim pa As DbParameter = Cmd.CreateParameter()
        pa.ParameterName = "@DateTime"
        pa.DbType = DbType.DateTime
        pa.Value = LogTime
        Cmd.Parameters.Add(pa)

        pa = Cmd.CreateParameter
        pa.ParameterName = "@TerminalID"
        pa.DbType = DbType.Int64
        pa.Value = TerminalID
        Cmd.Parameters.Add(pa)

        pa = Cmd.CreateParameter
        pa.ParameterName = "@DoorNo"
        pa.DbType = DbType.Int64
        pa.Value = DoorNo
        Cmd.Parameters.Add(pa)

        pa = Cmd.CreateParameter
        pa.ParameterName = "@LogIndex"
        pa.DbType = DbType.Int64
        pa.Value = LogIndex
        Cmd.Parameters.Add(pa)
    End Sub

    ''' <summary>
    ''' Returns one page of door logs, newest ID first, and sets TotalCount through a separate COUNT
    ''' query. DepStr completes "Doorlog.DepType" (for example " IN(0,2) "), and FindStr is raw SQL
    ''' that must begin with AND. Note is only tested for Nothing: any other value adds the captured
    ''' image column through a left join.
    ''' </summary>
    Public Function LoadDoorlogPageExecutor(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Note As Object, ByVal DepStr As String) As DataTable
        Dim ds As New DataSet


        Dim cnt As DbConnection = Pool.DBFactory.CreateConnection()

        Dim sql As String = "SELECT TOP " & PageSize & " Terminal.TerminalName,Doorlog.ID,Doorlog.VerificationID,Door.DoorID as DoorID,Door.DoorName, Doorlog.DateTime,Doorlog.TerminalID,Doorlog.DoorNo,Doorlog.LogIndex,DoorLog.UserID,DoorLog.CardNo,DoorLog.Note,Persons.UserName," &
       "DepartmentHouse.Department,EventAlarmCode,EventID,InOutIndication,VerificationSource,LogArrivalDateTime "
        If Not IsNothing(Note) = True Then
            sql &= ",DoorCaptured.CapturedImage FROM [DoorLog] " _
          & " LEFT JOIN DoorCaptured ON DoorCaptured.TerminalID=DoorLog.TerminalID AND DoorCaptured.DoorNo=DoorLog.DoorNo AND DoorCaptured.LogIndex=DoorLog.LogIndex AND DoorCaptured.DateTime=DoorLog.DateTime "
        Else
            sql &= " FROM [Doorlog] "
        End If
        sql &= "LEFT JOIN [Persons] ON DoorLog.UserID=Persons.UserID LEFT JOIN [Door] ON Door.TerminalID=Doorlog.TerminalID AND Door.DoorIndex=Doorlog.DoorNo " & _
       " left join DepartmentHouse ON DepartmentHouse.Did=Persons.Department "

        sql &= " LEFT JOIN [Terminal] ON Terminal.TerminalID=DoorLog.TerminalID "
        ' Page 1 takes the top PageSize rows. A later page n first takes the top (n-1)*PageSize
        ' matching IDs, then returns the next PageSize rows whose ID is below their minimum. For
        ' example, with PageSize 20 and page 3, the inner query takes 40 IDs. FindStr is used in
        ' the inner query, which reads Doorlog alone, and in the joined outer query, so it must be
        ' valid in both.
        Select Case CurrentPage
            Case 1
                sql &= " WHERE Doorlog.DepType " & DepStr & FindStr & " ORDER BY Doorlog.ID DESC"

            Case Else
                sql &= " WHERE Doorlog.DepType " & DepStr & " AND Doorlog.ID<(SELECT MIN(ID) FROM  (SELECT TOP " & (CurrentPage - 1) * PageSize & " ID FROM Doorlog WHERE Doorlog.DepType " & DepStr & FindStr & " ORDER BY ID DESC) as T) " & FindStr & " ORDER BY Doorlog.ID DESC"
        End Select

        Dim cmd As DbCommand = cnt.CreateCommand
        ' The count reads Doorlog without joins and uses the same DepType and FindStr filter as
        ' the page query.
        cmd.CommandText = "SELECT COUNT(*) From Doorlog  WHERE Doorlog.DepType " & DepStr & FindStr
        Try
            cnt.Open()
            TotalCount = cmd.ExecuteScalar
            ' The adapter runs the page query on the connection that is already open.
            Dim da As DbDataAdapter = DBFactory.CreateDataAdapter(sql, cnt)
            da.Fill(ds)
            sql = Nothing
        Finally
            If cnt.State <> ConnectionState.Closed Then cnt.Close()

            cnt.Dispose()
            cnt = Nothing
        End Try

        ' The page query yields a single result set, which the fill places in Tables(0).
        Return ds.Tables(0)
    End Function

    Public Function LoadDoorLogOfCarPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Note As Object) As DataTable Implements Solledex.iDBStore.LoadDoorLogOfCarPage
        PatchPersonAndCar(FindStr)
        ' Vehicle logs are the rows with DepType 1 or 3.
        Return LoadDoorlogPageExecutor(CurrentPage, PageSize, FindStr, TotalCount, Note, " IN(1,3) ")
    End Function


    Public Function LoadDoorLogOfPersonsPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Note As Object) As DataTable Implements Solledex.iDBStore.LoadDoorLogOfPersonsPage
        PatchPersonAndCar(FindStr)
        ' Person logs are the rows with DepType 0 or 2.
        Return LoadDoorlogPageExecutor(CurrentPage, PageSize, FindStr, TotalCount, Note, " IN(0,2) ")
    End Function

    ''' <summary>
    ''' Deletes each user's floor-access rows with one statement per ID inside a single transaction,
    ''' and rolls back every deletion if any fails. The returned value is EmpList.Count, not the
    ''' number of rows deleted, so a repeated ID is counted twice. An empty list commits nothing and
    ''' returns 0.
    ''' </summary>
    Public Function DeletePersonFloorData(ByVal EmpList As List(Of ULong)) As Integer Implements iDBStore.DeletePersonFloorData
        Dim cnt As DbConnection = Pool.DBFactory.CreateConnection()
        Dim cmd As DbCommand = cnt.CreateCommand
        cnt.Open()
        Dim tran As DbTransaction = cnt.BeginTransaction()
        cmd.Transaction = tran
        Dim UIDStr As String = String.Empty
        Try
            For Each UID As ULong In EmpList
                cmd.CommandText = "DELETE FROM PersonFloorAccession WHERE UserID =" & UID.ToString
                cmd.ExecuteNonQuery()
                ' Builds the log text with commas only between IDs: 5 then 9 gives "5,9".
                If String.IsNullOrEmpty(UIDStr) Then
                    UIDStr &= UID
                Else
                    UIDStr &= "," & UID
                End If
            Next
            tran.Commit()
        Catch ex As Exception
            tran.Rollback()
            Throw
        Finally
            tran.Dispose()
            cnt.Close()
            cnt.Dispose()
            cnt = Nothing
        End Try
        Pool.Func.WriteLog("删除人员楼层权限", "Success.UserID List:" & UIDStr)
        Return EmpList.Count
    End Function

    ''' <summary>
    ''' Returns the first StartNumber found. When the scalar call returns Nothing, the start floor
    ''' is taken as 1.
    ''' </summary>
    Public Function GetElevatorStartFloor() As Integer Implements iDBStore.GetElevatorStartFloor
        Dim obj As Object = Pool.DBCommon.ExecuteScalar("SELECT TOP 1 StartNumber FROM FloorStartNumber")
        If IsNothing(obj) Then
            Return 1
        Else
            Return CInt(obj)
        End If
    End Function
End Class
