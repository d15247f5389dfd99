' Reads and writes the parking-place, owner, fingerprint and wx_ tables behind the iDBStore
' interface, and keeps no state between calls. Most methods take a connection from Pool.DBFactory,
' run their SQL and release it. The car-place lookup and the fingerprint reads go through DBCommon
' helpers instead. AddOwner writes the Persons row, its door-access rows and its photo in one
' transaction. The two fingerprint slots, Person_Finger1 and Person_Finger2, are changed by
' separate add, replace and delete calls. Owner and fingerprint writes add a Pool.Func.WriteLog
' entry after the SQL succeeds; the init calls and the wx_ inserts write none.
Imports System.Data.Common
Imports System.Data.SqlTypes
Imports Solledex.Para
Imports Suprema
Imports Solledex.Pool
Imports System.Data.SqlClient
Imports System.IO
Partial Class MSSQLDB
    Implements iDBStore

    '-----车位-----
    Private Sub CreateCarPlacePara(ByRef cmd As DbCommand, ByVal En As DBData.CarPlace)
        ' Appends one typed parameter per CarPlace field, 20 in all, to cmd. The caller's SQL must
        ' use these exact names, which differ from the property names in places (@HSize for
        ' HouseSize, @HJFDate for JFDate, @HFeeRatio for FeeRatio). Each CreateParameter returns a
        ' new object, so reusing the para variable does not overwrite parameters already added.
        ' Nothing is cleared first, so calling this twice on one command adds every name twice.
        Dim para As DbParameter

        para = cmd.CreateParameter
        para.ParameterName = "@PlaceNo"
        para.Value = En.PlaceNo
        para.DbType = DbType.String

        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@Department"
        para.Value = En.Department
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        ' HouseSize goes as Single, so a fractional size such as 85.5 is kept as a fraction.
        para.DbType = DbType.Single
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

        para = cmd.CreateParameter
        para.DbType = DbType.Date
        para.ParameterName = "@HJFDate"
        ' #12:00:00 AM# with no date part is Date's default value (year 1, midnight), so an unset
        ' JFDate is written as NULL instead of that placeholder date.
        If En.JFDate = #12:00:00 AM# Then
            para.Value = System.DBNull.Value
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
        para.ParameterName = "@CarNo"
        para.Value = En.CarNo
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.Int32
        para.ParameterName = "@CarStyle"
        para.Value = En.CarStyle
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@CarColor"
        para.Value = En.CarColor
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@CarUserName"
        para.Value = En.CarUserName
        cmd.Parameters.Add(para)


        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@CarUserPhone"
        para.Value = En.CarUserPhone
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@CarUserEmail"
        para.Value = En.CarUserEmail
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.DbType = DbType.String
        para.ParameterName = "@CardNo"
        para.Value = En.CardNo
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        ' CardState is sent as a Boolean flag.
        para.DbType = DbType.Boolean
        para.ParameterName = "@CardState"
        para.Value = En.CardState
        cmd.Parameters.Add(para)


        para = cmd.CreateParameter
        para.DbType = DbType.Date
        para.ParameterName = "@CardExpireDate"
        ' Same default-date test as JFDate: an unset expiry date becomes NULL.
        If En.CardExpireDate = #12:00:00 AM# Then
            para.Value = System.DBNull.Value
        Else
            para.Value = En.CardExpireDate
        End If
        
        cmd.Parameters.Add(para)

    End Sub
    ''' <summary>
    ''' Finds the parking record for a plate: first in CarPlace, then as a fallback in the owner's
    ''' persons row. It returns Nothing when neither table gives a usable fee ratio.
    ''' </summary>
    Public Function GetOneCarPlaceEntityByCarNo(ByVal CarNo As String) As DBData.CarPlace Implements iDBStore.GetOneCarPlaceEntityByCarNo
        ' A null or empty plate returns at once, without a query.
        If String.IsNullOrEmpty(CarNo) Then Return Nothing

        Dim result As DBData.CarPlace = Nothing
        ' Single quotes are doubled so the plate stays inside the literal; for example A'1 becomes
        ' N'A''1'. The N prefix makes it a Unicode literal so non-ASCII plate characters compare
        ' as text. Without ORDER BY, TOP 1 picks an unspecified row if a plate appears twice.
        Dim dt As DataTable = DBCommon.GetDatatable("select top 1 * from CarPlace where CarNo=N'" & Replace(CarNo, "'", "''") & "'")

        If dt.Rows.Count > 0 Then
            With dt.Rows(0)
                result = New DBData.CarPlace

                ' Only PlaceNo and HFeeRatio are read. Every other CarPlace field keeps its
                ' default, and CarNo echoes the argument rather than the stored column.
                result.PlaceNo = .Item("PlaceNo")
                result.FeeRatio = .Item("HFeeRatio")
                result.CarNo = CarNo
            End With
        Else
            ' A plate with no parking place can still carry a fee ratio on its persons row.
            Dim dtowner As DataTable = DBCommon.GetDatatable("select top 1 carFeeRatiobz from persons where CarNo=N'" & Replace(CarNo, "'", "''") & "'")
            If dtowner.Rows.Count > 0 Then
                With dtowner.Rows(0)
                    ' DBNull.ToString gives an empty string, so a NULL or blank ratio returns
                    ' Nothing rather than a place with ratio 0.
                    If String.IsNullOrEmpty(.Item("carFeeRatiobz").ToString) Then
                        Return Nothing
                    End If
                    result = New DBData.CarPlace

                    ' This fallback result is marked by PlaceNo 0, with the ratio taken from
                    ' persons.
                    result.PlaceNo = 0
                    result.FeeRatio = .Item("carFeeRatiobz")
                    result.CarNo = CarNo
                End With
            Else
                Return Nothing
            End If
            
        End If
        Return result
    End Function


    '----业主档案----
    Public Sub AddOwner(ByVal En As DBData.Owner) Implements iDBStore.AddOwner
        ' The card must already be known to Law.IsCardNoInLaw. Otherwise the call throws before
        ' any connection is opened, and the message points the operator to the card-import screen.
        If Law.IsCardNoInLaw(En.CardNo) = False Then
            Throw New Exception("卡号不能识别。请先通过""系统参数-读入卡资料""导入该卡号")
        End If
        
        Dim conn As DbConnection = Pool.DBFactory.CreateConnection
        conn.Open()
        ' One transaction covers the Persons row, the three door-access lists and the photo, so
        ' they commit or roll back together.
        Dim tran As DbTransaction = conn.BeginTransaction
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.Transaction = tran
        ' The owner parameters are bound once. The door inserts below reuse this command and send
        ' them along unused, because their SQL has no placeholders.
        Call CreateOwnerPara(cmd, En)

        Try
            ' The column list must match the parameter names that CreateOwnerPara adds. UserID
            ' comes from the caller and is not generated here; the rows inserted after this one
            ' key on the same En.UserID.
            cmd.CommandText = "insert into Persons(UserID,UserName,CardNo,CardType,CheckExpire,CardExpireFrom,CardExpireDate,CardState,PersonalPassword,LiftGroup,Sex,Department,DepType,Email,CredentialNo,BirthDate,Nation,BirthPlace,PersonalPhone,FamilyPhone,IsOwner,IsRenter,Note,CarNo,CarStyle,CarColor,CarPlaceNo,CarBrand,CarBrandMinor,Operator,carFeeRatiobz)  values(@UserID,@UserName,@CardNo,@CardType,@CheckExpire,@CardExpireFrom,@CardExpireDate,@CardState,@PersonalPassword,@LiftGroup,@Sex,@Department,@DepType,@Email,@CredentialNo,@BirthDate,@Nation,@BirthPlace,@PersonalPhone,@FamilyPhone,@IsOwner,@IsRenter,@Note,@CarNo,@CarStyle,@CarColor,@CarPlaceNo,@CarBrand,@CarBrandMinor,@Operator,@carFeeRatiobz)"
            cmd.ExecuteNonQuery()

            ' Each entry in DoorList becomes one PersonDoorAccession row, with its value
            ' concatenated into the SQL. A Nothing list is skipped, and an empty list adds no
            ' rows.
            If Not IsNothing(En.DoorList) Then
                For Each d In En.DoorList
                    cmd.CommandText = "insert into PersonDoorAccession(UserID,DoorID) values(" & En.UserID.ToString & "," & d & ")"
                    cmd.ExecuteNonQuery()
                Next
            End If
            '蓝牙进----权限增加
            If Not IsNothing(En.DoorListBlueIn) Then
                ' Same pattern as DoorList, written to PersonDoorAccessionBlueIn.
                For Each d In En.DoorListBlueIn
                    cmd.CommandText = "insert into PersonDoorAccessionBlueIn(UserID,DoorID) values(" & En.UserID.ToString & "," & d & ")"
                    cmd.ExecuteNonQuery()
                Next
            End If
            '蓝牙出----权限增加
            If Not IsNothing(En.DoorListBlueOut) Then
                ' Same pattern again, written to PersonDoorAccessionBlueOut.
                For Each d In En.DoorListBlueOut
                    cmd.CommandText = "insert into PersonDoorAccessionBlueOut(UserID,DoorID) values(" & En.UserID.ToString & "," & d & ")"
                    cmd.ExecuteNonQuery()
                Next
            End If

            If Not IsNothing(En.Photo) Then
                ' The owner parameters are cleared so that only @Photo is bound. The Persons row
                ' has already been written within the transaction, so they are no longer needed.
                cmd.Parameters.Clear()

                ' DbType is not set, so the provider infers the type from En.Photo's runtime
                ' value.
                Dim para As DbParameter = cmd.CreateParameter
                para.ParameterName = "@Photo"
                para.Value = En.Photo
                cmd.Parameters.Add(para)
                cmd.CommandText = "INSERT INTO [Person_Photo](UserID,Photo) VALUES(" & En.UserID & ",@Photo)"
                cmd.ExecuteNonQuery()
            End If
            ' Commit runs only after every insert above has succeeded. A failure before this point
            ' jumps to Catch, where the whole owner is rolled back.
            tran.Commit()
            Dim strLogName = String.Empty

            ' The log label is chosen by DepType. TypeOfPerson.House and any unlisted type share
            ' the same label.
            Select Case En.DepType
                Case TypeOfPerson.House
                    strLogName = "新增业主"
                Case TypeOfPerson.HouseCar
                    strLogName = "新增业主的车辆"
                Case TypeOfPerson.Company
                    strLogName = "新增公司员工"
                Case Else
                    strLogName = "新增业主"
            End Select

            ' The log detail is UserName and Department joined by a comma.
            Pool.Func.WriteLog(strLogName, En.UserName & "," & En.Department)
        Catch ex As Exception
            tran.Rollback()
            Throw ex
        Finally
            ' Resources are released in reverse order of creation, on success and on failure
            ' alike.
            cmd.Dispose()
            tran.Dispose()
            conn.Close()
            conn.Dispose()
        End Try

    End Sub

    '----指纹有关-----
    Public Function GetOwnerFinger1ByUserID(ByVal UserID As ULong) As Byte() Implements iDBStore.GetOwnerFinger1ByUserID
        ' ExecuteScalar returns Nothing when no row exists and DBNull when Finger is NULL; either
        ' way the method returns Nothing. The ULong id is concatenated as plain digits.
        Dim result As Object = Pool.DBCommon.ExecuteScalar("select Finger from Person_Finger1 where UserID=" & UserID)

        Dim fdata As Byte() = Nothing
        If result IsNot DBNull.Value AndAlso Not IsNothing(result) Then
            ' The blob is copied into a fresh array of the same length; a 400-byte template gives
            ' fdata(0 To 399). An empty blob gives ReDim fdata(-1), which is a zero-length array,
            ' not Nothing.
            Dim fms As New MemoryStream(result, False)
            ReDim fdata(CInt(fms.Length) - 1)
            fms.Read(fdata, 0, fdata.Length)
            fms.Seek(0, SeekOrigin.Begin)

            fms = Nothing
        End If
        Return fdata
    End Function

    ''' <summary>
    ''' Same read as GetOwnerFinger1ByUserID, but for the second slot, which is a separate table
    ''' keyed by UserID.
    ''' </summary>
    Public Function GetOwnerFinger2ByUserID(ByVal UserID As ULong) As Byte() Implements iDBStore.GetOwnerFinger2ByUserID
        Dim result As Object = Pool.DBCommon.ExecuteScalar("select Finger from Person_Finger2 where UserID=" & UserID)

        Dim fdata As Byte() = Nothing
        If result IsNot DBNull.Value AndAlso Not IsNothing(result) Then
            Dim fms As New MemoryStream(result, False)
            ReDim fdata(CInt(fms.Length) - 1)
            fms.Read(fdata, 0, fdata.Length)
            fms.Seek(0, SeekOrigin.Begin)

            fms = Nothing
        End If
        Return fdata
    End Function

    ''' <summary>
    ''' Inserts one slot-1 template without removing any existing row and without a transaction.
    ''' mdfFinger1 is the delete-then-insert variant.
    ''' </summary>
    Public Sub AddFinger1(ByVal ID As ULong, ByVal UserName As String, ByVal finger As Byte()) Implements iDBStore.AddFinger1
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim cmd = conn.CreateCommand
        cmd.Parameters.Clear()
        Dim para As DbParameter = cmd.CreateParameter
        para.ParameterName = "@Finger"
        ' The template travels as a bound parameter, so its bytes are not placed in the SQL text.
        para.Value = finger
        cmd.Parameters.Add(para)

        cmd.CommandText = "INSERT INTO [Person_Finger1](UserID,Finger) VALUES(" & ID.ToString() & ",@Finger)"
        cmd.ExecuteNonQuery()

        ' The log entry is written only after the insert returns without an exception.
        Pool.Func.WriteLog("新增指纹1", "姓名:" & UserName)
        cmd.Dispose()
        conn.Dispose()

    End Sub

    ''' <summary>
    ''' Slot-2 counterpart of AddFinger1, writing to Person_Finger2.
    ''' </summary>
    Public Sub AddFinger2(ByVal ID As ULong, ByVal UserName As String, ByVal finger As Byte()) Implements iDBStore.AddFinger2
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim cmd = conn.CreateCommand
        cmd.Parameters.Clear()
        Dim para As DbParameter = cmd.CreateParameter
        para.ParameterName = "@Finger"
        para.Value = finger
        cmd.Parameters.Add(para)

        cmd.CommandText = "INSERT INTO [Person_Finger2](UserID,Finger) VALUES(" & ID.ToString() & ",@Finger)"
        cmd.ExecuteNonQuery()

        Pool.Func.WriteLog("新增指纹2", "姓名:" & UserName)
        cmd.Dispose()
        conn.Dispose()

    End Sub

    ''' <summary>
    ''' Replaces slot 1. It first deletes every Person_Finger1 row for ID in its own transaction,
    ''' then inserts the new template on a second connection.
    ''' </summary>
    Public Sub mdfFinger1(ByVal ID As ULong, ByVal UserName As String, ByVal finger As Byte()) Implements iDBStore.mdfFinger1
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction()
        Dim cmd = conn.CreateCommand
        cmd.Transaction = tran

        Try
            cmd.CommandText = "delete from Person_Finger1 where UserID=" & ID.ToString()
            cmd.ExecuteNonQuery()

            ' The delete commits here, before the insert below begins.
            tran.Commit()
        Catch ex As Exception
            tran.Rollback()
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try

        ' The insert uses a new connection with no transaction, after the first connection has
        ' been disposed.
        Dim conn1 As DbConnection = DBFactory.CreateConnection()

        Dim cmd1 = conn1.CreateCommand
        conn1.Open()
        cmd1.Parameters.Clear()
        Dim para As DbParameter = cmd1.CreateParameter
        para.ParameterName = "@Finger"
        para.Value = finger
        cmd1.Parameters.Add(para)

        cmd1.CommandText = "INSERT INTO [Person_Finger1](UserID,Finger) VALUES(" & ID.ToString() & ",@Finger)"
        cmd1.ExecuteNonQuery()

        ' The log entry follows a successful insert; if the delete or the insert throws, no entry
        ' is written.
        Pool.Func.WriteLog("修改指纹1", "姓名:" & UserName)
        cmd1.Dispose()
        conn1.Dispose()
        conn1 = Nothing
    End Sub

    ''' <summary>
    ''' Slot-2 counterpart of mdfFinger1: a committed delete from Person_Finger2, then a fresh
    ''' insert.
    ''' </summary>
    Public Sub mdfFinger2(ByVal ID As ULong, ByVal UserName As String, ByVal finger As Byte()) Implements iDBStore.mdfFinger2
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction()
        Dim cmd = conn.CreateCommand
        cmd.Transaction = tran

        Try
            cmd.CommandText = "delete from Person_Finger2 where UserID=" & ID.ToString()
            cmd.ExecuteNonQuery()

            tran.Commit()
        Catch ex As Exception
            tran.Rollback()
            Throw
        Finally
            cmd.Dispose()
            tran.Dispose()
            conn.Dispose()
            conn = Nothing
        End Try

        Dim conn1 As DbConnection = DBFactory.CreateConnection()

        Dim cmd1 = conn1.CreateCommand
        conn1.Open()
        cmd1.Parameters.Clear()
        Dim para As DbParameter = cmd1.CreateParameter
        para.ParameterName = "@Finger"
        para.Value = finger
        cmd1.Parameters.Add(para)

        cmd1.CommandText = "INSERT INTO [Person_Finger2](UserID,Finger) VALUES(" & ID.ToString() & ",@Finger)"
        cmd1.ExecuteNonQuery()

        Pool.Func.WriteLog("修改指纹2", "姓名:" & UserName)
        cmd1.Dispose()
        conn1.Dispose()
        conn1 = Nothing
    End Sub

    ''' <summary>
    ''' Removes every slot-1 row for ID. A user with no row still gets a commit and a log entry,
    ''' because the delete simply affects zero rows.
    ''' </summary>
    Public Sub DeleteFinger1(ByVal ID As ULong, ByVal UserName As String) Implements iDBStore.DeleteFinger1
        Dim conn As DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction()
        Dim cmd = conn.CreateCommand
        cmd.Transaction = tran
        Try
            cmd.CommandText = "delete from Person_Finger1 where UserID=" & ID.ToString()
            cmd.ExecuteNonQuery()

            tran.Commit()
            ' Logging happens after Commit, so a rolled-back delete is never logged.
            Pool.Func.WriteLog("删除指纹1", "姓名:" & UserName)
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
    ''' Performs the same delete as DeleteFinger1 but takes no name and writes no log entry.
    ''' </summary>
    Public Sub initFinger1(ByVal ID As ULong) Implements iDBStore.initFinger1
        Dim conn As DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction()
        Dim cmd = conn.CreateCommand
        cmd.Transaction = tran
        Try
            cmd.CommandText = "delete from Person_Finger1 where UserID=" & ID.ToString()
            cmd.ExecuteNonQuery()

            tran.Commit()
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
    ''' Unlogged slot-2 delete, matching initFinger1.
    ''' </summary>
    Public Sub initFinger2(ByVal ID As ULong) Implements iDBStore.initFinger2
        Dim conn As DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction()
        Dim cmd = conn.CreateCommand
        cmd.Transaction = tran
        Try
            cmd.CommandText = "delete from Person_Finger2 where UserID=" & ID.ToString()
            cmd.ExecuteNonQuery()

            tran.Commit()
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
    ''' Slot-2 counterpart of DeleteFinger1, logged after the commit.
    ''' </summary>
    Public Sub DeleteFinger2(ByVal ID As ULong, ByVal UserName As String) Implements iDBStore.DeleteFinger2
        Dim conn As DbConnection = DBFactory.CreateConnection
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction()
        Dim cmd = conn.CreateCommand
        cmd.Transaction = tran
        Try
            cmd.CommandText = "delete from Person_Finger2 where UserID=" & ID.ToString()
            cmd.ExecuteNonQuery()

            tran.Commit()
            Pool.Func.WriteLog("删除指纹2", "姓名:" & UserName)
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
    ''' Returns one setting from the first wx_terminal row: 1 gives doorin, 2 gives doorout and 3
    ''' gives steptime. Any other value of a, or an empty table, returns Nothing.
    ''' </summary>
    Public Function Loadpara_fangke(ByVal a As Integer) As String Implements iDBStore.Loadpara_fangke
        Dim str As String = Nothing
        Dim ds As DataSet
        Dim connection As DbConnection = Pool.DBFactory.CreateConnection
        connection.Open()
        ' There is no WHERE or ORDER BY, so with several terminal rows the query does not define
        ' which one is first.
        Dim adp As DataAdapter = Pool.DBFactory.CreateDataAdapter("select * from wx_terminal", connection)
        ds = New DataSet
        adp.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            Select Case a
                Case 1
                    str = dt.Rows(0)("doorin")
                Case 2
                    str = dt.Rows(0)("doorout")
                Case 3
                    str = dt.Rows(0)("steptime")


            End Select

        End If

        adp.Dispose()
        ds.Dispose()
        connection.Close()
        connection = Nothing

        Return str
    End Function
    ''' <summary>
    ''' Returns True only when the first wx_fangke row for this visitorweixin has a reqtime that
    ''' falls on today's local date. No row returns False.
    ''' </summary>
    Public Function fangkeopendoor(ByVal weixin As String) As Boolean Implements iDBStore.fangkeopendoor
        Dim bl As Boolean = False
        Dim ds As DataSet
        Dim connection As DbConnection = Pool.DBFactory.CreateConnection
        connection.Open()
        ' Only the first row is checked, so if a visitor has several requests the others are
        ' ignored.
        Dim adp As DataAdapter = Pool.DBFactory.CreateDataAdapter("select * from wx_fangke where visitorweixin='" & Replace(weixin, "'", "''") & "'", connection)
        ds = New DataSet
        adp.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            ' Both sides are written yyyy-MM-dd, so only the visit's date counts, whatever the culture.
            If CDate(dt.Rows(0)("reqtime").ToString).ToString("yyyy-MM-dd") = DateTime.Now.ToString("yyyy-MM-dd") Then
                bl = True
            End If
        Else
            bl = False
        End If

        adp.Dispose()
        ds.Dispose()
        connection.Close()
        connection = Nothing

        Return bl
    End Function
    ''' <summary>
    ''' Returns True when any wx_terminal row has door equal to uid. The number is quoted, so uid 5
    ''' is compared as door='5'.
    ''' </summary>
    Public Function fangkedoorid(ByVal uid As Integer) As Boolean Implements iDBStore.fangkedoorid
        Dim bl As Boolean = False
        Dim ds As DataSet
        Dim connection As DbConnection = Pool.DBFactory.CreateConnection
        connection.Open()
        Dim adp As DataAdapter = Pool.DBFactory.CreateDataAdapter("select * from wx_terminal where door='" & uid & "'", connection)
        ds = New DataSet
        adp.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then

            bl = True

        Else
            bl = False
        End If

        adp.Dispose()
        ds.Dispose()
        connection.Close()
        connection = Nothing

        Return bl
    End Function


    
    ''' <summary>
    ''' Returns every wx_fangke row with a fixed column list. Fill copies the rows into the DataSet,
    ''' so the table stays usable after the connection is closed.
    ''' </summary>
    Private Function iDBStore_Loadfangkeall() As DataTable Implements iDBStore.Loadfangkeall
        Dim myConn As DbConnection
        Dim myDataAdapter As DbDataAdapter
        Dim sqlstr As String

        Dim myData As New DataSet()
        Dim myTable As DataTable
        sqlstr = "select ID,UserName,weixin,PersonalPhone,visitorname,visitorphone,note,car,card,reqtime,time from wx_fangke"
        myConn = Pool.DBFactory.CreateConnection
        myConn.Open()
        myDataAdapter = Pool.DBFactory.CreateDataAdapter(sqlstr, myConn)
        myDataAdapter.Fill(myData)
        ' Fill leaves an already-open connection open, so it is closed here explicitly.
        If myConn.State <> ConnectionState.Closed Then
            myConn.Close()
        End If
        myConn.Dispose()
        myConn = Nothing
        myTable = myData.Tables(0)
        Return myTable
    End Function

    ''' <summary>
    ''' Same columns as Loadfangkeall, limited to an exact UserName match, with single quotes
    ''' doubled.
    ''' </summary>
    Private Function iDBStore_LoadfangkebyUserName(ByVal s As String) As DataTable Implements iDBStore.LoadfangkebyUserName
        Dim myConn As DbConnection
        Dim myDataAdapter As DbDataAdapter
        Dim sqlstr As String

        Dim myData As New DataSet()
        Dim myTable As DataTable
        sqlstr = "select ID,UserName,weixin,PersonalPhone,visitorname,visitorphone,note,car,card,reqtime,time from wx_fangke where UserName='" & Replace(s, "'", "''") & "'"
        myConn = Pool.DBFactory.CreateConnection
        myConn.Open()
        myDataAdapter = Pool.DBFactory.CreateDataAdapter(sqlstr, myConn)
        myDataAdapter.Fill(myData)
        If myConn.State <> ConnectionState.Closed Then
            myConn.Close()
        End If
        myConn.Dispose()
        myConn = Nothing
        myTable = myData.Tables(0)
        Return myTable
    End Function

    ''' <summary>
    ''' Same query shape, filtered by an exact PersonalPhone match.
    ''' </summary>
    Private Function iDBStore_LoadfangkebyPersonalPhone(ByVal s As String) As DataTable Implements iDBStore.LoadfangkebyPersonalPhone
        Dim myConn As DbConnection
        Dim myDataAdapter As DbDataAdapter
        Dim sqlstr As String

        Dim myData As New DataSet()
        Dim myTable As DataTable
        sqlstr = "select ID,UserName,weixin,PersonalPhone,visitorname,visitorphone,note,car,card,reqtime,time from wx_fangke where PersonalPhone='" & Replace(s, "'", "''") & "'"
        myConn = Pool.DBFactory.CreateConnection
        myConn.Open()
        myDataAdapter = Pool.DBFactory.CreateDataAdapter(sqlstr, myConn)
        myDataAdapter.Fill(myData)
        If myConn.State <> ConnectionState.Closed Then
            myConn.Close()
        End If
        myConn.Dispose()
        myConn = Nothing
        myTable = myData.Tables(0)
        Return myTable
    End Function

    ''' <summary>
    ''' Same query shape, filtered by an exact visitorname match.
    ''' </summary>
    Private Function iDBStore_Loadfangkebyvisitorname(ByVal s As String) As DataTable Implements iDBStore.Loadfangkebyvisitorname
        Dim myConn As DbConnection
        Dim myDataAdapter As DbDataAdapter
        Dim sqlstr As String

        Dim myData As New DataSet()
        Dim myTable As DataTable
        sqlstr = "select ID,UserName,weixin,PersonalPhone,visitorname,visitorphone,note,car,card,reqtime,time from wx_fangke where visitorname='" & Replace(s, "'", "''") & "'"
        myConn = Pool.DBFactory.CreateConnection
        myConn.Open()
        myDataAdapter = Pool.DBFactory.CreateDataAdapter(sqlstr, myConn)
        myDataAdapter.Fill(myData)
        If myConn.State <> ConnectionState.Closed Then
            myConn.Close()
        End If
        myConn.Dispose()
        myConn = Nothing
        myTable = myData.Tables(0)
        Return myTable
    End Function

    ''' <summary>
    ''' Same query shape, filtered by an exact visitorphone match.
    ''' </summary>
    Private Function iDBStore_Loadfangkebyvisitorphone(ByVal s As String) As DataTable Implements iDBStore.Loadfangkebyvisitorphone
        Dim myConn As DbConnection
        Dim myDataAdapter As DbDataAdapter
        Dim sqlstr As String

        Dim myData As New DataSet()
        Dim myTable As DataTable
        sqlstr = "select ID,UserName,weixin,PersonalPhone,visitorname,visitorphone,note,car,card,reqtime,time from wx_fangke where visitorphone='" & Replace(s, "'", "''") & "'"
        myConn = Pool.DBFactory.CreateConnection
        myConn.Open()
        myDataAdapter = Pool.DBFactory.CreateDataAdapter(sqlstr, myConn)
        myDataAdapter.Fill(myData)
        If myConn.State <> ConnectionState.Closed Then
            myConn.Close()
        End If
        myConn.Dispose()
        myConn = Nothing
        myTable = myData.Tables(0)
        Return myTable
    End Function

    ''' <summary>
    ''' Inserts one wx_yezhu row from the caller's values with a fixed initial status. No DbType is
    ''' set on any parameter, so each type is inferred from its value. The time column stores the
    ''' caller's value, not the server clock.
    ''' </summary>
    Private Sub iDBStore_yezhuadd(ByVal UserName As String, ByVal weixin As String, ByVal Sex As String, ByVal PersonalPhone As String, ByVal CredentialNo As String, ByVal Department As String, ByVal time As Date) Implements iDBStore.yezhuadd
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim cmd = conn.CreateCommand

        Dim para As DbParameter

        para = cmd.CreateParameter
        para.ParameterName = "@UserName"
        para.Value = UserName
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.ParameterName = "@weixin"
        para.Value = weixin
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.ParameterName = "@Sex"
        para.Value = Sex
        cmd.Parameters.Add(para)


        para = cmd.CreateParameter
        para.ParameterName = "@PersonalPhone"
        para.Value = PersonalPhone
        cmd.Parameters.Add(para)


        para = cmd.CreateParameter
        para.ParameterName = "@CredentialNo"
        para.Value = CredentialNo

        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.ParameterName = "@Department"
        para.Value = Department

        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.ParameterName = "@status"
        ' The status is a fixed literal, "等待审核", so every new row starts in that state whatever
        ' the caller passes.
        para.Value = "等待审核"

        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.ParameterName = "@time"
        para.Value = time

        cmd.Parameters.Add(para)

        cmd.CommandText = "INSERT INTO wx_yezhu(UserName,weixin,Sex,PersonalPhone,CredentialNo,Department,status,time) VALUES(@UserName,@weixin,@Sex,@PersonalPhone,@CredentialNo,@Department,@status,@time) "
        cmd.ExecuteNonQuery()

        cmd.Dispose()
        conn.Dispose()

        conn.Close()

    End Sub
    ''' <summary>
    ''' Inserts one wx_fangke request. The UserName and PersonalPhone arguments land in the
    ''' visitorname and visitorphone columns. Its reqtime is the value that fangkeopendoor compares
    ''' with today's date.
    ''' </summary>
    Private Sub iDBStore_fangkeadd(ByVal weixin As String, ByVal UserName As String, ByVal PersonalPhone As String, ByVal note As String, ByVal car As String, ByVal reqtime As Date, ByVal card As String, ByVal time As Date) Implements iDBStore.fangkeadd
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim cmd = conn.CreateCommand

        Dim para As DbParameter

        para = cmd.CreateParameter
        para.ParameterName = "@UserName"
        para.Value = UserName
        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.ParameterName = "@weixin"
        para.Value = weixin
        cmd.Parameters.Add(para)


        para = cmd.CreateParameter
        para.ParameterName = "@PersonalPhone"
        para.Value = PersonalPhone
        cmd.Parameters.Add(para)


        para = cmd.CreateParameter
        para.ParameterName = "@note"
        para.Value = note

        cmd.Parameters.Add(para)

        para = cmd.CreateParameter
        para.ParameterName = "@car"
        para.Value = car

        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.ParameterName = "@reqtime"
        para.Value = reqtime

        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.ParameterName = "@card"
        para.Value = card

        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.ParameterName = "@time"
        para.Value = time

        cmd.Parameters.Add(para)

        ' The parameter names differ from the column names: @UserName goes to visitorname and
        ' @PersonalPhone to visitorphone, so the placeholders must stay in this order.
        cmd.CommandText = "INSERT INTO wx_fangke(weixin,visitorname,visitorphone,note,car,reqtime,card,time) VALUES(@weixin,@UserName,@PersonalPhone,@note,@car,@reqtime,@card,@time) "
        cmd.ExecuteNonQuery()

        cmd.Dispose()
        conn.Dispose()

        conn.Close()
    End Sub

    ''' <summary>
    ''' Inserts one wx_baoxiu row from the caller's weixin, note and time. The status and result
    ''' columns get fixed starting values.
    ''' </summary>
    Private Sub iDBStore_baoxiuadd(ByVal weixin As String, ByVal note As String, ByVal time As Date) Implements iDBStore.baoxiuadd
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim cmd = conn.CreateCommand

        Dim para As DbParameter


        para = cmd.CreateParameter
        para.ParameterName = "@weixin"
        para.Value = weixin
        cmd.Parameters.Add(para)


        para = cmd.CreateParameter
        para.ParameterName = "@note"
        para.Value = note

        cmd.Parameters.Add(para)


        para = cmd.CreateParameter
        para.ParameterName = "@status"
        ' Each new row starts with status "等待维修" and result "无", regardless of the caller's input.
        para.Value = "等待维修"

        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.ParameterName = "@result"
        para.Value = "无"

        cmd.Parameters.Add(para)
        para = cmd.CreateParameter
        para.ParameterName = "@time"
        para.Value = time

        cmd.Parameters.Add(para)
        cmd.CommandText = "INSERT INTO wx_baoxiu(weixin,note,status,result,time) VALUES(@weixin,@note,@status,@result,@time) "
        cmd.ExecuteNonQuery()

        cmd.Dispose()
        conn.Dispose()

        conn.Close()
    End Sub

End Class
