Imports System.Data.Common
Imports Pool
Imports Pool.Func
Imports Pool.DBFactory
Imports Pool.DBCommon
Imports Pool.SqlDB

Partial Class MSSQLDB
    Implements iDBStore

    Private Sub CreateParameterOfGroup(ByVal En As DBData.GroupEntity, ByRef cmd As DbCommand)
        Dim param As DbParameter

        param = cmd.CreateParameter()
        param.ParameterName = "@GroupID"
        param.Value = En.GroupID
        param.DbType = DbType.Int32
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.ParameterName = "@Name"
        param.Value = En.Name
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.ParameterName = "@Note"
        param.Value = En.Note
        param.DbType = DbType.String
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.ParameterName = "@IsLift"
        param.Value = En.IsLift
        param.DbType = DbType.Int32
        cmd.Parameters.Add(param)
    End Sub


    Private Sub CreateParameterOfGroupAccession(ByVal En As DBData.GroupEntity.GroupAccession, ByRef cmd As DbCommand)
        Dim param As DbParameter

        param = cmd.CreateParameter()
        param.ParameterName = "@GroupID"
        param.Value = En.GroupID
        param.DbType = DbType.Int32
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.ParameterName = "@DoorID"
        param.Value = En.DoorID
        param.DbType = DbType.Int32
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.ParameterName = "@Accessible"
        param.Value = En.Accessible
        param.DbType = DbType.Boolean
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.ParameterName = "@TimeZoneID"
        param.Value = En.TimeZoneID
        param.DbType = DbType.Int32
        cmd.Parameters.Add(param)
    End Sub

    ''' <summary>
    ''' Replaces a group's floor data by deleting its FloorAccession row and inserting a new one
    ''' inside a single transaction, so readers never see the group with no row. It returns 1 after
    ''' the commit. On any failure it rolls back and rethrows, so the old row is kept.
    ''' </summary>
    Function UpdateFloorAccession(ByVal En As DBData.GroupEntity) As Integer Implements iDBStore.UpdateFloorAccession
        Dim intResult As Integer = 0
        Dim conn As DbConnection = DBFactory.CreateConnection()
        conn.Open()
        Dim tran As DbTransaction = conn.BeginTransaction()
        Dim cmd As DbCommand = conn.CreateCommand()
        cmd.Transaction = tran

        ' Both parameters are bound once and shared by the DELETE and the INSERT that follow,
        ' since only CommandText changes between the two executions.
        Dim param As DbParameter
        param = cmd.CreateParameter()
        param.ParameterName = "@GroupID"
        param.DbType = DbType.Int32
        param.Value = En.GroupID
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.ParameterName = "@FloorData"
        param.DbType = DbType.Binary
        param.Value = En.FloorData
        cmd.Parameters.Add(param)
        Try
            '----删除楼层分组信息----
            cmd.CommandText = "DELETE  FROM [FloorAccession] WHERE GroupID=@GroupID"
            ' The delete runs first so the insert cannot leave two rows for one GroupID. The
            ' delete and the insert must stay in this order.
            cmd.ExecuteNonQuery()
            '----增加楼层分组信息----
            cmd.CommandText = "INSERT INTO FloorAccession(GroupID,FloorData) " & _
            "VALUES(@GroupID,@FloorData)"
            cmd.ExecuteNonQuery()

            ' This is reached only if both statements succeed. Any exception skips it and goes to
            ' the Catch, so the method never returns a count after a failed write.
            intResult += 1

            tran.Commit()
            WriteLog("Update FloorAccession", "Success.GroupID:" & En.GroupID.ToString)
        Catch ex As Exception
            tran.Rollback()
            Throw ex
        Finally
            ' This runs on success and on failure alike. It releases the transaction and the
            ' connection this method opened, because no other method holds a reference to them.
            cmd.Transaction = Nothing
            cmd = Nothing
            tran.Dispose()
            conn.Close()
            conn.Dispose()
            conn = Nothing
        End Try
        Return intResult
    End Function

    ''' <summary>
    ''' Reads the stored floor data blob for a group with a single scalar query. GroupID is an
    ''' Integer, so concatenating it into the SQL can only add digits and a sign.
    ''' </summary>
    Function GetFloorAccession(ByVal GroupID As Integer) As Byte() Implements iDBStore.GetFloorAccession
        Dim result As Byte() = Nothing
        Dim objResult As Object = DBCommon.ExecuteScalar("SELECT FloorData FROM [FloorAccession] WHERE GroupID=" & GroupID)
        ' ExecuteScalar gives Nothing when no row matches. In that case result stays Nothing and
        ' the fallback below supplies a value.
        If IsNothing(objResult) = False Then
            result = CType(objResult, Byte())
        End If
        If IsNothing(result) Then
            ' A group with no stored row gets a new 128-byte array of zeros instead of Nothing, so
            ' callers can index into the result without a null check.
            result = New Byte(127) {}
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns every FloorAccession row and column unfiltered, as DBCommon.GetDatatable delivers
    ''' them.
    ''' </summary>
    Function LoadFloorAccession() As DataTable Implements iDBStore.LoadFloorAccession
        Dim dt As DataTable = DBCommon.GetDatatable("select * from FloorAccession")
        Return dt
    End Function

    ''' <summary>
    ''' Inserts one owner fee row in its own transaction and then writes a log entry whose caption
    ''' depends on DepType. HouseID is concatenated into the VALUES text. The other fifteen columns
    ''' are bound by CreateOwnerFeeDetailPara, and Operator is taken from the class's UserName
    ''' rather than from the entity.
    ''' </summary>
    Sub AddOwnerFee(ByVal En As DBData.DetailFeeOwner) Implements iDBStore.AddOwnerFee
        Dim conn As DbConnection
        conn = DBFactory.CreateConnection
        conn.Open()
        Dim trac As DbTransaction
        trac = conn.BeginTransaction
        Dim cmd As DbCommand
        cmd = conn.CreateCommand
        cmd.Transaction = trac
        Try
            ' The parameters must be added before execution, because the INSERT text refers to all
            ' fifteen placeholders that this call creates.
            CreateOwnerFeeDetailPara(cmd, En)
            cmd.CommandText = "insert into DetailFeeOwner(HouseID,FeeStyle,FeeID,FeeValue,Amount,AmountLeft,RawAmount,BeginDate,ExpireDate,DiscountType,DiscountAmount,Memo,Note,Operator,Flag,DepType) " & _
            " values(" & En.HouseID & ",@FeeStyle,@FeeID,@FeeValue,@Amount,@AmountLeft,@RawAmount,@BeginDate,@ExpireDate,@DiscountType,@DiscountAmount,@Memo,@Note,@Operator,@Flag,@DepType) "
            cmd.ExecuteNonQuery()
            trac.Commit()
            cmd.Dispose()
            trac.Dispose()
            conn.Close()
            ' Setting conn to Nothing after closing it makes the Finally block skip conn.Dispose
            ' on the success path. The cmd and trac objects are disposed a second time in Finally.
            conn = Nothing
            ' Only DepType 0 and 1 produce a log entry, each with its own caption. Any other value
            ' inserts the row and logs nothing.
            Select Case En.DepType
                Case 0
                    WriteLog("新增住宅物业缴费", En.UserName & "," & En.OwnerDep & "," & CStr(En.Amount))
                Case 1
                    WriteLog("新增商铺物业缴费", En.UserName & "," & En.OwnerDep & "," & CStr(En.Amount))
            End Select
        Catch ex As Exception
            trac.Rollback()
            Throw ex
        Finally
            cmd.Dispose()
            trac.Dispose()
            If conn IsNot Nothing Then conn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reverses the most recent active owner payment for a house with one T-SQL batch. The batch
    ''' finds the newest row with Flag=0 by AddDate and inserts a copy of it with the Amount
    ''' negated, Flag 2 and FeeState 1. It then sets Flag=1 on the original row. For example, a
    ''' latest row with Amount 300 yields a new row with Amount -300.
    ''' </summary>
    Sub DeleteOwnerLatestFee(ByVal HouseID As ULong, ByVal Memo As String) Implements iDBStore.DeleteOwnerLatestFee
        Dim sqltext As String
        sqltext = "Declare @ID bigint " & _
        " select top 1 @ID=ID from DetailFeeOwner where HouseID=" & HouseID.ToString & " and Flag=0 Order by AddDate DESC " & _
        " insert into DetailFeeOwner(HouseID,FeeStyle,FeeID,FeeValue,Amount,AmountLeft,RawAmount,BeginDate,ExpireDate,DiscountType,DiscountAmount,Memo,Note,Operator,Flag,DepType,FeeState) " & _
        "   select top 1 HouseID,FeeStyle,FeeID,FeeValue,-Amount,AmountLeft,RawAmount,BeginDate,ExpireDate,DiscountType,DiscountAmount,Memo,Note ,Operator,2,DepType,1 from DetailFeeOwner where ID=@ID " & _
        " update DetailFeeOwner set Flag=1 where ID=@ID "
        ' If no active row exists, @ID stays NULL, so the INSERT selects nothing and the UPDATE
        ' matches nothing. The scalar result is discarded, and Memo is used only for the log.
        DBCommon.ExecuteScalar(sqltext)
        WriteLog("撤销物业缴费", Memo)
    End Sub

    ''' <summary>
    ''' Returns the newest owner fee row with Flag=0 for the house, or Nothing if there is none.
    ''' After DeleteOwnerLatestFee runs, both the reversed row and its reversal have a nonzero Flag,
    ''' so the next call here returns the payment made before it.
    ''' </summary>
    Function GetLatestOwnerFeeDetail(ByVal HouseID As ULong) As DBData.DetailFeeOwner Implements iDBStore.GetLatestOwnerFeeDetail
        Dim sqltext As String
        Dim dr As DataRow
        sqltext = "select top 1 * from DetailFeeOwner where HouseID=" & HouseID & " and Flag=0 order by AddDate DESC"
        Dim dt As DataTable = DBCommon.GetDatatable(sqltext)
        Dim En As DBData.DetailFeeOwner
        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
            En = New DBData.DetailFeeOwner()
            ' Each column is converted with CType, so a row with NULL in any of these columns
            ' makes the conversion throw. The Operator, DepType and FeeState columns are not
            ' copied into the result.
            En.ID = CType(dr("ID"), ULong)
            En.HouseID = CType(dr("HouseID"), ULong)
            En.FeeStyle = CType(dr("FeeStyle"), Para.TypeOfFeeStyle)
            En.FeeID = CType(dr("FeeID"), Int32)
            En.FeeValue = CType(dr("FeeValue"), Decimal)
            En.Amount = CType(dr("Amount"), Decimal)
            En.AmountLeft = CType(dr("AmountLeft"), Decimal)
            En.RawAmount = CType(dr("RawAmount"), Int32)
            En.BeginDate = CType(dr("BeginDate"), Date)
            En.ExpireDate = CType(dr("ExpireDate"), Date)
            En.Memo = CType(dr("Memo"), String)
            En.DiscountType = CType(dr("DiscountType"), Para.TypeOfDiscount)
            En.DiscountAmount = CType(dr("DiscountAmount"), Double)
            En.Note = CType(dr("Note"), String)
            En.AddDate = CType(dr("AddDate"), Date)
            En.Flag = CType(dr("Flag"), Integer)
        Else
            En = Nothing
        End If
        Return En
    End Function

    '--------Group：车辆缴费-------------

    Sub AddStaticCarFee(ByVal En As DBData.DetailFeeOwner) Implements iDBStore.AddStaticCarFee
        Dim conn As DbConnection
        conn = DBFactory.CreateConnection
        conn.Open()
        Dim trac As DbTransaction
        trac = conn.BeginTransaction
        Dim cmd As DbCommand
        cmd = conn.CreateCommand
        cmd.Transaction = trac
        Try
            CreateOwnerFeeDetailPara(cmd, En)
            cmd.CommandText = "insert into DetailFeeStaticCar(HouseID,FeeStyle,FeeID,FeeValue,Amount,AmountLeft,RawAmount,BeginDate,ExpireDate,DiscountType,DiscountAmount,Memo,Note,Operator,Flag,DepType) " & _
            " values(" & En.HouseID & ",@FeeStyle,@FeeID,@FeeValue,@Amount,@AmountLeft,@RawAmount,@BeginDate,@ExpireDate,@DiscountType,@DiscountAmount,@Memo,@Note,@Operator,@Flag,@DepType) "
            cmd.ExecuteNonQuery()
            trac.Commit()
            cmd.Dispose()
            trac.Dispose()
            conn.Close()
            ' This mirrors AddOwnerFee. Clearing conn makes Finally dispose only cmd and trac on
            ' the success path.
            conn = Nothing
            WriteLog("新增车辆缴费", En.UserName & "," & En.OwnerDep & "," & CStr(En.Amount))
        Catch ex As Exception
            trac.Rollback()
            Throw ex
        Finally
            cmd.Dispose()
            trac.Dispose()
            If conn IsNot Nothing Then conn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same reversal batch as DeleteOwnerLatestFee against DetailFeeStaticCar. It inserts
    ''' a negated copy of the newest Flag=0 row for the house and sets Flag=1 on the original. When
    ''' no active row exists, it changes nothing.
    ''' </summary>
    Sub DeleteStaticCarLatestFee(ByVal HouseID As ULong, ByVal Memo As String) Implements iDBStore.DeleteStaticCarLatestFee
        Dim sqltext As String
        sqltext = "Declare @ID bigint " & _
        " select top 1 @ID=ID from DetailFeeStaticCar where HouseID=" & HouseID.ToString & " and Flag=0 Order by AddDate DESC " & _
        " insert into DetailFeeStaticCar(HouseID,FeeStyle,FeeID,FeeValue,Amount,AmountLeft,RawAmount,BeginDate,ExpireDate,DiscountType,DiscountAmount,Memo,Note,Operator,Flag,DepType,FeeState) " & _
        "   select top 1 HouseID,FeeStyle,FeeID,FeeValue,-Amount,AmountLeft,RawAmount,BeginDate,ExpireDate,DiscountType,DiscountAmount,Memo,Note ,Operator,2,DepType,1 from DetailFeeStaticCar where ID=@ID " & _
        " update DetailFeeStaticCar set Flag=1 where ID=@ID "
        DBCommon.ExecuteScalar(sqltext)
        WriteLog("撤销车辆缴费", Memo)
    End Sub
    ''' <summary>
    ''' Fetches the newest active row from DetailFeeStaticCar for the house and returns it as a
    ''' DetailFeeOwner, with the same column mapping and NULL behaviour as GetLatestOwnerFeeDetail.
    ''' It returns Nothing when the house has no Flag=0 row.
    ''' </summary>
    Function GetLatestStaticCarFeeDetail(ByVal HouseID As ULong) As DBData.DetailFeeOwner Implements iDBStore.GetLatestStaticCarFeeDetail
        Dim sqltext As String
        Dim dr As DataRow
        sqltext = "select top 1 * from DetailFeeStaticCar where HouseID=" & HouseID & " and Flag=0 order by AddDate DESC"
        Dim dt As DataTable = DBCommon.GetDatatable(sqltext)
        Dim En As DBData.DetailFeeOwner
        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
            En = New DBData.DetailFeeOwner()
            En.ID = CType(dr("ID"), ULong)
            En.HouseID = CType(dr("HouseID"), ULong)
            En.FeeStyle = CType(dr("FeeStyle"), Para.TypeOfFeeStyle)
            En.FeeID = CType(dr("FeeID"), Int32)
            En.FeeValue = CType(dr("FeeValue"), Decimal)
            En.Amount = CType(dr("Amount"), Decimal)
            En.AmountLeft = CType(dr("AmountLeft"), Decimal)
            En.RawAmount = CType(dr("RawAmount"), Int32)
            En.BeginDate = CType(dr("BeginDate"), Date)
            En.ExpireDate = CType(dr("ExpireDate"), Date)
            En.Memo = CType(dr("Memo"), String)
            En.DiscountType = CType(dr("DiscountType"), Para.TypeOfDiscount)
            En.DiscountAmount = CType(dr("DiscountAmount"), Double)
            En.Note = CType(dr("Note"), String)
            En.AddDate = CType(dr("AddDate"), Date)
            En.Flag = CType(dr("Flag"), Integer)
        Else
            En = Nothing
        End If
        Return En

    End Function
    ''' <summary>
    ''' Adds fifteen parameters for the fee detail INSERTs used by both the owner and the static car
    ''' tables. The enum fields FeeStyle and DiscountType are cast to Integer before binding.
    ''' Operator is read from the class's UserName, not from the entity, so the recorded operator is
    ''' whoever is set on this store instance.
    ''' </summary>
    Private Sub CreateOwnerFeeDetailPara(ByRef cmd As DbCommand, ByVal En As DBData.DetailFeeOwner)
        Dim param As DbParameter
        param = cmd.CreateParameter()
        param.DbType = DbType.Int32
        param.ParameterName = "@FeeStyle"
        param.Value = CType(En.FeeStyle, Integer)
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.Int32
        param.ParameterName = "@FeeID"
        param.Value = En.FeeID
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.Decimal
        param.ParameterName = "@FeeValue"
        param.Value = En.FeeValue
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.Decimal
        param.ParameterName = "@Amount"
        param.Value = En.Amount
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.Decimal
        param.ParameterName = "@AmountLeft"
        param.Value = En.AmountLeft
        cmd.Parameters.Add(param)


        param = cmd.CreateParameter()
        param.DbType = DbType.Int32
        param.ParameterName = "@RawAmount"
        param.Value = En.RawAmount
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.DateTime
        param.ParameterName = "@BeginDate"
        param.Value = En.BeginDate
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.DateTime
        param.ParameterName = "@ExpireDate"
        param.Value = En.ExpireDate
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.Int16
        param.ParameterName = "@DiscountType"
        param.Value = CType(En.DiscountType, Integer)
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.Decimal
        param.ParameterName = "@DiscountAmount"
        param.Value = En.DiscountAmount
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.String
        param.ParameterName = "@Memo"
        param.Value = En.Memo
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.String
        param.ParameterName = "@Note"
        param.Value = En.Note
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.String
        param.ParameterName = "@Operator"
        param.Value = UserName
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.Int32
        param.ParameterName = "@Flag"
        param.Value = En.Flag
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.Int32
        param.ParameterName = "@DepType"
        param.Value = En.DepType
        cmd.Parameters.Add(param)

    End Sub

    ''' <summary>
    ''' Inserts one temporary car payment in its own transaction and logs the card number and
    ''' amount. The columns Flag and FeeState are not in the column list, so their values come from
    ''' the table itself.
    ''' </summary>
    Sub AddTempCarFee(ByVal En As DBData.DetailFeeTempCar) Implements iDBStore.AddTempCarFee
        Dim conn As DbConnection
        conn = DBFactory.CreateConnection
        conn.Open()
        Dim trac As DbTransaction
        trac = conn.BeginTransaction
        Dim cmd As DbCommand
        cmd = conn.CreateCommand
        cmd.Transaction = trac
        Try
            ' This binds all seven placeholders used by the INSERT below, and the names must match
            ' the ones in CreateTempCarFeeDetailPara.
            CreateTempCarFeeDetailPara(cmd, En)
            cmd.CommandText = "insert into DetailFeeTempCar(CardNo,InTime,OutTime,Amount,FeeID,Memo,Operator) " & _
            " values(@CardNo,@InTime,@OutTime,@Amount,@FeeID,@Memo,@Operator) "
            cmd.ExecuteNonQuery()
            trac.Commit()
            cmd.Dispose()
            trac.Dispose()
            conn.Close()
            conn = Nothing
            WriteLog("新增临时车辆缴费", "卡号:" & En.CardNo & ",金额:" & CStr(En.Amount))
        Catch ex As Exception
            trac.Rollback()
            Throw ex
        Finally
            cmd.Dispose()
            trac.Dispose()
            If conn IsNot Nothing Then conn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reverses one temporary car payment chosen by its row ID rather than by a latest-row lookup.
    ''' It inserts a copy with the Amount negated, Flag 2 and FeeState 1, and then sets Flag=1 on
    ''' the original. The row's existing Flag is not checked, and CardNo is used only in the log
    ''' text.
    ''' </summary>
    Sub DeleteTempCarLatestFee(ByVal ID As ULong, ByVal CardNo As String) Implements iDBStore.DeleteTempCarLatestFee
        Dim sqltext As String
        ' ID is a ULong, so its text form holds only digits when it is concatenated. An ID with no
        ' matching row makes both the INSERT and the UPDATE affect nothing.
        sqltext = "Declare @ID bigint " & _
        " set @ID=" & ID.ToString & " insert into DetailFeeTempCar(CardNo,InTime,OutTime,Amount,FeeID,Memo,Operator,Flag,FeeState) " & _
        "   select top 1 CardNo,InTime,OutTime,-Amount,FeeID,Memo,Operator,2,1 from DetailFeeTempCar where ID=@ID " & _
        " update DetailFeeTempCar set Flag=1 where ID=@ID "
        DBCommon.ExecuteScalar(sqltext)
        WriteLog("撤销临时车辆缴费", "卡号:" & CardNo)
    End Sub
    ''' <summary>
    ''' Returns the newest temporary car row with Flag=0 for a card number, or Nothing when there is
    ''' none.
    ''' </summary>
    Function GetLatestTempCarFeeDetail(ByVal CardNo As String) As DBData.DetailFeeTempCar Implements iDBStore.GetLatestTempCarFeeDetail
        Dim sqltext As String
        Dim dr As DataRow
        ' The card number is embedded as a Unicode N'' literal with each single quote doubled. For
        ' example, the input AB'1 becomes N'AB''1', so the quote stays inside the literal.
        sqltext = "select top 1 * from DetailFeeTempCar where CardNo=N'" & Replace(CardNo, "'", "''") & "' and Flag=0 order by AddDate DESC"
        Dim dt As DataTable = DBCommon.GetDatatable(sqltext)
        Dim En As DBData.DetailFeeTempCar
        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
            En = New DBData.DetailFeeTempCar()
            En.ID = CType(dr("ID"), ULong)
            En.CardNo = CType(dr("CardNo"), String)
            En.FeeID = CType(dr("FeeID"), Int32)
            En.Amount = CType(dr("Amount"), Decimal)
            En.InTime = CType(dr("InTime"), Date)
            En.OutTime = CType(dr("outtime"), Date)
            En.Amount = CType(dr("Amount"), Decimal)
            En.Memo = CType(dr("Memo"), String)
            En.AddDate = CType(dr("AddDate"), Date)
        Else
            En = Nothing
        End If
        Return En
    End Function
    Private Sub CreateTempCarFeeDetailPara(ByRef cmd As DbCommand, ByVal En As DBData.DetailFeeTempCar)
        Dim param As DbParameter
        param = cmd.CreateParameter()

        param = cmd.CreateParameter()
        param.DbType = DbType.String
        param.ParameterName = "@CardNo"
        param.Value = En.CardNo
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.DateTime
        param.ParameterName = "@InTime"
        param.Value = En.InTime
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.DateTime
        param.ParameterName = "@OutTime"
        param.Value = En.OutTime
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.Decimal
        param.ParameterName = "@Amount"
        param.Value = En.Amount
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.Int32
        param.ParameterName = "@FeeID"
        param.Value = En.FeeID
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.String
        param.ParameterName = "@Memo"
        param.Value = En.Memo
        cmd.Parameters.Add(param)

        param = cmd.CreateParameter()
        param.DbType = DbType.String
        param.ParameterName = "@Operator"
        param.Value = UserName
        cmd.Parameters.Add(param)
    End Sub


    ''' <summary>
    ''' Returns one page of static car fee rows joined to fee names, persons and departments, and
    ''' sets TotalCount through a separate COUNT query. FindStr is appended directly after WHERE
    ''' 1=1, so it must be empty or begin with AND. For pages beyond the first, it must refer only
    ''' to DetailFeeStaticCar columns, because the inner subquery and the count query do not include
    ''' the joins.
    ''' </summary>
    Function LoadAllCarFeePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable Implements iDBStore.LoadAllCarFeePage
        Dim conn As DbConnection = DBFactory.CreateConnection()
        Dim sqlText As String = String.Empty
        sqlText = "SELECT TOP " & PageSize & "Fee.ID, HouseID,FeeStyle,FeeID,FeeValue,Amount,AmountLeft,RawAmount,BeginDate,ExpireDate,DiscountType,DiscountAmount,Memo,Fee.Note,Fee.Operator,Fee.Flag,Fee.DepType,Fee.AddDate,FeeCar.Note as FName,Persons.UserID,DepartmentHouse.Department, (case FeeStyle when 1 then '固定规则' when 2 then '自由缴费' else '' end) as FeeStyleString,(case DiscountType when 0 then '无'  when 1 then '按月' when 2 then '按金额' else '' end) as DiscountTypeString,  " & _
 " (case FeeState when 0 then '缴费成功' when 1 then '撤销缴费' else '' end) as FeeStateString"
        sqlText = sqlText & " FROM [DetailFeeStaticCar] Fee"
        sqlText = sqlText & " left join FeeCar ON FeeCar.FID=Fee.FeeID "
        sqlText = sqlText & " left join Persons ON Persons.ID=Fee.HouseID "
        sqlText = sqlText & " left join DepartmentHouse ON DepartmentHouse.Did=Persons.Department "
        ' Pages 0 and 1 both give the first PageSize rows by descending ID. For later pages, the
        ' query skips earlier rows by ID. With CurrentPage 3 and PageSize 20, the subquery takes
        ' the top 40 matching IDs in descending order, and the outer query returns the next 20 IDs
        ' below the smallest of those.
        Select Case CurrentPage
            Case 0, 1
                sqlText = sqlText & " WHERE  1=1 " & FindStr _
                  & " ORDER BY Fee.ID DESC"
            Case Else
                sqlText = sqlText & " WHERE 1=1 AND Fee.ID<(SELECT MIN(ID) FROM " _
                             & " (SELECT TOP " & ((CurrentPage - 1) * PageSize) & " ID FROM DetailFeeStaticCar Fee WHERE 1=1 " & FindStr & " ORDER BY ID DESC) as T) " _
                             & FindStr & " ORDER BY Fee.ID DESC"
        End Select
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.CommandText = "SELECT COUNT(*) From DetailFeeStaticCar Fee"
        ' The count uses the same filter as the page query but without the joins. TotalCount
        ' therefore counts all matching fee rows, not only the rows on this page.
        If Not String.IsNullOrEmpty(FindStr) Then
            cmd.CommandText &= " Where 1=1 " & FindStr
        End If
        conn.Open()
        Dim ds As New DataSet
        Try
            ' TotalCount is assigned before the page fill. The data adapter reuses the connection
            ' already opened here, and Finally closes the connection even if the fill fails.
            TotalCount = CType(cmd.ExecuteScalar(), Integer)
            Dim da As DbDataAdapter = DBFactory.CreateDataAdapter(sqlText, conn)
            da.Fill(ds)
            sqlText = Nothing
        Finally
            If conn.State <> ConnectionState.Closed Then conn.Close()
            conn.Dispose()
            conn = Nothing
        End Try
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Builds the owner fee page the same way as the car version. It joins FeeHouse, House and
    ''' DepartmentHouse and adds text columns for FeeStyle, DiscountType and FeeState. The same
    ''' rules apply: FindStr must begin with AND, and later pages filter on DetailFeeOwner columns
    ''' only.
    ''' </summary>
    Function LoadAllOwnerFeePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable Implements iDBStore.LoadAllOwnerFeePage
        Dim ds As New DataSet
        Dim conn As DbConnection = DBFactory.CreateConnection()
        Dim sqlText As String = String.Empty
        sqlText = "SELECT TOP " & PageSize & " Fee.ID, HouseID,FeeStyle,FeeID,FeeValue,Amount,AmountLeft,RawAmount,BeginDate,ExpireDate,DiscountType,DiscountAmount,Memo,Fee.Note,Operator,Fee.Flag,Fee.DepType,Fee.AddDate,FeeHouse.Note as FName,House.HNo,DepartmentHouse.Department, (case FeeStyle  when 1 then '固定规则' when 2 then '自由缴费' else '' end) as FeeStyleString,(case DiscountType when 0 then '无'  when 1 then '按月' when 2 then '按金额' else '' end) as DiscountTypeString,  " & _
  " (case FeeState when 0 then '缴费成功' when 1 then '撤销缴费' else '' end) as FeeStateString"
        sqlText = sqlText & " FROM [DetailFeeOwner] Fee"
        sqlText = sqlText & " left join FeeHouse ON FeeHouse.FID=Fee.FeeID "
        sqlText = sqlText & " left join House ON House.ID=Fee.HouseID "
        sqlText = sqlText & " left join DepartmentHouse ON DepartmentHouse.Did=House.Department "
        ' This uses the same ID-based paging as LoadAllCarFeePage. For example, CurrentPage 2 with
        ' PageSize 50 returns the 50 rows whose IDs fall below the smallest of the top 50 matching
        ' IDs.
        Select Case CurrentPage
            Case 0, 1
                sqlText = sqlText & " WHERE  1=1 " & FindStr _
                  & " ORDER BY Fee.ID DESC"
            Case Else
                sqlText = sqlText & " WHERE 1=1 AND Fee.ID<(SELECT MIN(ID) FROM " _
                             & " (SELECT TOP " & ((CurrentPage - 1) * PageSize) & " ID FROM DetailFeeOwner Fee WHERE 1=1 " & FindStr & " ORDER BY ID DESC) as T) " _
                             & FindStr & " ORDER BY Fee.ID DESC"
        End Select
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.CommandText = "SELECT COUNT(*) From DetailFeeOwner Fee"
        If Not String.IsNullOrEmpty(FindStr) Then
            cmd.CommandText &= " Where 1=1 " & FindStr
        End If
        conn.Open()
        Try
            ' The count is read before the fill on the same open connection. The connection is
            ' released in Finally whether or not either query throws.
            TotalCount = CType(cmd.ExecuteScalar(), Integer)
            Dim da As DbDataAdapter = DBFactory.CreateDataAdapter(sqlText, conn)
            da.Fill(ds)
            sqlText = Nothing
        Finally
            If conn.State <> ConnectionState.Closed Then conn.Close()
            conn.Dispose()
            conn = Nothing
        End Try
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Pages DetailFeeTempCar rows with no joins, returning every column plus a FeeState text
    ''' label. It sets TotalCount from the same filter, and FindStr must be empty or start with AND.
    ''' </summary>
    Function LoadTempCarFeePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable Implements iDBStore.LoadTempCarFeePage
        Dim ds As New DataSet
        Dim conn As DbConnection = DBFactory.CreateConnection()
        Dim sqlText As String = String.Empty
        sqlText = "SELECT TOP " & PageSize & " *,  " & _
  " (case FeeState when 0 then '缴费成功' when 1 then '撤销缴费' else '' end) as FeeStateString"
        sqlText = sqlText & " FROM [DetailFeeTempCar] "
        ' Pages 0 and 1 return the newest PageSize rows. Higher pages take IDs below the minimum
        ' of the first (CurrentPage - 1) * PageSize matching IDs. For example, page 4 with size 10
        ' skips 30 rows.
        Select Case CurrentPage
            Case 0, 1
                sqlText = sqlText & " WHERE  1=1 " & FindStr _
                  & " ORDER BY DetailFeeTempCar.ID DESC"
            Case Else
                sqlText = sqlText & " WHERE 1=1 AND DetailFeeTempCar.ID<(SELECT MIN(ID) FROM " _
                             & " (SELECT TOP " & ((CurrentPage - 1) * PageSize) & " ID FROM DetailFeeTempCar WHERE 1=1 " & FindStr & " ORDER BY ID DESC) as T) " _
                             & FindStr & " ORDER BY DetailFeeTempCar.ID DESC"
        End Select
        Dim cmd As DbCommand = conn.CreateCommand
        cmd.CommandText = "SELECT COUNT(*) From DetailFeeTempCar"
        If Not String.IsNullOrEmpty(FindStr) Then
            cmd.CommandText &= " Where 1=1 " & FindStr
        End If
        conn.Open()
        Try
            ' TotalCount is set before the page is filled. Only the first table of the filled
            ' DataSet is returned to the caller.
            TotalCount = CType(cmd.ExecuteScalar(), Integer)
            Dim da As DbDataAdapter = DBFactory.CreateDataAdapter(sqlText, conn)
            da.Fill(ds)
            sqlText = Nothing
        Finally
            If conn.State <> ConnectionState.Closed Then conn.Close()
            conn.Dispose()
            conn = Nothing
        End Try
        Return ds.Tables(0)
    End Function


End Class
