#Region "Imports"
Imports System.Data.Common
Imports System.Xml
Imports System.Drawing
Imports System.Net.Mail
#End Region
Partial Friend Class MSSQLDB
    Implements iDBStore

#Region "Other"
    ''' <summary>
    ''' Returns the FloorData of the first PersonFloorAccession row for the user; with no row,
    ''' ExecuteScalar yields Nothing.
    ''' </summary>
    Public Function GetPersonFloorData(ByVal UserID As ULong) As Byte() Implements iDBStore.GetPersonFloorData
        Return Pool.DBCommon.ExecuteScalar("SELECT TOP 1 FloorData FROM PersonFloorAccession WHERE userid=" & UserID.ToString)

    End Function
    ''' <summary>
    ''' The update has no WHERE clause, so it rewrites StartNumber on every row. A row for
    ''' ElevatorID 1 is inserted only when the update touches nothing, i.e. the table is empty. In
    ''' that case the update gives 0, the insert gives 1, and 1 is returned. The log is written in
    ''' both cases.
    ''' </summary>
    Public Function UpdateElevatorStartFloor(ByVal StartNumber As Integer) As Integer Implements iDBStore.UpdateElevatorStartFloor
        Dim result As Integer = Pool.DBCommon.ExecuteNonQuery("UPDATE FloorStartNumber SET StartNumber=" & StartNumber)
        If result = 0 Then
            result = Pool.DBCommon.ExecuteNonQuery("INSERT INTO FloorStartNumber(ElevatorID,StartNumber) VALUES(1," & StartNumber & ")")
        End If
        Pool.Func.WriteLog("修改电梯首层", "Success")
        Return result

    End Function
    Public Function UpdatePersonFloorDataBatch(ByVal EmpList As List(Of ULong), ByVal FloorData As Byte()) As Integer Implements iDBStore.UpdatePersonFloorDataBatch
        Dim conn As DbConnection = Pool.DBFactory.CreateConnection
        Dim cmd As DbCommand = conn.CreateCommand

        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        cmd.Transaction = tran

        Try
            Dim para As DbParameter = cmd.CreateParameter
            para.ParameterName = "@FloorData"
            para.DbType = DbType.Binary
            para.Value = FloorData
            cmd.Parameters.Add(para)

            Dim tmpIDlist As String = String.Empty
            For Each Items In EmpList
                cmd.CommandText = "DELETE FROM PersonFloorAccession WHERE UserID=" & Items.ToString
                cmd.ExecuteNonQuery()
                cmd.CommandText = "INSERT INTO PersonFloorAccession(UserID,FloorData) VALUES(" & Items.ToString & ",@FloorData)"
                cmd.ExecuteNonQuery()
                ' Builds the comma list for the log: users 10 and 11 give "10,11".
                If String.IsNullOrEmpty(tmpIDlist) Then
                    tmpIDlist &= Items
                Else
                    tmpIDlist &= "," & Items
                End If
            Next
            tran.Commit()
            Pool.Func.WriteLog("修改人员楼层权限", "Success.UserID List:" & tmpIDlist)
        Catch ex As Exception
            ' On failure the transaction is rolled back and the connection closed before
            ' rethrowing, so the cleanup after the Try block runs only on success.
            tran.Rollback()
            tran = Nothing
            conn.Close()
            conn = Nothing
            Throw ex
        End Try
        tran.Dispose()
        tran = Nothing
        conn.Close()
        conn = Nothing
        Return EmpList.Count

    End Function

#End Region

