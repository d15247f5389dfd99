Imports System.Data
Imports System.Data.Common
Imports Pool
Partial Class MSSQLDB
    Implements iDBStore

    ''' <summary>
    ''' Writes a house's opening DetailFeeOwner row. Every amount is 0, BeginDate is a fixed
    ''' 1900-01-01 text, ExpireDate is the moment of the call and Operator is 开户. getwuye reads this
    ''' table by HouseID, so this row shows there with Amount 0.
    ''' </summary>
    Private Sub housefeeinit(ByVal houseid As String) Implements iDBStore.housefeeinit
        ' Each call opens its own connection and uses no transaction, so the insert commits by
        ' itself once ExecuteNonQuery returns.
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        Dim Cmd As DbCommand = NewConnection.CreateCommand()
        ' One variable is reused for all seventeen parameters. Each CreateParameter returns a new
        ' object, and reassigning the variable does not affect those already added to
        ' Cmd.Parameters.
        Dim ParaHouseID As DbParameter = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@HouseID"
        ' No DbType is set on any parameter, so each type follows its value (String, Integer or
        ' DateTime). The server converts it to the column type.
        ParaHouseID.Value = houseid
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@FeeStyle"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@FeeID"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@FeeValue"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Amount"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@AmountLeft"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@RawAmount"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@BeginDate"
        ' Passed as text rather than a Date, so the server parses this literal into BeginDate.
        ParaHouseID.Value = "1900-01-01 00:00:00.000"
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@ExpireDate"
        ' ExpireDate and AddDate each call DateTime.Now separately, so the two can differ
        ' slightly.
        ParaHouseID.Value = DateTime.Now
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@DiscountType"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@DiscountAmount"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Memo"
        ParaHouseID.Value = ""
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Operator"
        ParaHouseID.Value = "开户"
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@AddDate"
        ParaHouseID.Value = DateTime.Now
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Flag"
        ParaHouseID.Value = 2
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@DepType"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@FeeState"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ' Every @name here needs a parameter of the same name above. The column list and the value
        ' list follow the same order, seventeen entries each.
        Cmd.CommandText = "INSERT INTO DetailFeeOwner(HouseID,FeeStyle,FeeID,FeeValue,Amount,AmountLeft,RawAmount," & _
                    "BeginDate,ExpireDate,DiscountType,DiscountAmount,Memo,Operator,AddDate,Flag,DepType,FeeState) VALUES(" & _
                    "@HouseID,@FeeStyle,@FeeID,@FeeValue,@Amount,@AmountLeft,@RawAmount,@BeginDate,@ExpireDate,@DiscountType," & _
                    "@DiscountAmount,@Memo,@Operator,@AddDate,@Flag,@DepType,@FeeState) "
        ' The returned row count is ignored; a failure reaches the caller as an exception.
        Cmd.ExecuteNonQuery()

        Cmd.Dispose()
        NewConnection.Dispose()
        NewConnection.Close()
    End Sub
    ''' <summary>
    ''' The same insert as housefeeinit, except Amount is the paid value, ExpireDate is the given
    ''' time and Operator is 网络支付. Every other column holds the same constants, so rows of the two
    ''' methods differ only in Amount, ExpireDate, Operator and AddDate.
    ''' </summary>
    Private Sub housefeeadd(ByVal houseid As String, ByVal value As String, ByVal time As String) Implements iDBStore.housefeeadd
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        Dim Cmd As DbCommand = NewConnection.CreateCommand()
        Dim ParaHouseID As DbParameter = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@HouseID"
        ParaHouseID.Value = houseid
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@FeeStyle"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@FeeID"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@FeeValue"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Amount"
        ' value arrives as a string and the server converts it to Amount's type, so text that is
        ' not a number makes the insert fail.
        ParaHouseID.Value = value
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@AmountLeft"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@RawAmount"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@BeginDate"
        ParaHouseID.Value = "1900-01-01 00:00:00.000"
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@ExpireDate"
        ' time is passed unparsed, so its text must be a date the server can read, such as the
        ' yyyy-MM-dd HH:mm:ss form.
        ParaHouseID.Value = time
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@DiscountType"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@DiscountAmount"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Memo"
        ParaHouseID.Value = ""
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Operator"
        ParaHouseID.Value = "网络支付"
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@AddDate"
        ParaHouseID.Value = DateTime.Now
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Flag"
        ParaHouseID.Value = 2
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@DepType"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@FeeState"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        Cmd.CommandText = "INSERT INTO DetailFeeOwner(HouseID,FeeStyle,FeeID,FeeValue,Amount,AmountLeft,RawAmount," & _
                    "BeginDate,ExpireDate,DiscountType,DiscountAmount,Memo,Operator,AddDate,Flag,DepType,FeeState) VALUES(" & _
                    "@HouseID,@FeeStyle,@FeeID,@FeeValue,@Amount,@AmountLeft,@RawAmount,@BeginDate,@ExpireDate,@DiscountType," & _
                    "@DiscountAmount,@Memo,@Operator,@AddDate,@Flag,@DepType,@FeeState) "
        Cmd.ExecuteNonQuery()

        Cmd.Dispose()
        NewConnection.Dispose()
        NewConnection.Close()
    End Sub
    ''' <summary>
    ''' Writes a house's opening DetaiFeeCommon row with feeStyle 0 and fee 0, covering the month
    ''' before the call. getshuifei lists exactly the feeStyle 0 rows, so this row appears there.
    ''' </summary>
    Private Sub shuifeeinit(ByVal houseid As String) Implements iDBStore.shuifeeinit
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        Dim Cmd As DbCommand = NewConnection.CreateCommand()
        Dim ParaHouseID As DbParameter = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@HouseID"
        ParaHouseID.Value = houseid
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcIndate"
        ' AddMonths clamps to the shorter month. A call on the 31st of a month that follows a
        ' 30-day month gives an fcIndate on the 30th.
        ParaHouseID.Value = DateTime.Now.AddMonths(-1)
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcOutdate"
        ParaHouseID.Value = DateTime.Now
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcFee"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@adddate"
        ParaHouseID.Value = DateTime.Now
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ' flag is 0 here, unlike the 2 in DetailFeeOwner rows. Within DetaiFeeCommon, only
        ' feeStyle separates the two kinds of row.
        ParaHouseID.ParameterName = "@flag"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@feeStyle"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Operator"
        ParaHouseID.Value = "开户"
        Cmd.Parameters.Add(ParaHouseID)

        Cmd.CommandText = "INSERT INTO DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) VALUES(" & _
                    "@HouseID,@fcIndate,@fcOutdate,@fcFee,@adddate,@flag,@feeStyle,@Operator) "
        Cmd.ExecuteNonQuery()

        Cmd.Dispose()
        NewConnection.Dispose()
        NewConnection.Close()
    End Sub
    ''' <summary>
    ''' Adds a paid shuifee row. The fee and both period ends come from the caller as strings,
    ''' feeStyle stays 0 so getshuifei lists the row, and Operator is 网络支付.
    ''' </summary>
    Private Sub shuifeeadd(ByVal houseid As String, ByVal value As String, ByVal time As String, ByVal time2 As String) Implements iDBStore.shuifeeadd
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        Dim Cmd As DbCommand = NewConnection.CreateCommand()
        Dim ParaHouseID As DbParameter = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@HouseID"
        ParaHouseID.Value = houseid
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcIndate"
        ' time becomes the period start and time2 its end; their order is not checked here.
        ParaHouseID.Value = time
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcOutdate"
        ParaHouseID.Value = time2
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcFee"
        ParaHouseID.Value = value
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@adddate"
        ParaHouseID.Value = DateTime.Now
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@flag"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@feeStyle"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Operator"
        ParaHouseID.Value = "网络支付"
        Cmd.Parameters.Add(ParaHouseID)

        ' Same table and column list as shuifeeinit; only the values and Operator differ.
        Cmd.CommandText = "INSERT INTO DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) VALUES(" & _
                    "@HouseID,@fcIndate,@fcOutdate,@fcFee,@adddate,@flag,@feeStyle,@Operator) "
        Cmd.ExecuteNonQuery()

        Cmd.Dispose()
        NewConnection.Dispose()
        NewConnection.Close()
    End Sub
    ''' <summary>
    ''' Identical to shuifeeinit except for feeStyle 1. That places the row among those getdianfei
    ''' lists instead of getshuifei.
    ''' </summary>
    Private Sub dianfeeinit(ByVal houseid As String) Implements iDBStore.dianfeeinit
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        Dim Cmd As DbCommand = NewConnection.CreateCommand()
        Dim ParaHouseID As DbParameter = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@HouseID"
        ParaHouseID.Value = houseid
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcIndate"
        ParaHouseID.Value = DateTime.Now.AddMonths(-1)
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcOutdate"
        ParaHouseID.Value = DateTime.Now
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcFee"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@adddate"
        ParaHouseID.Value = DateTime.Now
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@flag"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@feeStyle"
        ParaHouseID.Value = 1
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Operator"
        ParaHouseID.Value = "开户"
        Cmd.Parameters.Add(ParaHouseID)

        Cmd.CommandText = "INSERT INTO DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) VALUES(" & _
                    "@HouseID,@fcIndate,@fcOutdate,@fcFee,@adddate,@flag,@feeStyle,@Operator) "
        Cmd.ExecuteNonQuery()

        Cmd.Dispose()
        NewConnection.Dispose()
        NewConnection.Close()
    End Sub
    ''' <summary>
    ''' Like shuifeeadd but with feeStyle 1, so the row appears in getdianfei. time is fcIndate and
    ''' time2 is fcOutdate.
    ''' </summary>
    Private Sub dianfeeadd(ByVal houseid As String, ByVal value As String, ByVal time As String, ByVal time2 As String) Implements iDBStore.dianfeeadd
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        Dim Cmd As DbCommand = NewConnection.CreateCommand()
        Dim ParaHouseID As DbParameter = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@HouseID"
        ParaHouseID.Value = houseid
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcIndate"
        ParaHouseID.Value = time
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcOutdate"
        ParaHouseID.Value = time2
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@fcFee"
        ParaHouseID.Value = value
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@adddate"
        ParaHouseID.Value = DateTime.Now
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@flag"
        ParaHouseID.Value = 0
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@feeStyle"
        ParaHouseID.Value = 1
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@Operator"
        ParaHouseID.Value = "网络支付"
        Cmd.Parameters.Add(ParaHouseID)

        Cmd.CommandText = "INSERT INTO DetaiFeeCommon(HouseID,fcIndate,fcOutdate,fcFee,adddate,flag,feeStyle,Operator) VALUES(" & _
                    "@HouseID,@fcIndate,@fcOutdate,@fcFee,@adddate,@flag,@feeStyle,@Operator) "
        Cmd.ExecuteNonQuery()

        Cmd.Dispose()
        NewConnection.Dispose()
        NewConnection.Close()
    End Sub
    ''' <summary>
    ''' fee is joined into the text through VB's default Double-to-String conversion under the
    ''' current culture; where the decimal mark is a dot, 2.5 becomes N'2.5'. Only the wx_option row
    ''' with ID 1 changes. Updatawater and Updataelec write the water and elec columns of that same
    ''' row.
    ''' </summary>
    Private Sub Updatafee(ByVal ID As ULong, ByVal fee As Double) Implements iDBStore.Updatafee
        DBCommon.ExecuteNonQuery("update wx_option set fee=N'" & fee & "' where ID=1")
    End Sub
    Private Sub Updatawater(ByVal ID As ULong, ByVal fee As Double) Implements iDBStore.Updatawater
        DBCommon.ExecuteNonQuery("update wx_option set water=N'" & fee & "' where ID=1")
    End Sub
    Private Sub Updataelec(ByVal ID As ULong, ByVal fee As Double) Implements iDBStore.Updataelec
        DBCommon.ExecuteNonQuery("update wx_option set elec=N'" & fee & "' where ID=1")
    End Sub
    ''' <summary>
    ''' Each loader fills a new DataSet through an adapter on a freshly opened connection. It
    ''' returns the first table, which holds the single result set of the SELECT.
    ''' </summary>
    Private Function Loadbaoxiuall() As DataTable Implements iDBStore.Loadbaoxiuall
        Dim Reader As New System.Data.DataSet
        Dim Sql As String = "select ID,UserName,weixin,PersonalPhone,status,note,result,time,time2 from wx_baoxiu"
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        ' Close is skipped when the connection is already closed; Dispose follows either way.
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing
        Return Reader.Tables(0)
    End Function

    ''' <summary>
    ''' Single quotes in UserName are doubled before joining, so ab'c is sent as 'ab''c' and matches
    ''' a stored ab'c exactly.
    ''' </summary>
    Private Function LoadbaoxiubyUsername(ByVal UserName As String) As DataTable Implements iDBStore.LoadbaoxiubyUsername
        Dim Reader As New System.Data.DataSet
        Dim Sql As String = "select ID,UserName,weixin,PersonalPhone,status,note,result,time,time2 from wx_baoxiu where UserName='" & Replace(UserName, "'", "''") & "'"
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing
        Return Reader.Tables(0)
    End Function

    ''' <summary>
    ''' Exact match, with quotes doubled as above. An empty string matches rows whose phone is
    ''' empty, not rows where it is NULL.
    ''' </summary>
    Private Function LoadbaoxiubyPersonalPhone(ByVal PersonalPhone As String) As DataTable Implements iDBStore.LoadbaoxiubyPersonalPhone
        Dim Reader As New System.Data.DataSet
        Dim Sql As String = "select ID,UserName,weixin,PersonalPhone,status,note,result,time,time2 from wx_baoxiu where PersonalPhone='" & Replace(PersonalPhone, "'", "''") & "'"
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing
        Return Reader.Tables(0)
    End Function

    ''' <summary>
    ''' Compares status as a quoted literal. Updatabaoxiu writes this column, so a value it stored
    ''' returns those rows.
    ''' </summary>
    Private Function Loadbaoxiubystatus(ByVal status As String) As DataTable Implements iDBStore.Loadbaoxiubystatus
        Dim Reader As New System.Data.DataSet
        Dim Sql As String = "select ID,UserName,weixin,PersonalPhone,status,note,result,time,time2 from wx_baoxiu where status='" & Replace(status, "'", "''") & "'"
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing
        Return Reader.Tables(0)
    End Function
    ''' <summary>
    ''' Sets status, result and the finish time time2 of one wx_baoxiu row. time becomes text
    ''' through the current culture's default DateTime format and must parse on the server. status
    ''' and result have their quotes doubled, while ID is added as a bare number.
    ''' </summary>
    Private Sub Updatabaoxiu(ByVal ID As ULong, ByVal status As String, ByVal result As String, ByVal time As DateTime) Implements iDBStore.Updatabaoxiu
        DBCommon.ExecuteNonQuery("update wx_baoxiu set status=N'" & Replace(status, "'", "''") & "',time2=N'" & time & "',result=N'" & Replace(result, "'", "''") & "' where ID=" & ID)
    End Sub

    ''' <summary>
    ''' Inserts one wx_zixun row. status is not supplied, so it takes whatever the table gives a
    ''' missing column.
    ''' </summary>
    Public Sub zixunset(ByVal title As String, ByVal text As String, ByVal time As DateTime) Implements iDBStore.zixunset
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        Dim Cmd As DbCommand = NewConnection.CreateCommand()
        Dim ParaHouseID As DbParameter = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@title"
        ParaHouseID.Value = title
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@text"
        ParaHouseID.Value = text
        Cmd.Parameters.Add(ParaHouseID)

        ParaHouseID = Cmd.CreateParameter()
        ParaHouseID.ParameterName = "@time"
        ParaHouseID.Value = time
        Cmd.Parameters.Add(ParaHouseID)
        ' Values are bound by name, so title and text may contain quotes without doubling.
        Cmd.CommandText = "INSERT INTO wx_zixun(title,text,time) VALUES(" & _
                    "@title,@text,@time) "
        Cmd.ExecuteNonQuery()
        Cmd.Dispose()
        NewConnection.Dispose()
        NewConnection.Close()
    End Sub

    ''' <summary>
    ''' Pages through wx_zixun five rows at a time, highest ID first. ID 0 gives the first page. Any
    ''' other ID gives the five highest IDs below it, so a page ending at ID 41 is followed by rows
    ''' below 41.
    ''' </summary>
    Private Function getzixun(ByVal ID As Long) As DataTable Implements iDBStore.getzixun
        Dim Reader As New System.Data.DataSet
        Dim Sql As String
        If ID = 0 Then
            Sql = "select top 5 ID,title,text,time from wx_zixun order by ID DESC "
        Else
            ' ID is sent as a quoted literal, which the server converts to the ID column's type
            ' before comparing.
            Sql = "select top 5 ID,title,text,time from wx_zixun where ID<'" & ID & "' order by ID DESC "
        End If


        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        Sql = Nothing
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing

        Return Reader.Tables(0)
    End Function
    ''' <summary>
    ''' Five DetailFeeOwner rows of one house, newest AddDate first. ID 0 starts from the newest.
    ''' Otherwise only rows with an ID below the given one are taken, still ordered by AddDate.
    ''' </summary>
    Private Function getwuye(ByVal ID As Long, ByVal houseid As String) As DataTable Implements iDBStore.getwuye
        Dim Reader As New System.Data.DataSet
        Dim Sql As String
        If ID = 0 Then
            Sql = "select top 5 ID,Amount,ExpireDate,AddDate,Operator from DetailFeeOwner where HouseID='" & Replace(houseid, "'", "''") & "' order by AddDate DESC "
        Else
            Sql = "select top 5 ID,Amount,ExpireDate,AddDate,Operator from DetailFeeOwner where ID<'" & ID & "' and HouseID='" & Replace(houseid, "'", "''") & "' order by AddDate DESC "
        End If


        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        Sql = Nothing
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing

        Return Reader.Tables(0)
    End Function
    ''' <summary>
    ''' Reads only feeStyle 0 rows, the ones shuifeeinit and shuifeeadd write. It pages like
    ''' getwuye: an ID bound, with the newest adddate first.
    ''' </summary>
    Private Function getshuifei(ByVal ID As Long, ByVal houseid As String) As DataTable Implements iDBStore.getshuifei
        Dim Reader As New System.Data.DataSet
        Dim Sql As String
        If ID = 0 Then
            Sql = "select top 5 ID,fcFee,fcOutdate,adddate,Operator from DetaiFeeCommon where feeStyle='0' and HouseID='" & Replace(houseid, "'", "''") & "' order by adddate DESC "
        Else
            Sql = "select top 5 ID,fcFee,fcOutdate,adddate,Operator from DetaiFeeCommon where feeStyle='0' " & " and ID<'" & ID & "' and HouseID='" & Replace(houseid, "'", "''") & "' order by adddate DESC "
        End If


        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        Sql = Nothing
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing

        Return Reader.Tables(0)
    End Function
    ''' <summary>
    ''' Same as getshuifei but for feeStyle 1, the rows dianfeeinit and dianfeeadd write.
    ''' </summary>
    Private Function getdianfei(ByVal ID As Long, ByVal houseid As String) As DataTable Implements iDBStore.getdianfei
        Dim Reader As New System.Data.DataSet
        Dim Sql As String
        If ID = 0 Then
            Sql = "select top 5 ID,fcFee,fcOutdate,adddate,Operator from DetaiFeeCommon where feeStyle='1' and HouseID='" & Replace(houseid, "'", "''") & "' order by adddate DESC "
        Else
            Sql = "select top 5 ID,fcFee,fcOutdate,adddate,Operator from DetaiFeeCommon where feeStyle='1' " & " and ID<'" & ID & "' and HouseID='" & Replace(houseid, "'", "''") & "' order by adddate DESC "
        End If


        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        Sql = Nothing
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing

        Return Reader.Tables(0)
    End Function
    ''' <summary>
    ''' Five wx_fangke rows for one weixin value, newest time first. ID 0 starts from the newest;
    ''' any other ID keeps only rows with a smaller ID.
    ''' </summary>
    Private Function getfangkelog(ByVal ID As Long, ByVal weixin As String) As DataTable Implements iDBStore.getfangkelog
        Dim Reader As New System.Data.DataSet
        Dim Sql As String
        If ID = 0 Then
            Sql = "select top 5 ID,visitorname,note,reqtime,time from wx_fangke where weixin='" & Replace(weixin, "'", "''") & "' order by time DESC "
        Else
            Sql = "select top 5 ID,visitorname,note,reqtime,time from wx_fangke where " & " ID<'" & ID & "' and weixin='" & Replace(weixin, "'", "''") & "' order by time DESC "
        End If


        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        Sql = Nothing
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing

        Return Reader.Tables(0)
    End Function
    ''' <summary>
    ''' Unlike getzixun, this returns every wx_zixun row in no set order and includes the status
    ''' column.
    ''' </summary>
    Private Function Loadzixunall() As DataTable Implements iDBStore.Loadzixunall
        Dim Reader As New System.Data.DataSet
        Dim Sql As String = "select ID,title,text,time,status from wx_zixun"
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing
        Return Reader.Tables(0)
    End Function
    ''' <summary>
    ''' A substring match: the title is wrapped in %, so an empty title matches every row whose
    ''' title is not NULL.
    ''' </summary>
    Private Function Loadzixunbytitle(ByVal title As String) As DataTable Implements iDBStore.Loadzixunbytitle
        Dim Reader As New System.Data.DataSet
        Dim Sql As String = "select ID,title,text,time,status from wx_zixun where title like '%" & Replace(title, "'", "''") & "%'"
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing
        Return Reader.Tables(0)
    End Function
    ''' <summary>
    ''' Both bounds are exclusive, so a row stamped exactly at time1 or time2 is left out. The dates
    ''' become text in the current culture's default format and are parsed by the server.
    ''' </summary>
    Private Function Loadzixunbytime(ByVal time1 As Date, ByVal time2 As Date) As DataTable Implements iDBStore.Loadzixunbytime
        Dim Reader As New System.Data.DataSet
        Dim Sql As String = "select ID,title,text,time,status from wx_zixun where time > '" & time1 & "' and time < '" & time2 & "'"
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing
        Return Reader.Tables(0)
    End Function

    ''' <summary>
    ''' Combines the exclusive time window of Loadzixunbytime with the title substring of
    ''' Loadzixunbytitle; a row must meet both.
    ''' </summary>
    Private Function Loadzixunbytimeandtitle(ByVal title As String, ByVal time1 As Date, ByVal time2 As Date) As System.Data.DataTable Implements iDBStore.Loadzixunbytimeandtitle
        Dim Reader As New System.Data.DataSet
        Dim Sql As String = "select ID,title,text,time,status from wx_zixun where time > '" & time1 & "' and time < '" & time2 & "' and title like '%" & Replace(title, "'", "''") & "%'"
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        DBFactory.CreateDataAdapter(Sql, NewConnection).Fill(Reader)
        If NewConnection.State <> ConnectionState.Closed Then
            NewConnection.Close()
        End If
        NewConnection.Dispose()
        NewConnection = Nothing
        Return Reader.Tables(0)
    End Function

    ''' <summary>
    ''' Deletes one wx_zixun row by ID in its own transaction. A failure is rolled back and
    ''' rethrown, and Finally releases the command, transaction and connection in every case. A
    ''' nonexistent ID deletes nothing and raises no error.
    ''' </summary>
    Public Sub Deletezixun(ByVal ID As ULong) Implements iDBStore.Deletezixun
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        Dim SqlTrans As DbTransaction = NewConnection.BeginTransaction()
        Dim Cmd As DbCommand = NewConnection.CreateCommand()
        Cmd.Transaction = SqlTrans
        Try
            Cmd.CommandText = "delete from wx_zixun where ID=" & ID
            Cmd.ExecuteNonQuery()
            SqlTrans.Commit()
        Catch ex As Exception
            SqlTrans.Rollback()
            Throw
        Finally
            Cmd.Dispose()
            SqlTrans.Dispose()
            NewConnection.Dispose()
            NewConnection = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the title, text and time of one wx_zixun row. Quotes in title and text are doubled,
    ''' and time is written in the current culture's default format, as in Updatabaoxiu.
    ''' </summary>
    Private Sub Updatazixun(ByVal ID As ULong, ByVal title As String, ByVal text As String, ByVal time As DateTime) Implements iDBStore.Updatazixun
        DBCommon.ExecuteNonQuery("update wx_zixun set title=N'" & Replace(title, "'", "''") & "',time=N'" & time & "',text=N'" & Replace(text, "'", "''") & "' where ID=" & ID)
    End Sub
    ''' <summary>
    ''' Deletes every Persons row whose UserID equals ID, then logs 删除业主 with UserName. The log is
    ''' written only after Commit, so a failed delete, which is rolled back and rethrown, leaves no
    ''' log entry.
    ''' </summary>
    Public Sub DeleteOwner(ByVal ID As ULong, ByVal UserName As String, ByVal DepType As Para.TypeOfPerson) Implements iDBStore.DeleteOwner
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        NewConnection.Open()
        Dim SqlTrans As DbTransaction = NewConnection.BeginTransaction()
        Dim Cmd As DbCommand = NewConnection.CreateCommand()
        Cmd.Transaction = SqlTrans
        Try
            Cmd.CommandText = "delete from Persons where UserID=" & ID.ToString()
            Cmd.ExecuteNonQuery()
            SqlTrans.Commit()
            Dim str As String = String.Empty
            Select Case DepType
                Case Para.TypeOfPerson.House
                Case Para.TypeOfPerson.HouseCar
                Case Para.TypeOfPerson.Company
            End Select
            Func.WriteLog("删除业主", "姓名:" & UserName)
        Catch ex As Exception
            SqlTrans.Rollback()
            Throw
        Finally
            Cmd.Dispose()
            SqlTrans.Dispose()
            NewConnection.Dispose()
            NewConnection = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' The shared pager behind the three loaders below, which differ only in DepID (0, 1 and 2) and
    ''' in how FindStr is patched. FindStr is appended right after the DepType condition, so it must
    ''' be empty or begin with AND. TotalCount returns, ByRef, the number of matching rows across
    ''' all pages.
    ''' </summary>
    Private Function LoadOwnerPageExetutor(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal DepID As Integer) As DataTable
        Dim Reader As New System.Data.DataSet
        ' The CASE columns turn codes into labels inside the query: Sex 1 and 2, CarStyle 0 to 4
        ' and CardState 0 to 3. Any other code gives an empty string. The left join keeps persons
        ' with no matching DepartmentHouse row, leaving Did and Department NULL.
        Dim FindLable As String = "SELECT TOP " & PageSize & " Persons.ID,UserID,UserName,CardNo,CardType,CheckExpire,CardExpireFrom,CardExpireDate,CardState,PersonalPassword,LiftGroup,Sex,DepartmentHouse.Did,DepartmentHouse.Department,DepType,Email,CredentialNo,BirthDate,Nation,BirthPlace,PersonalPhone,FamilyPhone,IsOwner,IsRenter,Note,CarNo,CarPlaceNo,CarStyle,CarColor,CarBrand,CarBrandMinor,AddDate,Operator, (case Sex when 1 then '男' when 2 then '女' else '' end) as SexString,(case CarStyle when 0 then '小型车' when 1 then '中型车' when 2 then '大型车' when 3 then '电动车' when 4 then '摩托车' else '' end) as CarStyleString, " _
            & " (case CardState when 0 then '关闭' when 1 then '正常' when 2 then '挂失' " _
            & " when 3 then '销户' else '' end) as CardStateString,carFeeRatiobz" _
            & " FROM [Persons] left join DepartmentHouse On DepartmentHouse.Did=Persons.Department "
        Dim NewConnection As DbConnection = DBFactory.CreateConnection()
        Select Case CurrentPage
            ' Pages 0 and 1 both return the first PageSize rows in ID order.
            Case 0, 1
                FindLable += " WHERE DepType=" & DepID & FindStr & " ORDER BY Persons.ID ASC"
            Case Else
                ' Later pages skip by key rather than offset. The subquery takes the first
                ' (CurrentPage - 1) × PageSize matching IDs, and the outer query starts after the
                ' largest of them. With PageSize 20, page 3 uses TOP 40; if the 40th ID is 57, the
                ' page is the next 20 rows with ID above 57. Past the last page MAX is NULL and
                ' the page is empty. The subquery reads Persons alone, so FindStr there can only
                ' refer to Persons columns.
                FindLable += " WHERE DepType=" & DepID & " AND Persons.ID>(" _
                 & "SELECT MAX(ID) FROM  (" _
                    & "SELECT TOP " & (CurrentPage - 1) * PageSize & " ID FROM Persons WHERE DepType=" & DepID & FindStr & " ORDER BY ID ASC" _
                    & ") as T) " & FindStr & " ORDER BY Persons.ID ASC"
        End Select
        Dim TotalCountCmd As DbCommand = NewConnection.CreateCommand
        ' Same join and filter as the page query but without paging, so this is the total over all
        ' pages.
        TotalCountCmd.CommandText = "SELECT COUNT(*) From Persons left join DepartmentHouse On DepartmentHouse.Did=Persons.Department where DepType=" & DepID & FindStr
        Try
            NewConnection.Open()
            ' Runs before the fill on the same connection, so TotalCount is already set even if
            ' the fill then fails.
            TotalCount = CInt(TotalCountCmd.ExecuteScalar())
            DBFactory.CreateDataAdapter(FindLable, NewConnection).Fill(Reader)
            FindLable = Nothing
        Finally
            ' Runs on success and on error, closing the connection only if it is still open.
            If NewConnection.State <> ConnectionState.Closed Then
                NewConnection.Close()
            End If
            NewConnection.Dispose()
        End Try
        NewConnection = Nothing
        Return Reader.Tables(0)
    End Function
    ''' <summary>
    ''' Owners are the DepType 0 rows; FindStr goes through PatchHouseFindstr with the table name
    ''' Persons first.
    ''' </summary>
    Public Function LoadOwnerPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, Optional ByVal Obj As Object = Nothing) As DataTable Implements iDBStore.LoadOwnerPage
        PatchHouseFindstr(FindStr, "Persons")
        Return LoadOwnerPageExetutor(CurrentPage, PageSize, FindStr, TotalCount, 0)
    End Function
    ''' <summary>
    ''' Same as LoadOwnerPage, house filter patch included, but for DepType 1 rows.
    ''' </summary>
    Public Function LoadOwnerCarPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, Optional ByVal Obj As Object = Nothing) As DataTable Implements iDBStore.LoadOwnerCarPage
        PatchHouseFindstr(FindStr, "Persons")
        Return LoadOwnerPageExetutor(CurrentPage, PageSize, FindStr, TotalCount, 1)
    End Function

    ''' <summary>
    ''' DepType 2 rows, with FindStr patched by PatchCompanyFindstr instead of the house version.
    ''' Unlike the two owner loaders, Obj is not optional here.
    ''' </summary>
    Public Function LoadCompanyEmployeePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable Implements iDBStore.LoadCompanyEmployeePage
        PatchCompanyFindstr(FindStr, "Persons")
        Return LoadOwnerPageExetutor(CurrentPage, PageSize, FindStr, TotalCount, 2)
    End Function

End Class
