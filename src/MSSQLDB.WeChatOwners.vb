' Provides the iDBStore data operations for the wx_yezhu, wx_fangke, wx_baoxiu, wx_terminal and
' wx_option tables, and for the Persons, House, fee and province/city/area tables. Each query
' method opens its own connection from DBFactory, runs one or a few statements, and closes that
' connection before returning; none of these methods keeps state between calls. Reads fill a
' DataSet through an adapter and either return its first table or take one value from its first
' row. Writes go through ExecuteSqlWithParams, which binds its arguments by position as @p0, @p1
' and so on. Several lookups chain, with a name turned into a code feeding the next query
' (province, then city, then area; weixin, then UserID, then Department, then House ID), and the
' house ID then feeding the fee lookups.
Imports System.Data.Common
Imports Pool

Partial Friend Class MSSQLDB
    Implements iDBStore

    ''' <summary>
    ''' Creates a parameter on the given command under the given name. It is shared by every
    ''' parameterised query here, so the Nothing handling below applies to all of them.
    ''' </summary>
    Private Shared Sub AddSqlParam(cmd As DbCommand, name As String, value As Object)
        Dim dbp As DbParameter = cmd.CreateParameter()
        dbp.ParameterName = name
        ' A Nothing argument is sent as an empty string, not as DBNull, so a missing value is
        ' compared as text. DBNull.Value and boxed value types are never Nothing, so they pass
        ' through unchanged.
        dbp.Value = If(value Is Nothing, CObj(""), value)
        cmd.Parameters.Add(dbp)
    End Sub
    ''' <summary>
    ''' Runs one non-query statement on a new connection and discards the affected-row count, so
    ''' callers cannot tell whether any row matched. Exceptions are not caught here; the Using block
    ''' still disposes the connection if one is thrown.
    ''' </summary>
    Private Shared Sub ExecuteSqlWithParams(sqlstr As String, ParamArray values() As Object)
        Using con As DbConnection = DBFactory.CreateConnection()
            con.Open()
            Dim cmd As DbCommand = con.CreateCommand
            cmd.CommandText = sqlstr
            For i As Integer = 0 To values.Length - 1
                ' Parameter names come from argument positions: for a call with (UserName,
                ' PersonalPhone, weixin), the names are @p0, @p1 and @p2. The SQL text must
                ' therefore number its placeholders in the same order as the arguments.
                AddSqlParam(cmd, "@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
            cmd.Dispose()
            con.Close()
            con.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' Copies UserName and PersonalPhone from the wx_yezhu row for this weixin into every wx_baoxiu
    ''' row with the same weixin. It uses one connection for the read and a second one, inside
    ''' ExecuteSqlWithParams, for the update.
    ''' </summary>
    Private Sub update_weixinbaoxiuInfobyweixin(weixin As String) Implements iDBStore.baoxiuupdatebyweixin
        Using con As DbConnection = DBFactory.CreateConnection()
            con.Open()
            Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select UserName,PersonalPhone from wx_yezhu where weixin=@p0", con)
            AddSqlParam(da.SelectCommand, "@p0", weixin)
            Dim ds As New DataSet
            da.Fill(ds)
            Dim dt As DataTable = ds.Tables(0)
            ' Rows(0) throws when no wx_yezhu row matches, so the update below never runs in that
            ' case. ToString turns a NULL column into an empty string, which is then written to
            ' wx_baoxiu.
            Dim UserName As String = dt.Rows(0)("UserName").ToString
            Dim PersonalPhone As String = dt.Rows(0)("PersonalPhone").ToString
            da.Dispose()
            ds.Dispose()
            ' The lookup connection is closed before ExecuteSqlWithParams opens its own, so the
            ' two connections are never open together.
            con.Close()
            ExecuteSqlWithParams("update wx_baoxiu set UserName=@p0,PersonalPhone=@p1  where weixin=@p2", UserName, PersonalPhone, weixin)
        End Using
    End Sub
    ''' <summary>
    ''' Sets the channel of the wx_terminal rows whose door equals tid.
    ''' </summary>
    Private Sub update_doorchannel(tid As Integer, channel As String) Implements iDBStore.doorchannel
        ' tid goes into the SQL text as a quoted literal, while channel is bound as @p0, the name
        ' ExecuteSqlWithParams gives its first value.
        Dim sqlstr As String = "update wx_terminal set channel=@p0 where door='" & tid & "'"
        Try
            ' Any exception is caught and discarded, so a failed update gives the caller no
            ' signal.
            ExecuteSqlWithParams(sqlstr, channel)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Inserts a wx_terminal row that sets only the door column.
    ''' </summary>
    Private Sub add_weixindoor(door As Integer) Implements iDBStore.addweixindoor
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim cmd As DbCommand = con.CreateCommand
        With cmd
            Dim dbp As DbParameter
            dbp = .CreateParameter
            ' This parameter is built inline under the name @door, not through AddSqlParam. The
            ' value is an Integer, so the Nothing-to-empty-string mapping would never apply.
            dbp.ParameterName = "@door"
            dbp.Value = door
            .Parameters.Add(dbp)
            .CommandText = "INSERT INTO wx_terminal(door) VALUES(@door) "
            .ExecuteNonQuery()
            .Dispose()
        End With

        con.Dispose()

        con.Close()
    End Sub
    ''' <summary>
    ''' Deletes by the row's ID, not by door. Loadweixindevice returns both columns, so a caller can
    ''' map a door to its ID first.
    ''' </summary>
    Private Sub delete_weixindoor(ID As Integer) Implements iDBStore.deleteweixindoor
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim cmd As DbCommand = con.CreateCommand
        ' ID is an Integer, and its text is placed inside quotes in the SQL.
        cmd.CommandText = "delete from wx_terminal where ID='" & ID & "' "
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        con.Dispose()
        con.Close()
    End Sub
    ''' <summary>
    ''' Same two-step flow as update_weixinbaoxiuInfobyweixin, but the copied UserName and
    ''' PersonalPhone go to every wx_fangke row with this weixin. It also throws when no wx_yezhu
    ''' row matches.
    ''' </summary>
    Private Sub update_weixinfangkeInfobyweixin(weixin As String) Implements iDBStore.fangkeupdatebyweixin
        Using con As DbConnection = DBFactory.CreateConnection()
            con.Open()
            Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select UserName,PersonalPhone from wx_yezhu where weixin= @p0", con)
            AddSqlParam(da.SelectCommand, "@p0", weixin)
            Dim ds As New DataSet
            da.Fill(ds)
            Dim dt As DataTable = ds.Tables(0)
            Dim UserName As String = dt.Rows(0)("UserName").ToString
            Dim PersonalPhone As String = dt.Rows(0)("PersonalPhone").ToString
            da.Dispose()
            ds.Dispose()
            con.Close()
            ExecuteSqlWithParams("update wx_fangke set UserName=@p0,PersonalPhone=@p1  where weixin= @p2", UserName, PersonalPhone, weixin)
        End Using
    End Sub
    Private Sub yezhuReject_weixininfobyweixin(weixin As String) Implements iDBStore.yezhurejectbyweixin
        ' Removes every wx_yezhu row with this weixin.
        ExecuteSqlWithParams("delete from wx_yezhu  where weixin= @p0", weixin)
    End Sub
    ''' <summary>
    ''' Returns every wx_yezhu row with the fixed column list that the other Loadyezhu methods
    ''' share, so callers can bind any of them the same way.
    ''' </summary>
    Private Function Loadyezhuall() As DataTable Implements iDBStore.Loadyezhuall
        Dim ds As New DataSet
        Dim sqlstr As String = "select ID,UserID,UserName,Sex,weixin,PersonalPhone,CredentialNo,Department,CardNo,status,time from wx_yezhu"
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter(sqlstr, con)
        da.Fill(ds)
        If con.State <> ConnectionState.Closed Then
            con.Close()
        End If
        con.Dispose()
        con = Nothing
        ' The DataSet is disconnected, so the returned table stays usable after the connection is
        ' disposed.
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Exact match on UserName. A Nothing argument is sent as an empty string by AddSqlParam.
    ''' </summary>
    Private Function LoadyezhubyUserName(s As String) As DataTable Implements iDBStore.LoadyezhubyUserName
        Dim ds As New DataSet
        Dim sqlstr As String = "select ID,UserID,UserName,Sex,weixin,PersonalPhone,CredentialNo,Department,CardNo,status,time from wx_yezhu where UserName=@p0"
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter(sqlstr, con)
        AddSqlParam(da.SelectCommand, "@p0", s)
        da.Fill(ds)
        If con.State <> ConnectionState.Closed Then
            con.Close()
        End If
        con.Dispose()
        con = Nothing
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Exact match on PersonalPhone, with the same columns as Loadyezhuall.
    ''' </summary>
    Private Function LoadyezhubyPersonalPhone(s As String) As DataTable Implements iDBStore.LoadyezhubyPersonalPhone
        Dim ds As New DataSet
        Dim sqlstr As String = "select ID,UserID,UserName,Sex,weixin,PersonalPhone,CredentialNo,Department,CardNo,status,time from wx_yezhu where PersonalPhone=@p0"
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter(sqlstr, con)
        AddSqlParam(da.SelectCommand, "@p0", s)
        da.Fill(ds)
        If con.State <> ConnectionState.Closed Then
            con.Close()
        End If
        con.Dispose()
        con = Nothing
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Exact match on CredentialNo, with the same columns as Loadyezhuall.
    ''' </summary>
    Private Function LoadyezhubyCredentialNo(s As String) As DataTable Implements iDBStore.LoadyezhubyCredentialNo
        Dim ds As New DataSet
        Dim sqlstr As String = "select ID,UserID,UserName,Sex,weixin,PersonalPhone,CredentialNo,Department,CardNo,status,time from wx_yezhu where CredentialNo=@p0"
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter(sqlstr, con)
        AddSqlParam(da.SelectCommand, "@p0", s)
        da.Fill(ds)
        If con.State <> ConnectionState.Closed Then
            con.Close()
        End If
        con.Dispose()
        con = Nothing
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Filters on the status text. update_yezhu and update_yezhu2 write one fixed literal into this
    ''' column.
    ''' </summary>
    Private Function Loadyezhubystatus(s As String) As DataTable Implements iDBStore.Loadyezhubystatus
        Dim ds As New DataSet
        Dim sqlstr As String = "select ID,UserID,UserName,Sex,weixin,PersonalPhone,CredentialNo,Department,CardNo,status,time from wx_yezhu where status=@p0"
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter(sqlstr, con)
        AddSqlParam(da.SelectCommand, "@p0", s)
        da.Fill(ds)
        If con.State <> ConnectionState.Closed Then
            con.Close()
        End If
        con.Dispose()
        con = Nothing
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Returns ID and door for every wx_terminal row. The ID is the key delete_weixindoor expects.
    ''' </summary>
    Private Function Loadweixindevice() As DataTable Implements iDBStore.Loadweixindevice
        Dim ds As New DataSet
        Dim sqlstr As String = "select ID,door from wx_terminal"
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter(sqlstr, con)
        da.Fill(ds)
        If con.State <> ConnectionState.Closed Then
            con.Close()
        End If
        con.Dispose()
        con = Nothing
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Updates one wx_yezhu row by ID, stamps time2 with the given time, and sets status to the
    ''' same fixed literal that update_yezhu2 uses.
    ''' </summary>
    Private Sub update_yezhu(ID As ULong, UserName As String, Sex As Integer, PersonalPhone As String, CredentialNo As String, time As DateTime) Implements iDBStore.Updatayezhu
        ' Only UserName, PersonalPhone and CredentialNo are bound, as @p0 to @p2 in that order.
        ' Sex and time are concatenated as N'' literals, and ID is concatenated unquoted. The text
        ' of time therefore comes from Visual Basic's DateTime-to-String conversion.
        ExecuteSqlWithParams("update wx_yezhu set UserName=@p0,Sex=N'" & Sex & "',PersonalPhone=@p1,CredentialNo=@p2,time2=N'" & time & "',status=N'审核通过' where ID=" & ID, UserName, PersonalPhone, CredentialNo)
    End Sub
    Private Sub update_yezhu2(ID As ULong, UserID As ULong, Department As String, CardNo As String, time As DateTime) Implements iDBStore.Updatayezhu2
        ' Department and CardNo bind as @p0 and @p1. UserID and time are concatenated as N''
        ' literals, and ID is unquoted.
        ExecuteSqlWithParams("update wx_yezhu set UserID=N'" & UserID & "',Department=@p0,CardNo=@p1,time2=N'" & time & "',status=N'审核通过' where ID=" & ID, Department, CardNo)
    End Sub
    Private Sub updata_fangkeweixin(weixin As String, card As String) Implements iDBStore.Updatafangkeweixin
        ' Writes visitorweixin on every wx_fangke row with this card. yezhuweixinget2 reads the
        ' separate weixin column of the same rows.
        ExecuteSqlWithParams("update wx_fangke set visitorweixin=@p0 where card=@p1", weixin, card)
    End Sub
    ''' <summary>
    ''' Looks up the Department text for a Did in DepartmentHouse.
    ''' </summary>
    Private Function yezhu_department(Did As String) As String Implements iDBStore.yezhu_department
        Dim ds As New DataSet
        Dim sqlstr As String = "select Department from DepartmentHouse where Did=@p0"
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter(sqlstr, con)
        AddSqlParam(da.SelectCommand, "@p0", Did)
        da.Fill(ds)
        If con.State <> ConnectionState.Closed Then
            con.Close()
        End If
        con.Dispose()
        con = Nothing
        ' Throws when no row matches. A NULL Department becomes an empty string through ToString.
        Return ds.Tables(0).Rows(0).Item("Department").ToString()
    End Function
    ''' <summary>
    ''' Reads Persons rows by exact UserName, so a caller can compare a submitted name against
    ''' existing records.
    ''' </summary>
    Private Function yezhucheck(UserName As String) As DataTable Implements iDBStore.yezhucheck
        Dim ds As New DataSet
        ' The CASE maps Sex 1 and Sex 2 to fixed literals and any other value, NULL included, to
        ' an empty string, returned as SexString next to the raw Sex.
        Dim sqlstr As String = "select UserID,UserName,Sex,(case Sex when 1 then '男' when 2 then '女' else '' end) as SexString,PersonalPhone,Department,CardNo,CredentialNo from Persons where UserName=@p0"
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter(sqlstr, con)
        AddSqlParam(da.SelectCommand, "@p0", UserName)
        da.Fill(ds)
        If con.State <> ConnectionState.Closed Then
            con.Close()
        End If
        con.Dispose()
        con = Nothing
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Returns only the Department column of wx_yezhu rows with this UserName; a caller can test
    ''' Rows.Count to learn whether the name is already present.
    ''' </summary>
    Private Function yezhunamecheck(UserName As String) As DataTable Implements iDBStore.yezhunamecheck
        Dim ds As New DataSet
        Dim sqlstr As String = "select Department from wx_yezhu where UserName=@p0"
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter(sqlstr, con)
        AddSqlParam(da.SelectCommand, "@p0", UserName)
        da.Fill(ds)
        If con.State <> ConnectionState.Closed Then
            con.Close()
        End If
        con.Dispose()
        con = Nothing
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Returns every province name, with no ordering applied.
    ''' </summary>
    Private Function provinceload() As DataTable Implements iDBStore.provinceload
        Dim ds As New DataSet
        Dim sqlstr As String = "select name from province"
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter(sqlstr, con)
        da.Fill(ds)
        If con.State <> ConnectionState.Closed Then
            con.Close()
        End If
        con.Dispose()
        con = Nothing
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Two queries on two connections: first the province name is resolved to its code, then the
    ''' city names carrying that provincecode are read.
    ''' </summary>
    Private Function cityload(province As String) As DataTable Implements iDBStore.cityload
        Dim code As String = ""
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter("select code from province where name=@p0", con)
        AddSqlParam(da.SelectCommand, "@p0", province)
        Dim ds1 As New DataSet
        da.Fill(ds1)
        Dim dt As DataTable = ds1.Tables(0)
        ' Only the first matching province is used. When none matches, code stays empty and the
        ' second query still runs with that empty value.
        If dt.Rows.Count > 0 Then
            code = dt.Rows(0)("code")
        End If
        da.Dispose()
        ds1.Dispose()
        con.Close()

        Dim ds As New DataSet
        Dim sqlstr2 As String = "select name from city where provincecode=@p0"
        ' A new connection is opened for the city query. The first one was closed above.
        Dim con1 As DbConnection = DBFactory.CreateConnection()
        con1.Open()
        Dim da2 As DbDataAdapter
        da2 = DBFactory.CreateDataAdapter(sqlstr2, con1)
        AddSqlParam(da2.SelectCommand, "@p0", code)
        da2.Fill(ds)
        If con1.State <> ConnectionState.Closed Then
            con1.Close()
        End If
        con1.Dispose()
        con1 = Nothing
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Same two-step flow as cityload, one level down: city name to code, then the area names for
    ''' that citycode.
    ''' </summary>
    Private Function areaload(city As String) As DataTable Implements iDBStore.areaload
        Dim code As String = ""
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        ' The city is matched by name alone, unlike getcitycode, which also requires provincecode.
        ' With same-named cities, the first row returned is used, and the query gives no ordering.
        da = DBFactory.CreateDataAdapter("select code from city where name=@p0", con)
        AddSqlParam(da.SelectCommand, "@p0", city)
        Dim ds1 As New DataSet
        da.Fill(ds1)
        Dim dt As DataTable = ds1.Tables(0)
        If dt.Rows.Count > 0 Then
            code = dt.Rows(0)("code")
        End If
        da.Dispose()
        ds1.Dispose()
        con.Close()

        Dim ds As New DataSet
        Dim sqlstr2 As String = "select name from area where citycode=@p0"
        Dim con1 As DbConnection = DBFactory.CreateConnection()
        con1.Open()
        Dim da2 As DbDataAdapter
        da2 = DBFactory.CreateDataAdapter(sqlstr2, con1)
        AddSqlParam(da2.SelectCommand, "@p0", code)
        da2.Fill(ds)
        If con1.State <> ConnectionState.Closed Then
            con1.Close()
        End If
        con1.Dispose()
        con1 = Nothing
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Returns the province code for a name, or an empty string when none matches. The result feeds
    ''' getcitycode.
    ''' </summary>
    Private Function getprovincecode(province As String) As String Implements iDBStore.getprovincecode
        Dim code As String = ""
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter("select code from province where name=@p0", con)
        AddSqlParam(da.SelectCommand, "@p0", province)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            code = dt.Rows(0)("code")
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return code
    End Function
    ''' <summary>
    ''' Matches on both name and provincecode, so same-named cities in different provinces stay
    ''' apart. Returns an empty string when none matches.
    ''' </summary>
    Private Function getcitycode(city As String, provincecode As String) As String Implements iDBStore.getcitycode
        Dim code As String = ""
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter("select code from city where name=@p0 and provincecode=@p1", con)
        AddSqlParam(da.SelectCommand, "@p0", city)
        AddSqlParam(da.SelectCommand, "@p1", provincecode)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            code = dt.Rows(0)("code")
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return code
    End Function
    ''' <summary>
    ''' Matches on both name and citycode. It returns an empty string when nothing matches, the last
    ''' link of the province, city and area chain.
    ''' </summary>
    Private Function getareacode(area As String, citycode As String) As String Implements iDBStore.getareacode
        Dim code As String = ""
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter
        da = DBFactory.CreateDataAdapter("select code from area where name=@p0 and citycode=@p1", con)
        AddSqlParam(da.SelectCommand, "@p0", area)
        AddSqlParam(da.SelectCommand, "@p1", citycode)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            code = dt.Rows(0)("code")
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return code
    End Function
    ''' <summary>
    ''' Returns the weixin of the first wx_yezhu row matching both UserName and Department, or
    ''' Nothing when none does.
    ''' </summary>
    Private Function yezhuweixinget(UserName As String, Department As String) As String Implements iDBStore.yezhuweixinget
        Dim weixin As String = Nothing
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select weixin from wx_yezhu where UserName=@p0 and Department=@p1 ", con)
        AddSqlParam(da.SelectCommand, "@p0", UserName)
        AddSqlParam(da.SelectCommand, "@p1", Department)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            ' The value is assigned straight to a String, so a NULL weixin raises a conversion
            ' error instead of giving an empty string.
            weixin = dt.Rows(0)("weixin")
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return weixin
    End Function
    ''' <summary>
    ''' Reads the weixin column of wx_fangke by card, and returns Nothing when no row matches.
    ''' </summary>
    Private Function yezhuweixinget2(card As String) As String Implements iDBStore.yezhuweixinget2
        Dim weixin As String = Nothing
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select weixin from wx_fangke where card=@p0 ", con)
        AddSqlParam(da.SelectCommand, "@p0", card)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            weixin = dt.Rows(0)("weixin")
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return weixin
    End Function
    ''' <summary>
    ''' Returns the first UserName for this weixin, or Nothing. A NULL value raises a conversion
    ''' error on assignment.
    ''' </summary>
    Private Function yezhunameget(weixin As String) As String Implements iDBStore.yezhunameget
        Dim name As String = Nothing
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select UserName from wx_yezhu where weixin=@p0 ", con)
        AddSqlParam(da.SelectCommand, "@p0", weixin)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            name = dt.Rows(0)("UserName")
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return name
    End Function
    ''' <summary>
    ''' Returns the first Department for this weixin, or Nothing. The assignment to a String behaves
    ''' as in yezhunameget.
    ''' </summary>
    Private Function yezhudepartget(weixin As String) As String Implements iDBStore.yezhudepartget
        Dim depart As String = Nothing
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select Department from wx_yezhu where weixin=@p0 ", con)
        AddSqlParam(da.SelectCommand, "@p0", weixin)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            depart = dt.Rows(0)("Department")
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return depart
    End Function
    ''' <summary>
    ''' Resolves a weixin to a House ID in three queries: wx_yezhu gives the UserID, Persons gives
    ''' the Department for that UserID, and House gives the ID for that Department. Each step has
    ''' its own Try that discards errors, so a failed step leaves its variable Nothing while the
    ''' later steps still run. The result is Nothing unless the last query finds a row.
    ''' </summary>
    Private Function getyezhuhouseid(weixin As String) As String Implements iDBStore.getyezhuhouseid
        Dim userid As String = Nothing
        Dim department As String = Nothing
        Dim houseid As String = Nothing
        Try
            ' userid
            Using con1 As DbConnection = DBFactory.CreateConnection()
                con1.Open()
                Dim da1 As DbDataAdapter = DBFactory.CreateDataAdapter("select UserID from wx_yezhu where weixin=@p0", con1)
                AddSqlParam(da1.SelectCommand, "@p0", weixin)
                Dim ds1 As New DataSet
                da1.Fill(ds1)
                ' Rows(0) throws when the weixin has no wx_yezhu row. The Catch below absorbs it
                ' and userid stays Nothing.
                userid = ds1.Tables(0).Rows(0)("UserID")
                da1.Dispose()
                ds1.Dispose()
                con1.Close()
            End Using
        Catch ex As Exception

        End Try
        Try
            ' department
            Using con2 As DbConnection = DBFactory.CreateConnection()
                con2.Open()
                ' The text UserID is parsed as a Long and then narrowed to Integer: "42" becomes
                ' 42. A value beyond the Integer range throws OverflowException, which is caught,
                ' and department stays Nothing.
                Dim userid2 As Integer = CInt(CLng(userid))
                ' userid2 is an Integer, so it is concatenated unquoted as a number.
                Dim sqlstr = "select Department from Persons where UserID=" & userid2
                Dim da = DBFactory.CreateDataAdapter(sqlstr, con2)
                Dim ds2 As New DataSet
                Dim da2 As DataAdapter = DBFactory.CreateDataAdapter(sqlstr, con2)
                da2.Fill(ds2)
                department = ds2.Tables(0).Rows(0)("Department")

                da2.Dispose()
                ds2.Dispose()
                con2.Close()
            End Using
        Catch ex As Exception

        End Try
        Try
            ' houseid
            Using con3 As DbConnection = DBFactory.CreateConnection()
                con3.Open()
                Dim sqlstr = "select ID from House where Department=@p0"
                Dim da = DBFactory.CreateDataAdapter(sqlstr, con3)
                Dim ds3 As New DataSet
                Dim da3 As DbDataAdapter = DBFactory.CreateDataAdapter(sqlstr, con3)
                ' If the department step failed, department is Nothing here and AddSqlParam sends
                ' it as an empty string.
                AddSqlParam(da3.SelectCommand, "@p0", department)

                da3.Fill(ds3)
                houseid = ds3.Tables(0).Rows(0)("ID").ToString
                da3.Dispose()
                ds3.Dispose()
                con3.Close()
            End Using
        Catch ex As Exception

        End Try
        Return houseid
    End Function
    ''' <summary>
    ''' Returns the ExpireDate of the DetailFeeOwner row with the highest ID for this house.
    ''' </summary>
    Private Function getwuyefei_time(houseid As String) As DateTime Implements iDBStore.getwuyefei_time
        Dim time As DateTime
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        ' TOP 1 with ORDER BY ID DESC picks the newest row by ID, not the latest ExpireDate.
        Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select TOP 1 ExpireDate from DetailFeeOwner where HouseID=@p0 order by ID DESC", con)
        AddSqlParam(da.SelectCommand, "@p0", houseid)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            time = dt.Rows(0)("ExpireDate")
        Else
            ' With no row the current time is returned, so a caller cannot tell a missing record
            ' apart from a date of now.
            time = DateTime.Now
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return time
    End Function
    ''' <summary>
    ''' Same newest-by-ID lookup as getwuyefei_time, on DetaiFeeCommon rows with feeStyle '0',
    ''' returning fcOutdate or the current time.
    ''' </summary>
    Private Function getshuifei_time(houseid As String) As DateTime Implements iDBStore.getshuifei_time
        Dim time As DateTime
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select TOP 1 fcOutdate from DetaiFeeCommon where feeStyle='0'and HouseID=@p0 order by ID DESC", con)
        AddSqlParam(da.SelectCommand, "@p0", houseid)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            time = dt.Rows(0)("fcOutdate")
        Else
            time = DateTime.Now
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return time
    End Function
    ''' <summary>
    ''' Identical to getshuifei_time except that it filters on feeStyle '1'.
    ''' </summary>
    Private Function getdianfei_time(houseid As String) As DateTime Implements iDBStore.getdianfei_time
        Dim time As DateTime
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select TOP 1 fcOutdate from DetaiFeeCommon where feeStyle='1'and HouseID=@p0 order by ID DESC", con)
        AddSqlParam(da.SelectCommand, "@p0", houseid)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            time = dt.Rows(0)("fcOutdate")
        Else
            time = DateTime.Now
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return time
    End Function
    ''' <summary>
    ''' Reads elec from the first wx_option row; the table is read without a filter or ordering.
    ''' Returns Nothing when the table is empty.
    ''' </summary>
    Private Function getdianfei() As String Implements iDBStore.getdianfei
        Dim fee As String = Nothing
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DataAdapter = DBFactory.CreateDataAdapter("select elec from wx_option ", con)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            ' A direct assignment to String, so a NULL elec raises a conversion error. wxelecget
            ' uses ToString instead and gives an empty string.
            fee = dt.Rows(0)("elec")
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return fee
    End Function
    ''' <summary>
    ''' Reads water from the first wx_option row, with the same NULL behaviour as getdianfei.
    ''' wxwaterget reads the same value through ToString.
    ''' </summary>
    Private Function getshuifei() As String Implements iDBStore.getshuifei
        Dim fee As String = Nothing
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DataAdapter = DBFactory.CreateDataAdapter("select water from wx_option ", con)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            fee = dt.Rows(0)("water")
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return fee
    End Function
    ''' <summary>
    ''' Reads fee from the first wx_option row. ToString turns NULL into an empty string, and an
    ''' empty table gives Nothing.
    ''' </summary>
    Private Function wxfeeget() As String Implements iDBStore.wxfeeget
        Dim fee As String = Nothing
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DataAdapter = DBFactory.CreateDataAdapter("select fee from wx_option ", con)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            fee = dt.Rows(0)("fee").ToString
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return fee
    End Function
    ''' <summary>
    ''' Computes a house's amount as HSize multiplied by the FValue of the FeeHouse row whose FID
    ''' equals the house's HFeeRatio. For example, HSize 85.5 and FValue 2 give "171". Each of the
    ''' two steps discards its own errors.
    ''' </summary>
    Private Function getwuyefei(houseid As String) As String Implements iDBStore.getwuyefei
        Dim wuyefei As String = Nothing
        Dim hsize As Double
        Dim hfeevalue As Integer
        Try
            Using con1 As DbConnection = DBFactory.CreateConnection()
                con1.Open()
                Dim da1 As DbDataAdapter = DBFactory.CreateDataAdapter("select HSize,HFeeRatio from House where ID=@p0", con1)
                AddSqlParam(da1.SelectCommand, "@p0", houseid)
                Dim ds1 As New DataSet
                da1.Fill(ds1)
                Dim dt1 As DataTable = ds1.Tables(0)
                hsize = dt1.Rows(0)("HSize")
                ' If HSize reads but HFeeRatio fails, for example on NULL, hfeevalue stays 0 and
                ' the second query looks up FID 0.
                hfeevalue = dt1.Rows(0)("HFeeRatio")
                da1.Dispose()
                ds1.Dispose()
                con1.Close()
            End Using
        Catch ex As Exception

        End Try
        Try
            ' hsize is 0 both when the house row has size 0 and when the first step failed, so
            ' both cases return "0" without the price query. Assigning the Integer 0 to the String
            ' gives "0".
            If hsize = 0 Then
                wuyefei = 0
                Return wuyefei
            End If
            Using con2 As DbConnection = DBFactory.CreateConnection()
                con2.Open()
                ' hfeevalue is an Integer, so it is concatenated unquoted.
                Dim sqlstr = "select FValue from FeeHouse where FID=" & hfeevalue
                Dim da = DBFactory.CreateDataAdapter(sqlstr, con2)
                Dim ds2 As New DataSet
                Dim da2 As DataAdapter = DBFactory.CreateDataAdapter(sqlstr, con2)
                da2.Fill(ds2)
                Dim price As Double = CDbl(ds2.Tables(0).Rows(0)("FValue"))
                ' Double.ToString uses the current culture, so the decimal separator in the result
                ' follows the thread culture. If the price lookup fails, the result stays Nothing.
                wuyefei = (hsize * price).ToString
                da2.Dispose()
                ds2.Dispose()
                con2.Close()
            End Using
        Catch ex As Exception

        End Try

        Return wuyefei
    End Function
    ''' <summary>
    ''' Reads water from the first wx_option row. Through ToString a NULL becomes an empty string;
    ''' an empty table gives Nothing.
    ''' </summary>
    Private Function wxwaterget() As String Implements iDBStore.wxwaterget
        Dim wxwater As String = Nothing
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DataAdapter = DBFactory.CreateDataAdapter("select water from wx_option ", con)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            wxwater = dt.Rows(0)("water").ToString
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return wxwater
    End Function
    ''' <summary>
    ''' Reads elec from the first wx_option row, with the same empty-string and Nothing behaviour as
    ''' wxwaterget.
    ''' </summary>
    Private Function wxelecget() As String Implements iDBStore.wxelecget
        Dim wxelec As String = Nothing
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DataAdapter = DBFactory.CreateDataAdapter("select elec from wx_option ", con)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            wxelec = dt.Rows(0)("elec").ToString
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return wxelec
    End Function
    ''' <summary>
    ''' Maps a house number (HNo) to the House ID as text, taking the first match, or Nothing when
    ''' no house has that number.
    ''' </summary>
    Private Function houseidinit(houseno As String) As String Implements iDBStore.houseidinit
        Dim houseid As String = Nothing
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select ID from House where HNo=@p0", con)
        AddSqlParam(da.SelectCommand, "@p0", houseno)
        Dim ds As New DataSet
        da.Fill(ds)
        Dim dt As DataTable = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            houseid = dt.Rows(0)("ID").ToString
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return houseid
    End Function
    ''' <summary>
    ''' True when at least one DetailFeeOwner row for the house has Operator equal to the fixed
    ''' literal, and false otherwise, including when the house has no fee rows at all.
    ''' </summary>
    Private Function houseinitcheck(houseid As String) As Boolean Implements iDBStore.houseinitcheck
        Dim flag As Boolean
        Dim con As DbConnection = DBFactory.CreateConnection()
        con.Open()
        Dim da As DbDataAdapter = DBFactory.CreateDataAdapter("select ID from DetailFeeOwner where Operator='开户' and  HouseID=@p0", con)
        AddSqlParam(da.SelectCommand, "@p0", houseid)
        Dim ds As New DataSet
        da.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then
            flag = True
        Else
            flag = False
        End If
        da.Dispose()
        ds.Dispose()
        con.Close()
        Return flag
    End Function
End Class