#Region "VISITOR"

    ''' <summary>
    ''' Registers a visitor and companions in one transaction. The Visitor insert carries a fresh
    ''' GUID as ReferID, which is then used to read back the ID the database gave the new row. That
    ''' ID keys the optional photo and the companion rows, and a GUID per companion keys each
    ''' companion's optional photo. The log entry is written only after the commit.
    ''' </summary>
    Public Sub AddVisitor(ByVal En As DBData.Visitor) Implements iDBStore.AddVisitor
        Dim conn As DbConnection = Pool.DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran
        Try
            CreateVisitorPara(cmd, En)
            cmd.CommandText = "insert into Visitor(UserName,Sex,Address,CardNo,CredentialNo,CredentialType,WorkUnit,Reason,TotalNumber,CarType,CarNo,Belonging,Note,OwnerID,ReferID) " & _
                " values(@UserName,@Sex,@Address,@CardNo,@CredentialNo,@CredentialType,@WorkUnit,@Reason,@TotalNumber,@CarType,@CarNo,@Belonging,@Note,@OwnerID,@ReferID) "
            cmd.ExecuteNonQuery()

            ' @ReferID is still bound from CreateVisitorPara, so this query finds the row just
            ' inserted; the parameters must not be cleared before it runs.
            cmd.CommandText = "select top 1 ID from Visitor where ReferID=@ReferID"
            ' No matching row makes ExecuteScalar return Nothing, which converts to 0 and triggers
            ' the exception below.
            Dim VisitorID As ULong = cmd.ExecuteScalar
            If VisitorID <= 0 Then
                Throw New Exception("No VisitorID")
            End If
            '存储照片
            If Not IsNothing(En.PhotoBytes) Then
                ' The visitor parameters are no longer needed. The photo parameter has no DbType,
                ' so its type is inferred from the byte array.
                cmd.Parameters.Clear()
                Dim para As DbParameter = cmd.CreateParameter
                para.ParameterName = "@Photo"
                para.Value = En.PhotoBytes
                cmd.Parameters.Add(para)
                cmd.CommandText = "INSERT INTO [VisitorPhoto](ID,Photo) VALUES(" & VisitorID & ",@Photo)"
                cmd.ExecuteNonQuery()
            End If

            ' Clears any companion rows keyed to this ID so the loop below produces the full set.
            cmd.CommandText = "delete from VisitorMinor where VisitorID=" & VisitorID
            cmd.ExecuteNonQuery()
            '添加同行人员
            If Not IsNothing(En.OtherPersons) AndAlso En.OtherPersons.Count > 0 Then
                ' CreateVisitorMinorPara is called once, with the first companion, only to create
                ' the named parameters. The loop then overwrites every value for each companion,
                ' and @Photo starts as DBNull.
                cmd.Parameters.Clear()
                CreateVisitorMinorPara(cmd, En.OtherPersons(0))
                For Each Items In En.OtherPersons
                    cmd.CommandText = "insert into VisitorMinor(UserName,Sex,Address,CardNo,CredentialNo,CredentialType,Belonging,Note,UniqueID,VisitorID) " & _
                        " values(@UserName,@Sex,@Address,@CardNo,@CredentialNo,@CredentialType,@Belonging,@Note,@UniqueID,@VisitorID) "
                    With Items
                        cmd.Parameters("@UserName").Value = Items.UserName
                        cmd.Parameters("@Sex").Value = .Sex
                        cmd.Parameters("@Address").Value = .Address
                        cmd.Parameters("@CardNo").Value = .CardNo
                        cmd.Parameters("@CredentialNo").Value = .CredentialNo
                        cmd.Parameters("@CredentialType").Value = .CredentialType
                        cmd.Parameters("@Belonging").Value = .Belonging
                        cmd.Parameters("@Note").Value = .Note
                        cmd.Parameters("@VisitorID").Value = VisitorID.ToString
                        ' A new GUID per companion ties the VisitorMinor row to its
                        ' VisitorMinorPhoto row.
                        cmd.Parameters("@UniqueID").Value = System.Guid.NewGuid.ToString
                    End With
                    cmd.ExecuteNonQuery()

                    If Not IsNothing(Items.PhotoBytes) Then
                        cmd.Parameters("@Photo").Value = Items.PhotoBytes
                        cmd.CommandText = "INSERT INTO [VisitorMinorPhoto](UniqueID,Photo) VALUES(@UniqueID,@Photo)"
                        cmd.ExecuteNonQuery()
                    Else
                        ' Clears a photo left in the parameter by an earlier companion.
                        cmd.Parameters("@Photo").Value = DBNull.Value
                    End If
                Next
            End If

            tran.Commit()
            cmd.Dispose()
            tran.Dispose()
            conn.Close()
            conn = Nothing
            Pool.Func.WriteLog("访客登记", En.UserName)
        Catch ex As Exception
            ' A failure rolls back the visitor, photos and companions together before rethrowing.
            tran.Rollback()
            cmd.Dispose()
            conn.Close()
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a companion photo by its UniqueID. No row gives Nothing from ExecuteScalar, and
    ''' Nothing is returned; otherwise Pool.Tools.ByteArrayToImage converts the bytes.
    ''' </summary>
    Public Function GetVisitorMinorPhoto(ByVal UniqueID As String) As Image Implements iDBStore.GetVisitorMinorPhoto
        Dim Bytes As Object = Pool.DBCommon.ExecuteScalar("select Photo from VisitorMinorPhoto where UniqueID=N'" & Replace(UniqueID, "'", "''") & "'")
        If Not IsNothing(Bytes) Then
            Return Pool.Tools.ByteArrayToImage(Bytes)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Works like the companion photo lookup, keyed by visitor ID in VisitorPhoto.
    ''' </summary>
    Public Function GetVisitorPhoto(ByVal VisitorID As ULong) As Image Implements iDBStore.GetVisitorPhoto
        Dim Bytes As Object = Pool.DBCommon.ExecuteScalar("select Photo from VisitorPhoto where ID=" & VisitorID)
        If Not IsNothing(Bytes) Then
            Return Pool.Tools.ByteArrayToImage(Bytes)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns one page of visitors, newest ID first, with owner name, phone and department joined
    ''' in, and sets TotalCount to the number of visitors matching FindStr. Pages 0 and 1 take the
    ''' first PageSize rows. Page n takes the PageSize rows whose ID is below the smallest ID among
    ''' the first (n-1)*PageSize matches. With PageSize 20, page 3 finds the minimum of the top 40
    ''' IDs, the last row of page 2, and reads the next 20 below it.
    ''' </summary>
    Public Function LoadVisitorInOutLogPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable Implements iDBStore.LoadVisitorInOutLogPage
        Dim ds As New DataSet
        Dim conn As DbConnection = Pool.DBFactory.CreateConnection
        Dim strsql As String = String.Empty

        strsql = "SELECT TOP " & PageSize & " Visitor.ID,Visitor.UserName,Visitor.Sex,Visitor.CredentialNo,Visitor.CredentialType,Visitor.CardNo,Visitor.Address,Visitor.WorkUnit,Visitor.Reason,Visitor.TotalNumber,Visitor.CarType,Visitor.Carno,Visitor.Belonging,Visitor.Note,"
        strsql &= "Visitor.OwnerID,Visitor.AddDate,Visitor.OutDate, "
        ' The CASE expressions turn credential and vehicle type codes into display text; codes
        ' without a branch get the ELSE value.
        strsql &= "(case Visitor.CredentialType when 1 then '居民身份证' when 2 then '驾驶证' when 3 then  '居住证' when 9 then '其它证件' else '无' end ) as CredentialTypeString, "
        strsql &= "(case Visitor.CarType when 1 then '小型车' when 2 then '中型车' when 3 then '大型车' when 3 then '电动车' when 4 then '摩托车' else '' end) as CarTypeString, "
        strsql &= "Persons.UserName as OwnerName,Persons.PersonalPhone as OwnerPersonalPhone,DepartmentHouse.Department as OwnerDepartment"
        strsql &= " FROM [Visitor] left join persons on Visitor.OwnerID=Persons.ID left Join DepartmentHouse on DepartmentHouse.Did=Persons.Department "
        Select Case CurrentPage
            Case 0, 1
                strsql &= " WHERE 1=1 " & FindStr & " ORDER BY Visitor.ID DESC"
            Case Else
                ' FindStr is inserted both into the inner query over Visitor alone and into the
                ' outer joined query, so its column references must resolve in both.
                strsql &= " WHERE Visitor.ID<(SELECT MIN(ID) FROM  (SELECT TOP " & (CurrentPage - 1) * PageSize & " ID FROM Visitor WHERE 1=1 " & FindStr & " ORDER BY ID DESC) as T) " & FindStr & " ORDER BY Visitor.ID DESC"
        End Select

        Dim cmd As DbCommand = conn.CreateCommand
        cmd.CommandText = "SELECT COUNT(*) From Visitor where 1=1 " & FindStr
        conn.Open()
        Try
            ' TotalCount comes from the count query on the same open connection, before the page
            ' is filled.
            TotalCount = cmd.ExecuteScalar
            Dim da As DbDataAdapter = Pool.DBFactory.CreateDataAdapter(strsql, conn)
            da.Fill(ds)
            strsql = Nothing
        Finally
            ' Closes the connection whether the count or the fill succeeded or failed; the result
            ' is the first table of the filled DataSet.
            If conn.State <> ConnectionState.Closed Then conn.Close()
        End Try
        conn.Dispose()
        conn = Nothing
        Return ds.Tables(0)

    End Function

    ''' <summary>
    ''' Returns the companions of one visitor with the same credential type text mapping as the
    ''' visitor page query.
    ''' </summary>
    Public Function LoadVisitorMinorByVisitorID(ByVal VisitorID As ULong) As DataTable Implements iDBStore.LoadVisitorMinorByVisitorID
        Return Pool.DBCommon.GetDatatable("select *,(case CredentialType when 1 then '居民身份证' when 2 then '驾驶证' when 3 then  '居住证' when 9 then '其它证件' else '无' end ) as CredentialTypeString from VisitorMinor where VisitorID=" & VisitorID)
    End Function

    ''' <summary>
    ''' Marks the visitor as departed with the server's current time. In the same transaction it
    ''' deletes each listed card's VisitorCardNoStatus row, so GetVisitorOneAvailableUserID can hand
    ''' those user IDs out again. A Nothing entry is matched as an empty string, and Memo is logged
    ''' only after commit.
    ''' </summary>
    Public Sub MakeVisitorOut(ByVal VisitorID As ULong, ByVal Memo As String, ByVal VisitorCardNoList As List(Of String)) Implements iDBStore.MakeVisitorOut
        Dim conn As DbConnection = Pool.DBFactory.CreateConnection
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran
        Try
            cmd.CommandText = "update Visitor set OutDate=getdate() where ID=" & VisitorID
            cmd.ExecuteNonQuery()
            '访客离开
            If Not IsNothing(VisitorCardNoList) AndAlso VisitorCardNoList.Count > 0 Then
                Dim cardPara As DbParameter = cmd.CreateParameter
                cardPara.DbType = DbType.String
                cardPara.ParameterName = "@CardNo"
                cmd.Parameters.Add(cardPara)
                For Each Items In VisitorCardNoList
                    cardPara.Value = If(Items, String.Empty)
                    cmd.CommandText = "delete from VisitorCardNoStatus where CardNo=@CardNo"
                    cmd.ExecuteNonQuery()
                Next
            End If


            tran.Commit()
            Pool.Func.WriteLog("访客离开", Memo)
        Catch ex As Exception
            tran.Rollback()
            Throw ex
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Close()
            conn = Nothing
        End Try
    End Sub

    Private Sub CreateVisitorPara(ByRef cmd As DbCommand, ByVal En As DBData.Visitor)
        Dim para As DbParameter = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@UserName"
        para.Value = En.UserName
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Sex"
        para.Value = En.Sex
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Address"
        para.Value = En.Address
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@CardNo"
        para.Value = En.CardNo
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@CredentialNo"
        para.Value = En.CredentialNo
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.Int32
        para.ParameterName = "@CredentialType"
        para.Value = En.CredentialType
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@WorkUnit"
        para.Value = En.WorkUnit
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Reason"
        para.Value = En.Reason
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.Int32
        para.ParameterName = "@TotalNumber"
        para.Value = En.TotalNumber
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.Int32
        para.ParameterName = "@CarType"
        para.Value = En.CarType
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@CarNo"
        para.Value = En.CarNo
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Belonging"
        para.Value = En.Belonging
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Note"
        para.Value = En.Note
        cmd.Parameters.Add(para)

        ' OwnerID is passed as text with no DbType set, so the parameter type is inferred from the
        ' string.
        para = cmd.CreateParameter
        para.ParameterName = "@OwnerID"
        para.Value = En.OwnerID.ToString
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@ReferID"
        para.Value = System.Guid.NewGuid.ToString
        cmd.Parameters.Add(para)
    End Sub

    Private Sub CreateVisitorMinorPara(ByRef cmd As DbCommand, ByVal En As DBData.Visitor.Others)
        Dim para As DbParameter = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@UserName"
        para.Value = En.UserName
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Sex"
        para.Value = En.Sex
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Address"
        para.Value = En.Address
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@CardNo"
        para.Value = En.CardNo
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@CredentialNo"
        para.Value = En.CredentialNo
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.Int32
        para.ParameterName = "@CredentialType"
        para.Value = En.CredentialType
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Belonging"
        para.Value = En.Belonging
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Note"
        para.Value = En.Note
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@UniqueID"
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.ParameterName = "@VisitorID"
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.ParameterName = "@Photo"
        para.Value = DBNull.Value
        cmd.Parameters.Add(para)
    End Sub

    ''' <summary>
    ''' Maps a card number to a user ID. A card held by a person returns that person's UserID, and a
    ''' card already recorded in VisitorCardNoStatus returns its stored UserID. Otherwise a new
    ''' visitor ID between MinVisitorUserID and MaxVisitorUserID is chosen, recorded against the
    ''' card and returned.
    ''' </summary>
    Public Function GetVisitorOneAvailableUserID(ByVal CardNo As String) As UInteger Implements iDBStore.GetVisitorOneAvailableUserID
        Dim conn As DbConnection = Pool.DBFactory.CreateConnection
        conn.Open()
        Try
            Dim cmd As DbCommand = conn.CreateCommand
            Dim UID As UInteger = 0
            Dim cardPara As DbParameter = cmd.CreateParameter
            cardPara.DbType = DbType.String
            cardPara.ParameterName = "@CardNo"
            cardPara.Value = If(CardNo, String.Empty)
            cmd.Parameters.Add(cardPara)
            cmd.CommandText = "select UserID from Persons where CardNo=@CardNo"
            Dim o As Object = cmd.ExecuteScalar
            ' Both DBNull and Nothing mean no person has this card.
            If o IsNot DBNull.Value AndAlso Not IsNothing(o) Then
                UID = o
                conn.Close()
                conn = Nothing
                Return UID
            End If
            cmd.CommandText = "select UserID from VisitorCardNoStatus where CardNo=@CardNo"
            o = cmd.ExecuteScalar
            If o IsNot DBNull.Value AndAlso Not IsNothing(o) Then
                UID = o
                conn.Close()
                conn = Nothing
                Return UID
            End If

            ' A new ID is normally one more than the largest stored: if the largest is 120 and the
            ' bound allows it, the card gets 121. An empty table starts at MinVisitorUserID.
            cmd.CommandText = "select Max(UserID) from VisitorCardNoStatus"
            o = cmd.ExecuteScalar
            If o IsNot DBNull.Value AndAlso Not IsNothing(o) Then
                UID = o
                UID = UID + 1
                ' Past the upper bound, each ID from the lower bound upward is tried with one
                ' query, and the first without a row is taken.
                If UID > MaxVisitorUserID Then
                    UID = 0
                    For i As Integer = MinVisitorUserID To MaxVisitorUserID
                        cmd.CommandText = "select UserID from VisitorCardNoStatus where UserID=" & i.ToString
                        o = cmd.ExecuteScalar
                        If o Is DBNull.Value OrElse o Is Nothing Then
                            UID = i
                            Exit For
                        End If
                    Next
                End If
            Else
                UID = MinVisitorUserID
            End If

            ' 0 here means the scan found no free ID in the range.
            If UID = 0 Then
                Throw New Exception("找不到可用的访客卡编号")
            End If

            ' Recording the card makes later calls with the same card return this ID through the
            ' second lookup, until MakeVisitorOut deletes the row.
            cmd.CommandText = "insert into VisitorCardNoStatus(UserID,CardNo) values(" & UID.ToString & ",@CardNo)"
            cmd.ExecuteNonQuery()
            conn.Close()
            conn = Nothing
            Return UID
        Finally
            ' The early returns clear conn, so this closes the connection only on paths that left
            ' it set, such as an exception.
            If conn IsNot Nothing Then conn.Close()
        End Try

    End Function
