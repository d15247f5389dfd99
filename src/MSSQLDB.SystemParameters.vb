' Stores and reads system parameters, settings, user IDs and imported rows through the DBFactory
' connections and DBCommon helpers of the MSSQLDB class. GetOneAvailableUserID hands out the next
' free user number. It grows from the current maximum and, once Para.MaxUserID is reached, scans
' for gaps starting at the LatestUserID field, which it updates between calls. Binary parameters
' live in sysPara keyed by Flag, where some flags keep one row and the rest are appended. Text
' settings live in sysSetting and are replaced by delete-then-insert, while AddInputExcel writes
' one tbInput row per call using CreateInputExcelPara to bind its values.
Imports System.Data.Common
Imports Pool

Partial Class MSSQLDB
    Implements iDBStore

    ''' <summary>
    ''' 自动获取一个可用的用户ID,最小化用户编号
    ''' </summary>
    Public Function GetOneAvailableUserID() As UInt32 Implements iDBStore.GetOneAvailableUserID
        ' The fast path returns MAX(UserID)+1, and an empty table gives a null maximum, so the
        ' first ID is 1. Example: with maximum 41 and Para.MaxUserID 100, 42 is returned without
        ' any scan.
        Dim strSQL As String
        Dim va As Object
        Dim TheID As UInt32
        strSQL = "select MAX(UserID) from Persons"
        va = DBCommon.ExecuteScalar(strSQL)
        If va IsNot DBNull.Value Then
            TheID = CType(va.ToString, UInt32)
            TheID = TheID + 1
            ' Above the limit, each ID from LatestUserID up to Para.MaxUserID is probed with its
            ' own query. The first ID with no row is returned and remembered in LatestUserID, so
            ' the next call resumes there.
            If TheID > Para.MaxUserID Then
                Dim cn As DbConnection = DBFactory.CreateConnection
                Dim cmd As DbCommand = cn.CreateCommand
                cn.Open()
                Try

                    For i As Integer = LatestUserID To Para.MaxUserID
                        cmd.CommandText = "select top 1 UserID from Persons where UserID=" + i.ToString
                        va = cmd.ExecuteScalar
                        If va Is Nothing OrElse va Is DBNull.Value Then
                            cn.Close()
                            LatestUserID = CType(i, UInt32)
                            Return CType(i, UInt32)
                        End If
                    Next
                    ' No gap was found from LatestUserID upward, so if the row count is below
                    ' Para.MaxUserID the start is reset to 1 and the method recurses to scan from
                    ' the bottom. Example: with limit 100, 99 rows, LatestUserID 60 and only ID 7
                    ' free, the rescan returns 7.
                    cmd.CommandText = "select count(*) from Persons"
                    va = cmd.ExecuteScalar
                    If va < Para.MaxUserID Then
                        cn.Close()
                        LatestUserID = 1
                        Return GetOneAvailableUserID()
                    End If
                    cn.Close()
                    ' The row count has reached the limit, so the call fails instead of returning
                    ' a number.
                    Throw New Exception("超出用户数范围")
                Finally
                    cn.Close()
                End Try
            Else
                Return TheID
            End If
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Writes one sysPara row inside a transaction, so a failed statement is rolled back before the
    ''' exception is rethrown.
    ''' </summary>
    Public Sub AddSysPara(ByVal En As DBData.SysPara) Implements iDBStore.AddSysPara
        Dim cn As DbConnection = DBFactory.CreateConnection
        cn.Open()
        Dim ts As DbTransaction = cn.BeginTransaction
        Dim cmd As DbCommand = cn.CreateCommand
        cmd.Transaction = ts
        Try
            ' @Flag is bound as Int32 from the enum value, while @Data gets no DbType, leaving the
            ' provider to infer it from the value.
            Dim p As DbParameter = cmd.CreateParameter
            p.ParameterName = "@Flag"
            p.DbType = DbType.Int32
            p.Value = CInt(En.Flag)
            cmd.Parameters.Add(p)

            p = cmd.CreateParameter
            p.ParameterName = "@Data"
            p.Value = En.Data
            cmd.Parameters.Add(p)

            ' The listed flag types are upserted in one batch, updating the existing row or
            ' inserting if none, so each keeps a single row. Any other flag is inserted again on
            ' every call, so several rows can share its Flag.
            Select Case En.Flag
                Case Para.SysParaType.SysSettings, Para.SysParaType.TerminalMacAddress, Para.SysParaType.doorState, Para.SysParaType.DBEType, Para.SysParaType.TrialInfo, Para.SysParaType.EmailNotify, Para.SysParaType.SMSNotify
                    cmd.CommandText = " if (select count(*) from sysPara where Flag=@Flag) > 0 begin update sysPara set Data=@Data where Flag=@Flag end else  begin insert into sysPara(Flag,Data) values(@Flag,@Data) end"
                    cmd.ExecuteNonQuery()
                Case Else
                    cmd.CommandText = "insert into sysPara(Flag,Data) values(@Flag,@Data)"
                    cmd.ExecuteNonQuery()
            End Select

            ts.Commit()
            cmd.Dispose()
            ts.Dispose()
            cn.Close()
            cn = Nothing
            ' A success log entry is written for only three flag types, and only after the commit.
            Select Case En.Flag
                Case Para.SysParaType.SysSettings
                    Func.WriteLog("系统参数.读入系统卡", "成功")
                Case Para.SysParaType.CardNo
                    Func.WriteLog("系统参数.读入卡资料", "成功")
                Case Para.SysParaType.TerminalMacAddress
                    Func.WriteLog("系统参数.读入控制器", "成功")
            End Select
        Catch ex As Exception
            ts.Rollback()
            If cn IsNot Nothing Then cn.Close()
            Throw ex
        End Try
    End Sub
    Public Sub AddSysParaCardType(ByVal En As DBData.SysParaCardType) Implements iDBStore.AddSysParaCardType
        Dim cn As DbConnection = DBFactory.CreateConnection
        cn.Open()
        Dim cmd As DbCommand = cn.CreateCommand
        Try
            ' The statement has no WHERE clause, so both card type columns are set on every
            ' sysPara row, and it runs without a transaction.
            cmd.CommandText = "update sysPara set psnCardType=" + CStr(En.psnCardType) + ",carCardType=" + CStr(En.carCardType) & ""
            cmd.ExecuteNonQuery()
            cmd.Dispose()

            cn.Close()
            cn = Nothing
            Func.WriteLog("系统参数.设置卡片类型", "成功")
        Catch ex As Exception
            If cn IsNot Nothing Then cn.Close()
            Throw ex
        End Try
    End Sub

    Public Function LoadSysPara() As DataTable Implements iDBStore.LoadSysPara
        ' Returns every sysPara row, ordered by Flag ascending.
        Return DBCommon.GetDatatable("select * from sysPara order by Flag ASC")
    End Function

    Public Function GetOneSysPara(ByVal P As Para.SysParaType) As DBData.SysPara Implements iDBStore.GetOneSysPara
        Dim strSQL As String
        Dim r As DataRow
        Dim sp As DBData.SysPara
        sp = Nothing
        ' Flag is taken from P rather than from the row, and no matching row gives Nothing. When
        ' several rows share the flag, top 1 without ORDER BY picks one of them.
        strSQL = "select top 1 *  from sysPara where Flag=" + CStr(P)
        Using dt As DataTable = DBCommon.GetDatatable(strSQL)
            If dt.Rows.Count > 0 Then
                sp = New DBData.SysPara
                r = dt.Rows(0)
                sp.Flag = P
                sp.Data = CType(r.Item("Data"), Byte())
                r = Nothing
            End If
        End Using
        Return sp
    End Function
    Public Sub SetSysParaDefault() Implements iDBStore.SetSysParaDefault
    End Sub
    Public Function GetSysSettingByPara(P As Para.SysSettingType) As String Implements iDBStore.GetSysSettingByPara
        Dim strSQL As String
        Dim va As Object
        ' A Nothing scalar, meaning no matching setting, yields an empty string. Otherwise the
        ' stored value is returned as text.
        strSQL = "select top 1 ParaValue from sysSetting where Para=" + CStr(P)
        va = DBCommon.ExecuteScalar(strSQL)
        If Not IsNothing(va) Then
            Return va.ToString
        Else
            Return String.Empty
        End If
    End Function
    Public Sub UpdateSysSetting(ByVal P As Para.SysSettingType, Value As String) Implements iDBStore.UpdateSysSetting

        ' The delete and insert run as one batch, so each Para keeps a single row. Quotes in Value
        ' are doubled so it stays inside the N'' literal, which keeps Unicode text intact.
        DBCommon.ExecuteNonQuery("delete from sysSetting where Para=" + CStr(P) + vbCrLf + " insert into sysSetting(Para,ParaValue) values(" + CStr(P) + ",N'" + Replace(Value, "'", "''") + "')")
        ' The log entry records the setting name and its new value.
        Func.WriteLog("更新设置(" + P.ToString + ")", Value)
    End Sub

    Private Sub CreateInputExcelPara(ByRef cmd As DbCommand, ByVal En As DBData.InputData)
        Dim p As DbParameter

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@A"
        p.Value = En.A
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@B"
        p.Value = En.B
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@C"
        p.Value = En.C
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@D"
        p.Value = En.D
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@E"
        p.Value = En.E
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@F"
        p.Value = En.F
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@G"
        p.Value = En.G
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@H"
        p.Value = En.H
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@I"
        p.Value = En.I
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@J"
        p.Value = En.J
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@K"
        p.Value = En.K
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@L"
        p.Value = En.L
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@M"
        p.Value = En.M
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@N"
        p.Value = En.N
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@O"
        p.Value = En.O
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@P"
        p.Value = En.P
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@Q"
        p.Value = En.Q
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@R"
        p.Value = En.R
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@S"
        p.Value = En.S
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@T"
        p.Value = En.T
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@U"
        p.Value = En.U
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@V"
        p.Value = En.V
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@W"
        p.Value = En.W
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@X"
        p.Value = En.X
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@Y"
        p.Value = En.Y
        cmd.Parameters.Add(p)

        p = cmd.CreateParameter
        p.DbType = DbType.String
        p.ParameterName = "@Z"
        ' Only @Z turns a null or empty string into DBNull, storing NULL in that column, while the
        ' other parameters pass their values as given.
        If String.IsNullOrEmpty(En.Z) Then
            p.Value = DBNull.Value
        Else
            p.Value = En.Z
        End If
        cmd.Parameters.Add(p)
    End Sub
   
    '导入原始数据 未处理的
    Public Sub AddInputExcel(ByVal En As DBData.InputData) Implements iDBStore.AddInputExcel
        ' Each call opens its own connection and writes exactly one tbInput row, and the Finally
        ' closes the connection even when the insert fails.
        Dim str As String
        str = "insert into tbInput(A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z) values (@A,@B,@C,@D,@E,@F,@G,@H,@I,@J,@K,@L,@M,@N,@O,@P,@Q,@R,@S,@T,@U,@V,@W,@X,@Y,@Z)"
        Dim cn As DbConnection = DBFactory.CreateConnection
        cn.Open()
        Dim cmd As DbCommand = cn.CreateCommand
        Try

            ' Parameters are bound before CommandText is set, which works because both only need
            ' to be in place before ExecuteNonQuery.
            CreateInputExcelPara(cmd, En)
            cmd.CommandText = str
            cmd.ExecuteNonQuery()
            cmd.Dispose()

        Finally
            cn.Close()
        End Try
    End Sub
End Class
