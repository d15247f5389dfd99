Imports System.Data.Common
Imports Pool
Imports Solledex.Para

Partial Class MSSQLDB
    Implements iDBStore

    ''' <summary>
    ''' FindStr goes through PatchCompanyFindstr with the table name "Persons" before the page query
    ''' is built. Obj is not read. TotalCount is ByRef, so the count written by the executor reaches
    ''' the caller.
    ''' </summary>
    Public Function LoadCompanyCarPage(CurrentPage As Integer, PageSize As Integer, FindStr As String, ByRef TotalCount As Integer, Obj As Object) As DataTable Implements iDBStore.LoadCompanyCarPage
        PatchCompanyFindstr(FindStr, "Persons")

        ' This calls LoadOwnerPageExetutor, a different executor from LoadAllOwnerPageExetutor
        ' below, and passes CompanyCar as the kind of person.
        Return LoadOwnerPageExetutor(CurrentPage, PageSize, FindStr, TotalCount, TypeOfPerson.CompanyCar)

    End Function
    ''' <summary>
    ''' Builds one unpaged query. HouseCar and CompanyCar select rows with DepType 1 or 3, and every
    ''' other kind selects DepType 0 or 2. Findstr is appended as raw SQL straight after that
    ''' filter. It must therefore be empty or a continuation of the WHERE clause, such as " AND
    ''' ...".
    ''' </summary>
    Private Function LoadOwnerAllExecutor(ByVal CarOrUser As TypeOfPerson, Findstr As String) As DataTable
        ' The left join keeps persons with no DepartmentHouse row. The three CASE columns turn
        ' codes into display labels, and any code outside the listed ones gives an empty string.
        ' For example, CarStyle 3 gets the fourth label and CarStyle 7 gets ''.
        Dim SqlStr As String = "select Persons.ID,UserID,UserName,CardNo,CardType,CheckExpire,CardExpireFrom,CardExpireDate,CardState,PersonalPassword,LiftGroup,Sex,DepartmentHouse.Did,DepartmentHouse.Department,DepType,Email,CredentialNo,BirthDate,Nation,BirthPlace,PersonalPhone,FamilyPhone,IsOwner,IsRenter,Note,CarNo,CarStyle,CarColor,CarPlaceNo,CarBrand,CarBrandMinor,AddDate,Operator, (case Sex when 1 then '男' when 2 then '女' else '' end) as SexString,(case CarStyle when 0 then '小型车' when 1 then '中型车' when 2 then '大型车' when 3 then '电动车' when 4 then '摩托车' else '' end) as CarStyleString,  (case CardState when 0 then '关闭' when 1 then '正常' when 2 then '挂失'  when 3 then '销户' else '' end) as CardStateString FROM [Persons] left join DepartmentHouse ON Persons.Department=DepartmentHouse.Did "
        Select Case CarOrUser
            Case TypeOfPerson.HouseCar, TypeOfPerson.CompanyCar
                SqlStr = SqlStr & "  where DepType IN(1,3) " & Findstr
            Case Else
                SqlStr = SqlStr & " where DepType IN(0,2) " & Findstr
        End Select

        ' ORDER BY is added after Findstr, so Findstr must not carry its own ORDER BY.
        SqlStr = SqlStr & " ORDER BY Persons.ID ASC"

        Return DBCommon.GetDatatable(SqlStr)

    End Function
    ''' <summary>
    ''' CompanyCar is passed only to reach the car branch. HouseCar would select the same DepType 1
    ''' and 3 rows.
    ''' </summary>
    Public Function LoadAllCar(ByVal FindStr As String) As DataTable Implements iDBStore.LoadAllCar
        PatchPersonAndCar(FindStr)
        Return LoadOwnerAllExecutor(Para.TypeOfPerson.CompanyCar, FindStr)
    End Function
    ''' <summary>
    ''' Company falls into Case Else in LoadOwnerAllExecutor, which selects DepType 0 and 2.
    ''' </summary>
    Public Function LoadAllOwner(ByVal FindStr As String) As DataTable Implements iDBStore.LoadAllOwner
        PatchPersonAndCar(FindStr)
        Return LoadOwnerAllExecutor(Para.TypeOfPerson.Company, FindStr)
    End Function
    ''' <summary>
    ''' InStr is spliced straight after "DepType IN " in the page, subquery and count statements.
    ''' The trailing space keeps it apart from FindStr.
    ''' </summary>
    Public Function LoadAllOwnerPage(CurrentPage As Integer, PageSize As Integer, FindStr As String, ByRef TotalCount As Integer, Obj As Object) As DataTable Implements iDBStore.LoadAllOwnerPage
        PatchPersonAndCar(FindStr)
        Dim InStr As String = "(0,2) "

        Return LoadAllOwnerPageExetutor(CurrentPage, PageSize, FindStr, TotalCount, InStr)
    End Function

    ''' <summary>
    ''' This is the car counterpart of LoadAllOwnerPage. Only the DepType list differs.
    ''' </summary>
    Public Function LoadAllCarPage(CurrentPage As Integer, PageSize As Integer, FindStr As String, ByRef TotalCount As Integer, Obj As Object) As DataTable Implements iDBStore.LoadAllCarPage
        PatchPersonAndCar(FindStr)
        Dim InStr As String = "(1,3) "

        Return LoadAllOwnerPageExetutor(CurrentPage, PageSize, FindStr, TotalCount, InStr)

    End Function

    ''' <summary>
    ''' Returns one page of persons with fee columns and sets TotalCount to the number of matching
    ''' rows. The df subquery gives the latest ExpireDate per HouseID and is joined on Persons.id.
    ''' feeMoneyCC counts the months from that date, or from CardExpireFrom when no fee row exists,
    ''' up to now. feeMoney divides FValue by the months per unit (0 gives 1, 1 gives 3, 2 gives 12)
    ''' and by FCountNumber, then multiplies by feeMoneyCC. Example: FValue 300, unit 1 and
    ''' FCountNumber 1 give 100 a month, so 4 months give 400.
    ''' </summary>
    Private Function LoadAllOwnerPageExetutor(CurrentPage As Integer, PageSize As Integer, FindStr As String, ByRef TotalCount As Integer, InStr As String) As DataTable
        Dim ds As New DataSet
        ' TOP PageSize caps the rows. A person with no FeeCar row gets NULL FName, FValue and
        ' feeMoney.
        Dim SqlStr As String = "SELECT TOP " & PageSize & " Persons.ID,UserID,UserName,CardNo,CardType,CheckExpire,CardExpireFrom,CardExpireDate,CardState,PersonalPassword,LiftGroup,Sex,DepartmentHouse.Did,DepartmentHouse.Department,DepType,Email,CredentialNo,BirthDate,Nation,BirthPlace,PersonalPhone,FamilyPhone,IsOwner,IsRenter,Persons.Note,CarNo,CarStyle,CarColor,CarPlaceNo,CarBrand,CarBrandMinor,AddDate,Operator, (case Sex when 1 then '男' when 2 then '女' else '' end) as SexString,(case CarStyle when 0 then '小型车' when 1 then '中型车' when 2 then '大型车' when 3 then '电动车' when 4 then '摩托车' else '' end) as CarStyleString,  (case CardState when 0 then '关闭' when 1 then '正常' when 2 then '挂失'  when 3 then '销户' else '' end) as CardStateString" _
                & ",df.endDate,FeeCar.FName,FeeCar.FValue,DATEDIFF(MONTH,isnull(df.endDate,persons.CardExpireFrom),GETDATE()) as feeMoneyCC " _
                & ",(FeeCar.FValue/case FeeCar.FCountUnit when 0 then 1 when 1 then 3 when 2 then 12 else 0 end/FeeCar.FCountNumber) * DATEDIFF(MONTH,isnull(df.endDate,persons.CardExpireFrom),GETDATE()) AS feeMoney " _
                & " FROM [Persons] left join DepartmentHouse ON Persons.Department=DepartmentHouse.Did LEFT JOIN FeeCar ON Persons.carFeeRatiobz=FeeCar.FID " _
                & " left join (select HouseID,MAX(ExpireDate) as endDate from DetailFeeStaticCar group by HouseID) df on df.HouseID=Persons.id "
        ' The connection is opened only inside the Try, so the Finally block can always close it.
        Dim con As DbConnection = DBFactory.CreateConnection
        Dim cmd As DbCommand
        ' Pages 0 and 1 return the first PageSize matching rows. Later pages use a keyset: they
        ' take the highest ID among the first (CurrentPage-1)*PageSize matches and return the next
        ' PageSize rows above it. Example: with PageSize 20 and page 3, the subquery takes the top
        ' 40 IDs and the outer query returns 20 rows above the largest of them. FindStr is
        ' inserted into the count, page and subquery statements. The subquery joins only Persons
        ' and df, so FindStr may only name columns those two tables provide.
        Select Case CurrentPage
            Case 0, 1
                SqlStr = SqlStr & " WHERE DepType IN " & InStr & FindStr & " ORDER BY Persons.ID ASC"
            Case Else
                SqlStr = SqlStr & " WHERE DepType IN " & InStr & " AND Persons.ID>(SELECT MAX(ID) FROM " & _
                    " (SELECT TOP " & ((CurrentPage - 1) * PageSize) & " ID FROM Persons left join (select HouseID,MAX(ExpireDate) as endDate from DetailFeeStaticCar group by HouseID) df on df.HouseID=Persons.id WHERE DepType IN " & InStr & FindStr & " ORDER BY ID ASC) as T) " & _
                    FindStr & " ORDER BY Persons.ID ASC"
        End Select
        ' The count uses its own command on the same connection. It has no ORDER BY or TOP, so it
        ' counts all matches, not just one page.
        cmd = con.CreateCommand
        cmd.CommandText = "SELECT COUNT(*) From Persons LEFT JOIN FeeCar ON Persons.carFeeRatiobz=FeeCar.FID  left join (select HouseID,MAX(ExpireDate) as endDate from DetailFeeStaticCar group by HouseID) df on df.HouseID=Persons.id  where DepType IN " & InStr & FindStr

        ' Both statements run on one open connection. TotalCount is written before Fill, so it is
        ' already set if Fill then throws.
        Try
            con.Open()
            ' ExecuteScalar returns an Object, which is converted to Integer implicitly.
            TotalCount = cmd.ExecuteScalar
            ' The adapter runs SqlStr on the open connection and fills a new table in ds.
            DBFactory.CreateDataAdapter(SqlStr, con).Fill(ds)
            SqlStr = Nothing
        Finally
            cmd.Dispose()
            If con.State <> ConnectionState.Closed Then con.Close()
            con.Dispose()
        End Try
        con = Nothing

        ' Fill creates the table even when no rows match, so an empty page still returns a table
        ' with its columns.
        Return ds.Tables(0)

    End Function
    ''' <summary>
    ''' UserID is a UInteger, so the concatenated text holds only digits. Any row in Persons with
    ''' that UserID counts as in use.
    ''' </summary>
    Public Function IsOwnerUserIDInUsing(UserID As UInteger) As Boolean Implements iDBStore.IsOwnerUserIDInUsing
        If DBCommon.ExecuteScalar("select count(*) from Persons where UserID=" & UserID) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Single quotes are doubled and the N prefix keeps Unicode. The match is on the whole CardNo
    ''' across all Persons rows.
    ''' </summary>
    Public Function IsOwnerCardNoInUsing(CardNo As String) As Boolean Implements iDBStore.IsOwnerCardNoInUsing

        If DBCommon.ExecuteScalar("select count(*) from Persons where CardNo=N'" & Replace(CardNo, "'", "''") & "'") > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' This checks the CarPlace table, not Persons, and needs both CarNo and PlaceNo to match. An
    ''' empty or Nothing CarNo returns False without a query.
    ''' </summary>
    Public Function IsOwnerCarNoInUsingExceptMe(CarNo As String, PlaceNo As String) As Boolean Implements iDBStore.IsOwnerCarNoInUsingExceptMe
        If String.IsNullOrEmpty(CarNo) Then Return False
        If DBCommon.ExecuteScalar("select count(*) from CarPlace where CarNo=N'" & Replace(CarNo, "'", "''") & "' and PlaceNo=N'" & Replace(PlaceNo, "'", "''") & "'") > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' This checks Persons.CarNo. An empty or Nothing CarNo is never reported as in use.
    ''' </summary>
    Public Function IsOwnerCarNoInUsing(CarNo As String) As Boolean Implements iDBStore.IsOwnerCarNoInUsing
        If String.IsNullOrEmpty(CarNo) Then Return False
        If DBCommon.ExecuteScalar("select count(*) from Persons where CarNo=N'" & Replace(CarNo, "'", "''") & "'") > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Saves an owner and replaces the owner's access lists in one transaction. It throws before
    ''' any connection is opened when the card number fails Law.IsCardNoInLaw. The row is matched by
    ''' UserID, so this method cannot change an owner's UserID. Each of the three door tables is
    ''' cleared and then refilled from the matching list. The photo is touched only when UpdatePhoto
    ''' is True.
    ''' </summary>
    Public Sub UpdateOwner(En As DBData.Owner, UpdatePhoto As Boolean) Implements iDBStore.UpdateOwner
        If Not Law.IsCardNoInLaw(En.CardNo) Then Throw New System.Exception("卡号不能识别。请先通过""系统参数-读入卡资料""导入该卡号")
        Dim con As DbConnection = DBFactory.CreateConnection
        con.Open()
        Dim tran As DbTransaction = con.BeginTransaction
        Dim cmd As DbCommand = con.CreateCommand
        cmd.Transaction = tran
        ' The full parameter set is added once and serves the update. The delete and insert
        ' statements that follow concatenate UserID instead.
        CreateOwnerPara(cmd, En)
        Try
            cmd.CommandText = "update Persons set UserID=@UserID,UserName=@UserName,CardNo=@CardNo,CardType=@CardType,CheckExpire=@CheckExpire,CardExpireFrom=@CardExpireFrom,CardExpireDate=@CardExpireDate,CardState=@CardState,PersonalPassword=@PersonalPassword,LiftGroup=@LiftGroup,Sex=@Sex,Department=@Department,DepType=@DepType,Email=@Email,CredentialNo=@CredentialNo,BirthDate=@BirthDate,Nation=@Nation,BirthPlace=@BirthPlace,PersonalPhone=@PersonalPhone,FamilyPhone=@FamilyPhone,IsOwner=@IsOwner,IsRenter=@IsRenter,Note=@Note,CarNo=@CarNo,CarStyle=@CarStyle,CarColor=@CarColor,CarBrand=@CarBrand,CarBrandMinor=@CarBrandMinor,carFeeRatiobz=@carFeeRatiobz " & _
                " where UserID=@UserID"
            cmd.ExecuteNonQuery()

            ' Deleting first makes the list replace the stored rows rather than add to them. A
            ' Nothing DoorList therefore leaves the user with no rows in this table.
            cmd.CommandText = "delete from PersonDoorAccession where UserID=" & En.UserID
            cmd.ExecuteNonQuery()
            If Not IsNothing(En.DoorList) Then
                For Each dr As Integer In En.DoorList
                    cmd.CommandText = "insert into PersonDoorAccession(UserID,DoorID) values(" & En.UserID & "," & dr & ")"
                    cmd.ExecuteNonQuery()
                Next
            End If
            ' The same delete-then-insert rule applies to the BlueIn list.
            cmd.CommandText = "delete from PersonDoorAccessionBlueIn where UserID=" & En.UserID
            cmd.ExecuteNonQuery()
            If Not IsNothing(En.DoorListBlueIn) Then
                For Each dr As Integer In En.DoorListBlueIn
                    cmd.CommandText = "insert into PersonDoorAccessionBlueIn(UserID,DoorID) values(" & En.UserID & "," & dr & ")"
                    cmd.ExecuteNonQuery()
                Next
            End If
            '添加蓝牙白名单
            cmd.CommandText = "delete from PersonDoorAccessionBlueOut where UserID=" & En.UserID
            ' The same delete-then-insert rule applies to the BlueOut list.
            cmd.ExecuteNonQuery()
            If Not IsNothing(En.DoorListBlueOut) Then
                For Each dr As Integer In En.DoorListBlueOut
                    cmd.CommandText = "insert into PersonDoorAccessionBlueOut(UserID,DoorID) values(" & En.UserID & "," & dr & ")"
                    cmd.ExecuteNonQuery()
                Next
            End If
            ' When UpdatePhoto is True and En.Photo is Nothing, the stored photo is removed and
            ' nothing is inserted.
            If UpdatePhoto Then
                cmd.CommandText = "delete from Person_Photo where UserID=" & En.UserID
                cmd.ExecuteNonQuery()
                If Not IsNothing(En.Photo) Then
                    ' Clearing drops the owner parameters so only @Photo is bound. This works
                    ' because the photo insert is the last statement on this command.
                    cmd.Parameters.Clear()
                    Dim prm As DbParameter = cmd.CreateParameter
                    prm.ParameterName = "@Photo"
                    prm.Value = En.Photo
                    cmd.Parameters.Add(prm)

                    cmd.CommandText = "INSERT INTO [Person_Photo](UserID,Photo) VALUES(" & En.UserID & ",@Photo)"
                    cmd.ExecuteNonQuery()
                End If

            End If

            ' Commit comes before logging, so a log entry is written only after the data is saved.
            tran.Commit()
            Dim t As String = String.Empty
            ' CompanyCar and any unlisted DepType fall to Case Else, which uses the same label as
            ' House.
            Select Case En.DepType
                Case TypeOfPerson.House
                    t = "修改业主"
                Case TypeOfPerson.HouseCar
                    t = "修改业主的车辆"
                Case TypeOfPerson.Company
                    t = "修改公司员工"
                Case Else
                    t = "修改业主"
            End Select
            Func.WriteLog(t, En.UserName & "," & En.Department)

        Catch ex As Exception
            tran.Rollback()
            Throw ex
        Finally
            cmd.Dispose()
            tran.Dispose()
            ' The Finally block closes the connection on both success and failure.
            con.Close()
            con.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row has this CardNo, and the first row when several do. Only
    ''' BirthDate is checked for DBNull, so the other columns read here must hold values. Car fields
    ''' are not loaded, and CardNo comes from the argument rather than the row.
    ''' </summary>
    Public Function GetOneOwnerEntityByCardNo(CardNo As String) As DBData.Owner Implements iDBStore.GetOneOwnerEntityByCardNo
        Dim En As DBData.Owner = Nothing
        Using dt As DataTable = DBCommon.GetDatatable("select top 1 * from Persons where CardNo=N'" & Replace(CardNo, "'", "''") & "'")
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                En = New DBData.Owner
                En.ID = dr("ID")
                En.UserID = dr("UserID")
                En.CardNo = CardNo
                En.UserName = dr("UserName")
                En.PersonalPassword = dr("PersonalPassword")
                En.CheckExpire = dr("CheckExpire")
                En.CardExpireDate = dr("CardExpireDate")
                En.CardExpireFrom = dr("CardExpireFrom")
                En.CardState = dr("CardState")
                En.Department = dr("Department")
                En.DepType = dr("DepType")
                En.Sex = dr("Sex")
                En.LiftGroup = dr("LiftGroup")
                ' A NULL BirthDate leaves the entity default. CreateOwnerPara writes
                ' DateTime.MinValue back as NULL, so a load followed by a save keeps it NULL.
                If dr("BirthDate") IsNot DBNull.Value Then En.BirthDate = dr("BirthDate")
                En.Nation = dr("Nation")
                En.BirthPlace = dr("BirthPlace")
                En.PersonalPhone = dr("PersonalPhone")
                En.FamilyPhone = dr("FamilyPhone")
                En.IsOwner = dr("IsOwner")
                En.IsRenter = dr("IsRenter")
                En.Email = dr("Email")
                En.CredentialNo = dr("CredentialNo")
                dr = Nothing
            Else
                ' Returning inside the Using block still disposes dt.
                Return Nothing
            End If

        End Using
        Return En
    End Function

    ''' <summary>
    ''' Mirrors GetOneOwnerEntityByCardNo, with the match on CarNo. It also fills CarStyle and
    ''' CarColor. An empty CarNo returns Nothing without a query.
    ''' </summary>
    Public Function GetOneOwnerEntityByCarNo(CarNo As String) As DBData.Owner Implements iDBStore.GetOneOwnerEntityByCarNo
        If String.IsNullOrEmpty(CarNo) Then Return Nothing
        Dim En As DBData.Owner = Nothing
        Using dt As DataTable = DBCommon.GetDatatable("select top 1 * from Persons where CarNo=N'" & Replace(CarNo, "'", "''") & "'")
            If dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                En = New DBData.Owner
                En.ID = dr("ID")
                En.UserID = dr("UserID")
                En.CardNo = dr("CardNo")
                En.UserName = dr("UserName")
                En.PersonalPassword = dr("PersonalPassword")
                En.CheckExpire = dr("CheckExpire")
                En.CardExpireDate = dr("CardExpireDate")
                En.CardExpireFrom = dr("CardExpireFrom")
                En.CardState = dr("CardState")
                En.Department = dr("Department")
                En.DepType = dr("DepType")
                En.Sex = dr("Sex")
                En.LiftGroup = dr("LiftGroup")
                If dr("BirthDate") IsNot DBNull.Value Then En.BirthDate = dr("BirthDate")
                En.Nation = dr("Nation")
                En.BirthPlace = dr("BirthPlace")
                En.PersonalPhone = dr("PersonalPhone")
                En.FamilyPhone = dr("FamilyPhone")
                En.IsOwner = dr("IsOwner")
                En.IsRenter = dr("IsRenter")
                En.Email = dr("Email")
                En.CredentialNo = dr("CredentialNo")
                En.CarNo = CarNo
                En.CarStyle = dr("CarStyle")
                En.CarColor = dr("CarColor")
                dr = Nothing
            Else
                Return Nothing
            End If

        End Using
        Return En
    End Function
    ''' <summary>
    ''' Replaces only the PersonDoorAccession rows for En.UserID in one transaction. The BlueIn and
    ''' BlueOut lists, the photo and the Persons row are left as they are. A Nothing DoorList clears
    ''' all of the user's rows in that table.
    ''' </summary>
    Public Sub UpdateOwnerAccession(ByVal En As DBData.Owner) Implements iDBStore.UpdateOwnerAccession
        Dim con As DbConnection = DBFactory.CreateConnection
        con.Open()
        Dim tran As DbTransaction = con.BeginTransaction
        Dim cmd As DbCommand = con.CreateCommand
        cmd.Transaction = tran
        ' The parameters are added, but the statements below concatenate UserID and DoorID
        ' directly.
        CreateOwnerPara(cmd, En)
        Try
            cmd.CommandText = "delete from PersonDoorAccession where UserID=" & En.UserID
            cmd.ExecuteNonQuery()
            If Not IsNothing(En.DoorList) Then
                For Each dr As Integer In En.DoorList
                    cmd.CommandText = "insert into PersonDoorAccession(UserID,DoorID) values(" & En.UserID & "," & dr & ")"
                    cmd.ExecuteNonQuery()
                Next
            End If
            tran.Commit()
            Dim t As String = String.Empty
            Select Case En.DepType
                ' House and Company share one log label, and HouseCar and CompanyCar share
                ' another. Any other DepType gets a third label.
                Case TypeOfPerson.House, TypeOfPerson.Company
                    t = "修改人行通道权限"
                Case TypeOfPerson.HouseCar, TypeOfPerson.CompanyCar
                    t = "修改车行通道权限"
                Case Else
                    t = "修改通行权限"
            End Select
            ' The log names the card number and department, not the user name.
            Func.WriteLog(t, "卡号：" & En.CardNo & "," & En.Department)
        Catch ex As Exception
            tran.Rollback()
            Throw ex
        Finally
            cmd.Dispose()
            tran.Dispose()
            con.Close()
            con.Dispose()
        End Try
    End Sub

    Private Sub CreateOwnerPara(ByRef cmd As DbCommand, En As DBData.Owner)
        Dim prm As DbParameter = cmd.CreateParameter
        prm.ParameterName = "@UserID"
        ' UserID is converted to text here, so its parameter is typed from a String.
        prm.Value = En.UserID.ToString
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.ParameterName = "@UserName"
        prm.Value = En.UserName
        prm.DbType = DbType.String
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@CardNo"
        prm.Value = En.CardNo
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Int32
        prm.ParameterName = "@CardType"
        prm.Value = En.CardType
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Boolean
        prm.ParameterName = "@CheckExpire"
        prm.Value = En.CheckExpire
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Date
        prm.ParameterName = "@CardExpireFrom"
        prm.Value = En.CardExpireFrom
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Date
        prm.ParameterName = "@CardExpireDate"
        prm.Value = En.CardExpireDate
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Int32
        prm.ParameterName = "@CardState"
        prm.Value = En.CardState
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@PersonalPassword"
        prm.Value = En.PersonalPassword
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Int32
        prm.ParameterName = "@LiftGroup"
        prm.Value = En.LiftGroup
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Int32
        prm.ParameterName = "@Sex"
        prm.Value = En.Sex
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@Department"
        prm.Value = En.Department
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Int32
        prm.ParameterName = "@DepType"
        prm.Value = En.DepType
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@Email"
        prm.Value = En.Email
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@CredentialNo"
        prm.Value = En.CredentialNo
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Date
        prm.ParameterName = "@BirthDate"
        ' DateTime.MinValue stands for "no birth date" and is stored as NULL. Any real date is
        ' stored as given.
        If En.BirthDate = DateTime.MinValue Then
            prm.Value = DBNull.Value
        Else
            prm.Value = En.BirthDate
        End If
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@Nation"
        prm.Value = En.Nation
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@BirthPlace"
        prm.Value = En.BirthPlace
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@PersonalPhone"
        prm.Value = En.PersonalPhone
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@FamilyPhone"
        prm.Value = En.FamilyPhone
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Boolean
        prm.ParameterName = "@IsOwner"
        prm.Value = En.IsOwner
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Boolean
        prm.ParameterName = "@IsRenter"
        prm.Value = En.IsRenter
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@Note"
        prm.Value = En.Note
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@CarNo"
        prm.Value = En.CarNo
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Int32
        prm.ParameterName = "@CarStyle"
        prm.Value = En.CarStyle
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@CarColor"
        prm.Value = En.CarColor
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@CarPlaceNo"
        prm.Value = En.CarPlaceNo
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@CarBrand"
        prm.Value = En.CarBrand
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@CarBrandMinor"
        prm.Value = En.CarBrandMinor
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.String
        prm.ParameterName = "@Operator"
        ' This value comes from Func.UserName, not from the entity.
        prm.Value = Func.UserName
        cmd.Parameters.Add(prm)

        prm = cmd.CreateParameter
        prm.DbType = DbType.Int32
        prm.ParameterName = "@carFeeRatiobz"
        ' carFeeRatiobz is the key that LoadAllOwnerPageExetutor joins to FeeCar.FID.
        prm.Value = En.CarFeeRatiobz
        cmd.Parameters.Add(prm)

    End Sub

    ''' <summary>
    ''' ExecuteScalar gives Nothing when there is no row and DBNull when Photo is NULL, and both
    ''' return Nothing. Otherwise the value is used as a byte array and wrapped in a read-only
    ''' MemoryStream. The stream is left open because Image.FromStream needs it for the life of the
    ''' image.
    ''' </summary>
    Public Function GetOwnerPhotoByUserID(ByVal UserID As ULong) As Image Implements iDBStore.GetOwnerPhotoByUserID
        Dim o As Object = DBCommon.ExecuteScalar("select Photo from Person_Photo where UserID=" & UserID)
        Dim Im As Image = Nothing
        If o IsNot DBNull.Value AndAlso Not IsNothing(o) Then
            Im = Image.FromStream(New IO.MemoryStream(o, False), False)
        End If
        Return Im
    End Function

    ''' <summary>
    ''' Lists the users that have a PersonDoorAccession row for this door. The BlueIn and BlueOut
    ''' tables are not consulted.
    ''' </summary>
    Public Function LoadOwnerByDoorID(ByVal DoorID As ULong) As DataTable Implements iDBStore.LoadOwnerByDoorID
        Dim Sql As String = "select UserID,UserName,DepartmentHouse.Department,CardNo From Persons left join DepartmentHouse ON Persons.Department=DepartmentHouse.Did where UserID IN(select UserID from PersonDoorAccession where DoorID=" & DoorID.ToString & ")"
        Dim dt As DataTable = DBCommon.GetDatatable(Sql)
        Return dt
    End Function
    Public Sub AddTerminal(ByVal En As DBData.Terminal) Implements iDBStore.AddTerminal
        ' TerminalID is concatenated without quotes as a number. The text fields have their quotes
        ' doubled and use the N prefix for Unicode.
        DBCommon.ExecuteNonQuery("insert into Terminal(TerminalID,TerminalName,Department,Note)  values(" & En.TerminalID & ",N'" & Replace(En.TerminalName, "'", "''") & "',N'" & Replace(En.Department, "'", "''") & "',N'" & Replace(En.Note, "'", "''") & "')")
        ' The log runs after the insert, so a failed insert throws before anything is logged.
        Func.WriteLog("新增终端机", "编号:" & En.TerminalID)
    End Sub
End Class