#End Region

#Region "短信"
    ''' <summary>
    ''' 写EMAIL发送记录
    ''' </summary>
    ''' <param name="En"></param>
    ''' <remarks></remarks>
    Public Sub WriteEmailLog(ByVal En As DBData.SMSLog) Implements iDBStore.WriteEmailLog
        ' LogType is forced to Email before the shared insert, which stores it as an integer; this
        ' is the type LoadEmailLogPage filters on.
        En.LogType = DBData.SMSLog.TypeOfLog.Email
        Me.WriteSMSLog(En)
    End Sub
    Public Function LoadEmailLogPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable Implements iDBStore.LoadEmailLogPage
        ' Email and SMS pages share one query builder and differ only in the LogType passed.
        Return LoadSMSLogPageExecutor(CurrentPage, PageSize, FindStr, TotalCount, Obj, DBData.SMSLog.TypeOfLog.Email)
    End Function
    Public Function LoadSMSLogPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable Implements iDBStore.LoadSMSLogPage
        Return LoadSMSLogPageExecutor(CurrentPage, PageSize, FindStr, TotalCount, Obj, DBData.SMSLog.TypeOfLog.SMS)
    End Function
    Public Function LoadSMSLogPageExecutor(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object, ByVal LogType As DBData.SMSLog.TypeOfLog) As DataTable
        Dim ds As New DataSet
        Dim conn As DbConnection = Pool.DBFactory.CreateConnection
        Dim strsql As String = String.Empty
        ' Builds one page of SMSLog rows, newest ID first, for the requested LogType, and sets
        ' TotalCount to the matching count. SMS filters on LogType 0, Email on LogType 1, and any
        ' other type adds no type filter. Paging follows the visitor page query, except that only
        ' page 1 takes the simple TOP branch: with PageSize 50, page 2 reads the 50 rows below the
        ' smallest of the first 50 IDs. FindStr follows the type condition and must start with a
        ' connector.
        Dim TypeFindstr As String = " 1=1 "
        Select Case LogType
            Case DBData.SMSLog.TypeOfLog.SMS
                TypeFindstr = " LogType=0 "
            Case DBData.SMSLog.TypeOfLog.Email
                TypeFindstr = " LogType=1 "
        End Select

        Select Case CurrentPage

            Case 1
                strsql &= "SELECT TOP " & PageSize & " * FROM [SMSLog] WHERE " & TypeFindstr & FindStr & " ORDER BY SMSLog.ID DESC"
            Case Else
                strsql &= "SELECT TOP " & PageSize & " * FROM [SMSLog]  WHERE " & TypeFindstr & " and ID<(SELECT MIN(ID) FROM  (SELECT TOP " & (CurrentPage - 1) * PageSize & " ID FROM SMSLog WHERE " & TypeFindstr & FindStr & " ORDER BY ID DESC) as T) " & FindStr & " ORDER BY SMSLog.ID DESC"

        End Select
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.CommandText = "SELECT COUNT(*) From SMSLog where " & TypeFindstr & FindStr
        conn.Open()
        Try
            ' The count runs on an explicitly opened connection that is closed again; the data
            ' adapter then opens and closes that connection itself while filling.
            TotalCount = cmd.ExecuteScalar
        Finally
            conn.Close()
        End Try

        Dim da As DbDataAdapter = Pool.DBFactory.CreateDataAdapter(strsql, conn)
        da.Fill(ds)
        strsql = Nothing
        conn.Dispose()
        conn = Nothing
        Return ds.Tables(0)


    End Function

    ''' <summary>
    ''' 写SMS发送记录
    ''' </summary>
    ''' <param name="En"></param>
    ''' <remarks></remarks>
    Public Sub WriteSMSLog(ByVal En As DBData.SMSLog) Implements iDBStore.WriteSMSLog
        ' Inserts one log row with the parameters from CreateSMSLogPara; the connection is closed
        ' even when the insert fails.
        Dim conn As DbConnection = Pool.DBFactory.CreateConnection
        conn.Open()
        Try
            Dim cmd As DbCommand = conn.CreateCommand
            CreateSMSLogPara(cmd, En)
            cmd.CommandText = "insert into SMSLog(Phone,Memo,IsSuccess,Message,SendReason,PersonID,DepType,Note,LogType) " & _
                " values(@Phone,@Memo,@IsSuccess,@Message,@SendReason,@PersonID,@DepType,@Note,@LogType) "
            cmd.ExecuteNonQuery()
            cmd.Dispose()
        Finally
            conn.Close()
        End Try
    End Sub
    Public Sub DeleteSMSLog(ByVal IDList As List(Of System.UInt64), ByVal LogType As DBData.SMSLog.TypeOfLog) Implements iDBStore.DeleteSMSLog
        ' Deletes each ID in one transaction; LogType only chooses the text of the log entry. An
        ' empty list commits nothing and logs a count of 0.
        Dim conn As DbConnection = Pool.DBFactory.CreateConnection
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran
        Try
            For i As Integer = 0 To IDList.Count - 1
                cmd.CommandText = "DELETE  FROM [SMSLog] WHERE ID=" & IDList.Item(i)
                cmd.ExecuteNonQuery()
            Next
            tran.Commit()
            Dim logstr As String = "删除发送记录"
            Select Case LogType
                Case DBData.SMSLog.TypeOfLog.SMS
                    logstr = "删除短信发送日志"
                Case DBData.SMSLog.TypeOfLog.Email
                    logstr = "删除邮件发送日志"
            End Select
            Pool.Func.WriteLog(logstr, "成功.数量:" & IDList.Count.ToString)
        Catch ex As System.Exception
            tran.Rollback()
            Throw ex
        Finally
            cmd.Transaction = Nothing
            cmd = Nothing
            tran.Dispose()
            conn.Close()
            conn.Dispose()
            conn = Nothing
        End Try
    End Sub

    Private Sub CreateSMSLogPara(ByRef cmd As System.Data.Common.DbCommand, ByVal En As DBData.SMSLog)
        ' Adds the nine parameters named by the SMSLog insert. Message and Note are cut to their
        ' first 200 characters, so a 250-character note is stored as 200. Both must be non-Nothing
        ' because their Length is read.
        Dim para As DbParameter = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Phone"
        para.Value = En.Phone
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Memo"
        para.Value = En.Memo
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.Boolean
        para.ParameterName = "@IsSuccess"
        para.Value = En.IsSuccess
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Message"
        If En.Message.Length > 200 Then
            para.Value = En.Message.Substring(0, 200)
        Else
            para.Value = En.Message
        End If

        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@SendReason"
        para.Value = En.SendReason
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        ' PersonID is passed as text with no DbType, so the type is inferred from the string.
        para.ParameterName = "@PersonID"
        para.Value = En.PersonID.ToString
        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.DbType = DbType.Int32
        para.ParameterName = "@DepType"
        para.Value = En.DepType
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Note"
        If En.Note.Length > 200 Then
            para.Value = En.Note.Substring(0, 200)
        Else
            para.Value = En.Note
        End If
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.Int32
        para.ParameterName = "@LogType"
        para.Value = CInt(En.LogType)
        cmd.Parameters.Add(para)

    End Sub
#End Region
    ''' <summary>
    ''' 追加车场权限条件
    ''' </summary>
    ''' <param name="Findstr"></param>
    ''' <param name="TblName"></param>
    ''' <remarks></remarks>
    Public Sub PatchCarPlaceFindstr(ByRef Findstr As String, Optional ByVal TblName As String = "DepartmentCar")
        ' Findstr changes only when car place restriction is enabled. It then gains a condition
        ' keeping departments whose DepartmentCar name starts with the user's CarPlaceName, a LIKE
        ' prefix match. An empty TblName leaves Department unqualified; otherwise the column is
        ' prefixed, giving "DepartmentCar.Department IN(...)" with the default.
        If Para.LogonUser.IsCarPlaceEnabled Then
            If String.IsNullOrEmpty(TblName) Then
                Findstr = Findstr & " AND Department IN(select Did From DepartmentCar where Department Like N'" & Replace(Para.LogonUser.CarPlaceName, "'", "''") & "%')"
            Else
                Findstr = Findstr & " AND " & TblName & ".Department IN(select Did From DepartmentCar where Department Like N'" & Replace(Para.LogonUser.CarPlaceName, "'", "''") & "%')"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Follows the car place pattern, matching DepartmentHouse names that start with the user's
    ''' HouseName; Findstr is left unchanged when house restriction is off.
    ''' </summary>
    Public Sub PatchHouseFindstr(ByRef Findstr As String, ByVal TblName As String)
        If Para.LogonUser.IsHouseEnabled Then
            If String.IsNullOrEmpty(TblName) Then
                Findstr = Findstr & " AND Department IN(select Did From DepartmentHouse where Department Like N'" & Replace(Para.LogonUser.HouseName, "'", "''") & "%')"
            Else
                Findstr = Findstr & " AND " & TblName & ".Department IN(select Did From DepartmentHouse where Department Like N'" & Replace(Para.LogonUser.HouseName, "'", "''") & "%')"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Gated by the same IsHouseEnabled flag as the house condition, but matches department names
    ''' that start with CompanyName.
    ''' </summary>
    Public Sub PatchCompanyFindstr(ByRef Findstr As String, ByVal TblName As String)
        If Para.LogonUser.IsHouseEnabled Then
            If String.IsNullOrEmpty(TblName) Then
                Findstr = Findstr & " AND Department IN(select Did From DepartmentHouse where Department Like N'" & Replace(Para.LogonUser.CompanyName, "'", "''") & "%')"
            Else
                Findstr = Findstr & " AND " & TblName & ".Department IN(select Did From DepartmentHouse where Department Like N'" & Replace(Para.LogonUser.CompanyName, "'", "''") & "%')"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Both checks read IsHouseEnabled. With it set, FindStr gains " AND (Persons.Department
    ''' IN(house prefix) OR Persons.Department IN(company prefix))", so a person in either
    ''' department tree passes; with it clear, FindStr is unchanged.
    ''' </summary>
    Private Sub PatchPersonAndCar(ByRef FindStr As String)
        Dim findstrtmp As String = String.Empty
        If Para.LogonUser.IsHouseEnabled Then
            findstrtmp = " AND (Persons.Department IN(select Did From DepartmentHouse where Department Like N'" & Replace(Para.LogonUser.HouseName, "'", "''") & "%')"
        End If
        If Para.LogonUser.IsHouseEnabled Then
            If Not String.IsNullOrEmpty(findstrtmp) Then
                findstrtmp &= " OR Persons.Department IN(select Did From DepartmentHouse where Department Like N'" & Replace(Para.LogonUser.CompanyName, "'", "''") & "%'))"
            Else
                findstrtmp &= " AND Persons.Department IN(select Did From DepartmentHouse where Department Like N'" & Replace(Para.LogonUser.CompanyName, "'", "''") & "%')"
            End If
        Else
            If Not String.IsNullOrEmpty(findstrtmp) Then findstrtmp &= ")"
        End If
        ' Appends only when a condition was built.
        If Not String.IsNullOrEmpty(FindStr & findstrtmp) AndAlso Not String.IsNullOrEmpty(findstrtmp) Then FindStr &= findstrtmp
    End Sub

End Class
