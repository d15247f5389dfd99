' Stand-in for Microsoft SQL Server, written for this project's tests and runs.
' A client session: its current database (a SQLite connection), transaction and variables; runs
' T-SQL batches statement by statement and writes their results as TDS tokens.
Imports System.Collections.Concurrent
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Public Class Session
    Public CurrentDb As String
    Public ScopeIdentity As Decimal?
    Public LastRowCount As Long
    Private ReadOnly loginDb As String
    Private conn As SqliteConnection
    Private tranId As Long
    Private Shared tranCounter As Long
    Private Shared ReadOnly SchemaCache As New ConcurrentDictionary(Of String, Dictionary(Of String, String))
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private w As TdsWriter
    Private Shared ReadOnly Debug As Boolean = Environment.GetEnvironmentVariable("SQLSTUB_DEBUG") = "1"
    Private doneToken As Integer = &HFD

    Public ReadOnly Property InTransaction As Boolean
        Get
            Return tranId <> 0
        End Get
    End Property

    Public Sub New(db As String)
        loginDb = db : CurrentDb = db
        conn = OpenDb(db)
    End Sub

    Public Sub Close()
        Try
            If InTransaction Then Exec("ROLLBACK")
        Catch
        End Try
        conn.Dispose()
    End Sub

    Public Sub Interrupt()
        SQLitePCL.raw.sqlite3_interrupt(conn.Handle)
    End Sub

    Public Sub Reset(keepTransaction As Boolean)
        If InTransaction AndAlso Not keepTransaction Then
            Try
                Exec("ROLLBACK")
            Catch
            End Try
            tranId = 0
        End If
        ScopeIdentity = Nothing
        If Not String.Equals(CurrentDb, loginDb, StringComparison.OrdinalIgnoreCase) Then SwitchDb(loginDb)
    End Sub

    Private Sub SwitchDb(name As String)
        If Not DbExists(name) Then Throw New SqlError(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.")
        If InTransaction Then Throw New SqlError(226, "USE statement not allowed within a transaction.")
        conn.Dispose()
        CurrentDb = DbName(name)
        conn = OpenDb(CurrentDb)
    End Sub

    ' ---- transactions ----
    Public Sub BeginTran(wr As TdsWriter)
        If InTransaction Then Throw New SqlError(3902, "A transaction is already open on this connection.")
        Exec("BEGIN IMMEDIATE")
        tranId = Threading.Interlocked.Increment(tranCounter)
        wr.EnvChange(8, BitConverter.GetBytes(tranId), Array.Empty(Of Byte)())
    End Sub

    Public Sub EndTran(wr As TdsWriter, commit As Boolean)
        If Not InTransaction Then Throw New SqlError(3902, $"The {If(commit, "COMMIT", "ROLLBACK")} TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        Dim id = tranId
        Try
            Exec(If(commit, "COMMIT", "ROLLBACK"))
        Catch ex As SqliteException When Not commit
        End Try
        tranId = 0
        wr.EnvChange(If(commit, 9, 10), Array.Empty(Of Byte)(), BitConverter.GetBytes(id))
    End Sub

    ' ---- schema knowledge ----
    Public Shared Sub SchemaChanged()
        SchemaCache.Clear()
    End Sub

    ''' <summary>Column name → declared T-SQL type of a table or view (Nothing if there is no such object).</summary>
    Public Function Columns(table As String) As Dictionary(Of String, String)
        Return SchemaCache.GetOrAdd(CurrentDb.ToLowerInvariant() & "|" & table.ToLowerInvariant(),
            Function(k)
                Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Using cmd = conn.CreateCommand()
                    cmd.CommandText = "SELECT name, type FROM pragma_table_info(@t)"
                    cmd.Parameters.AddWithValue("@t", table)
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            ' columns of views over expressions have no declared type, or SQLite's own BLOB/NUM
                            Dim type = r.GetString(1)
                            d(r.GetString(0)) = If({"", "BLOB", "NUM", "ANY"}.Contains(type.ToUpperInvariant()), Nothing, type)
                        End While
                    End Using
                End Using
                If d.Count = 0 Then Return Nothing
                Dim ident = Identity(table)
                If ident.Col IsNot Nothing Then d(ident.Col) = ident.Type
                Return d
            End Function)
    End Function

    Private Function Identity(table As String) As (Col As String, Type As String)
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT col, type FROM __identity WHERE tbl = @t"
            cmd.Parameters.AddWithValue("@t", table)
            Using r = cmd.ExecuteReader()
                If r.Read() Then Return (r.GetString(0), r.GetString(1))
            End Using
        End Using
        Return (Nothing, Nothing)
    End Function

    Public Sub RefreshSysDatabases()
        Dim sql = "DELETE FROM temp.sysdatabases;"
        Dim i = 1
        For Each n In ListDatabases()
            sql &= $"INSERT INTO temp.sysdatabases VALUES ({Translator.Lit(n)}, {i});"
            i += 1
        Next
        Exec(sql)
    End Sub

    Public Shared Function KindOf(type As String) As ColKind
        Dim t = type.ToLowerInvariant().Trim()
        If t.Contains("("c) Then t = t.Substring(0, t.IndexOf("("c)).Trim()
        If t.Contains(" "c) Then t = t.Substring(0, t.IndexOf(" "c))
        Select Case t
            Case "int", "integer" : Return ColKind.Int
            Case "bigint" : Return ColKind.BigInt
            Case "smallint" : Return ColKind.SmallInt
            Case "tinyint" : Return ColKind.TinyInt
            Case "bit" : Return ColKind.Bit
            Case "float", "double" : Return ColKind.Float
            Case "real" : Return ColKind.Real
            Case "decimal", "numeric", "money", "smallmoney", "dec" : Return ColKind.Dec
            Case "datetime", "date", "smalldatetime", "datetime2", "datetimeoffset" : Return ColKind.DateTime
            Case "varbinary", "binary", "image", "timestamp", "rowversion", "blob" : Return ColKind.Binary
            Case "uniqueidentifier" : Return ColKind.Guid
            Case Else : Return ColKind.NVarChar
        End Select
    End Function

    Private Shared Function ScaleOf(type As String) As Integer
        Dim t = type.ToLowerInvariant()
        If t.StartsWith("money") OrElse t.StartsWith("smallmoney") Then Return 4
        Dim m = Regex.Match(t, "\(\s*\d+\s*,\s*(\d+)\s*\)")
        Return If(m.Success, Math.Min(38, Integer.Parse(m.Groups(1).Value)), 0)
    End Function

    ' ---- running SQL on SQLite ----
    Private Sub Exec(sql As String)
        Using cmd = conn.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Command(sql As String, vars As Dictionary(Of String, SqlVar)) As SqliteCommand
        Dim cmd = conn.CreateCommand()
        cmd.CommandText = sql
        cmd.CommandTimeout = 60
        If Debug Then Console.Error.WriteLine("sqlite: " & sql)
        For Each m As Match In Regex.Matches(sql, "(?<![\w@])@(\w+)")
            Dim name = "@" & m.Groups(1).Value
            If cmd.Parameters.Contains(name) Then Continue For
            Dim v As SqlVar = Nothing
            If Not vars.TryGetValue(m.Groups(1).Value, v) Then
                If InsideQuotes(sql, m.Index) Then Continue For
                Throw New SqlError(137, $"Must declare the scalar variable ""{name}"".")
            End If
            cmd.Parameters.AddWithValue(name, ToSqlite(v.Value))
        Next
        Return cmd
    End Function

    Private Shared Function InsideQuotes(sql As String, pos As Integer) As Boolean
        Return sql.Substring(0, pos).Count(Function(c) c = "'"c) Mod 2 = 1
    End Function

    Private Shared Function ToSqlite(v As Object) As Object
        Select Case True
            Case v Is Nothing : Return DBNull.Value
            Case TypeOf v Is DateTime : Return CDate(v).ToString(DateFormat, Inv)
            Case TypeOf v Is Decimal
                Dim d = CDec(v)
                Return If(d = Decimal.Truncate(d) AndAlso Math.Abs(d) < 9.0E+18D, CObj(CLng(d)), CObj(CDbl(d)))
            Case TypeOf v Is Boolean : Return If(CBool(v), 1L, 0L)
            Case TypeOf v Is Guid : Return v.ToString().ToUpperInvariant()
            Case TypeOf v Is Single : Return CDbl(CSng(v))
            Case TypeOf v Is Integer, TypeOf v Is Short, TypeOf v Is Byte : Return CLng(v)
        End Select
        Return v
    End Function

    ''' <summary>A value converted to what a T-SQL variable of the given type holds.</summary>
    Private Shared Function ToVarType(v As Object, type As String) As Object
        If IsNull(v) Then Return Nothing
        Return Coerce(v, KindOf(type), type)
    End Function

    ''' <summary>Converts a SQLite value to the .NET value for a column of the given kind.</summary>
    Private Shared Function Coerce(v As Object, k As ColKind, Optional type As String = "") As Object
        If IsNull(v) Then Return Nothing
        Try
            Select Case k
                Case ColKind.Int, ColKind.BigInt, ColKind.SmallInt, ColKind.TinyInt
                    If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
                    If TypeOf v Is String Then Return CLng(Decimal.Truncate(Decimal.Parse(CStr(v).Trim(), NumberStyles.Float, Inv)))
                    If TypeOf v Is Double Then Return CLng(Math.Round(CDbl(v)))
                    Return Convert.ToInt64(v, Inv)
                Case ColKind.Bit
                    If TypeOf v Is String Then
                        Dim sv = CStr(v).Trim().ToLowerInvariant()
                        Return sv = "true" OrElse (sv <> "false" AndAlso Decimal.Parse(sv, NumberStyles.Float, Inv) <> 0)
                    End If
                    Return Convert.ToDouble(v, Inv) <> 0
                Case ColKind.Float, ColKind.Real
                    Return If(TypeOf v Is String, Double.Parse(CStr(v).Trim(), NumberStyles.Float, Inv), Convert.ToDouble(v, Inv))
                Case ColKind.Dec
                    If TypeOf v Is String Then Return Decimal.Parse(CStr(v).Trim(), NumberStyles.Float, Inv)
                    If TypeOf v Is Double Then Return Math.Round(CDec(CDbl(v)), Math.Max(ScaleOf(type), 10))
                    Return Convert.ToDecimal(v, Inv)
                Case ColKind.DateTime
                    Dim d As DateTime
                    If TypeOf v Is DateTime Then Return v
                    If ToDate(v, d) Then Return d
                    Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                Case ColKind.Binary
                    If TypeOf v Is Byte() Then Return v
                    Return Text.Encoding.Unicode.GetBytes(AsText(v))
                Case ColKind.Guid
                    If TypeOf v Is Guid Then Return v
                    If TypeOf v Is Byte() AndAlso DirectCast(v, Byte()).Length = 16 Then Return New Guid(DirectCast(v, Byte()))
                    Return Guid.Parse(AsText(v))
                Case Else
                    If TypeOf v Is DateTime Then Return CDate(v).ToString(DateFormat, Inv)
                    If TypeOf v Is Decimal Then Return CDec(v).ToString(Inv)
                    If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
                    Return AsText(v)
            End Select
        Catch ex As FormatException
            Throw New SqlError(245, $"Conversion failed when converting the value '{AsText(v)}' to data type {k.ToString().ToLowerInvariant()}.")
        Catch ex As OverflowException
            Throw New SqlError(8115, $"Arithmetic overflow error converting the value '{AsText(v)}' to data type {k.ToString().ToLowerInvariant()}.")
        End Try
    End Function

    ' ---- batches ----
    Private Class Scope
        Public Vars As New Dictionary(Of String, SqlVar)(StringComparer.OrdinalIgnoreCase)
        Public Depth As Integer
    End Class

    Public Sub ExecuteBatch(sql As String, params As Dictionary(Of String, SqlVar), wr As TdsWriter, isRpc As Boolean)
        w = wr
        Dim sc As New Scope()
        If params IsNot Nothing Then
            For Each kv In params : sc.Vars(kv.Key) = kv.Value : Next
        End If
        doneToken = If(isRpc, &HFF, &HFD)
        Dim failed = False
        Try
            RunText(sql, sc)
        Catch ex As Exception
            failed = True
            Report(ex)
        End Try
        If isRpc Then
            w.U8(&H79) : w.I32(If(failed, -6, 0))
            w.Done(&HFE, If(failed, 2, 0), 0, 0)
        Else
            w.Done(&HFD, If(failed, 2, 0), 0, 0)
        End If
    End Sub

    Private Sub Report(ex As Exception)
        If Not (TypeOf ex Is SqlError OrElse TypeOf ex Is SqliteException) Then Console.Error.WriteLine(ex.ToString())
        Dim e = ex
        If TypeOf ex Is SqliteException Then e = MapError(DirectCast(ex, SqliteException))
        w.ErrorToken(e)
        w.Done(doneToken, 2, 0, 0)
    End Sub

    ''' <summary>SQLite's message told as SQL Server words it, for the errors a program may meet.</summary>
    Private Shared Function MapError(ex As SqliteException) As SqlError
        Dim m = Regex.Match(ex.Message, "^SQLite Error \d+: '(.*)'\.?$", RegexOptions.Singleline)
        Dim msg = If(m.Success, m.Groups(1).Value, ex.Message)
        Dim arg = If(msg.Contains(": "), msg.Substring(msg.IndexOf(": ") + 2), "")
        Select Case True
            Case msg.StartsWith("no such table") : Return New SqlError(208, $"Invalid object name '{arg}'.")
            Case msg.StartsWith("no such column") : Return New SqlError(207, $"Invalid column name '{arg}'.")
            Case msg.StartsWith("ambiguous column name") : Return New SqlError(209, $"Ambiguous column name '{arg}'.")
            Case msg.StartsWith("UNIQUE constraint failed") : Return New SqlError(2627, $"Violation of PRIMARY KEY constraint. Cannot insert duplicate key ({arg}).")
            Case msg.StartsWith("NOT NULL constraint failed") : Return New SqlError(515, $"Cannot insert the value NULL into column '{arg}'; column does not allow nulls.")
            Case msg.StartsWith("Divide by zero") : Return New SqlError(8134, msg)
            Case msg.Contains("database is locked") : Return New SqlError(1222, "Lock request time out period exceeded.")
        End Select
        Return New SqlError(50000, msg)
    End Function

    ''' <summary>A stored procedure called by name through RPC (CommandType.StoredProcedure).</summary>
    Public Sub ExecuteProcRpc(name As String, pars As List(Of (Name As String, Var As SqlVar)), wr As TdsWriter)
        w = wr : doneToken = &HFF
        Dim failed = False
        Try
            RunProcedure(name.Split("."c).Last().Trim("["c, "]"c), pars.Select(Function(p) (p.Name.TrimStart("@"c), p.Var)).ToList(), 1)
        Catch ex As Exception
            failed = True
            Report(ex)
        End Try
        w.U8(&H79) : w.I32(If(failed, -6, 0))
        w.Done(&HFE, If(failed, 2, 0), 0, 0)
    End Sub

    Private Sub RunText(sql As String, sc As Scope)
        Dim parser As New TSql160Parser(True)
        Dim errors As IList(Of ParseError) = Nothing
        Dim script = DirectCast(parser.Parse(New StringReader(sql), errors), TSqlScript)
        If errors.Count > 0 Then Throw New SqlError(102, errors(0).Message & If(errors(0).Line > 1, $" (line {errors(0).Line})", ""))
        For Each b In script.Batches
            For Each st In b.Statements
                Run(st, sc)
            Next
        Next
    End Sub

    Private Sub Done(status As Integer, curCmd As Integer, count As Long)
        w.Done(doneToken, status Or 1, curCmd, count)
    End Sub

    Private Function Eval(e As ScalarExpression, sc As Scope) As Object
        Dim tr As New Translator(Me, e, sc.Vars)
        Using cmd = Command("SELECT " & tr.Emit(e), sc.Vars)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Function Test(p As BooleanExpression, sc As Scope) As Boolean
        Dim tr As New Translator(Me, p, sc.Vars)
        ' ScriptDom leaves a leading EXISTS (and NOT) of an IF/WHILE predicate outside the predicate's tokens.
        Dim a = p.FirstTokenIndex
        Dim i = a - 1
        While i >= 0
            Dim t = p.ScriptTokenStream(i).TokenType
            If t = TSqlTokenType.Exists OrElse t = TSqlTokenType.Not Then
                a = i
            ElseIf t <> TSqlTokenType.WhiteSpace AndAlso t <> TSqlTokenType.MultilineComment AndAlso t <> TSqlTokenType.SingleLineComment Then
                Exit While
            End If
            i -= 1
        End While
        Using cmd = Command("SELECT CASE WHEN " & tr.EmitRange(a, p.LastTokenIndex) & " THEN 1 ELSE 0 END", sc.Vars)
            Return CLng(cmd.ExecuteScalar()) = 1
        End Using
    End Function

    Private Sub Run(st As TSqlStatement, sc As Scope)
        Select Case True
            Case TypeOf st Is SelectStatement : RunSelect(DirectCast(st, SelectStatement), sc)
            Case TypeOf st Is InsertStatement, TypeOf st Is UpdateStatement, TypeOf st Is DeleteStatement : RunDml(st, sc)
            Case TypeOf st Is DeclareVariableStatement
                For Each d In DirectCast(st, DeclareVariableStatement).Declarations
                    Dim type = Translator.TypeText(d.DataType)
                    sc.Vars(d.VariableName.Value.TrimStart("@"c)) = New SqlVar(type, If(d.Value Is Nothing, Nothing, ToVarType(Eval(d.Value, sc), type)))
                Next
            Case TypeOf st Is SetVariableStatement
                Dim sv = DirectCast(st, SetVariableStatement)
                Dim v = GetVar(sc, sv.Variable.Name)
                v.Value = ToVarType(Eval(sv.Expression, sc), v.Type)
            Case TypeOf st Is IfStatement
                Dim i = DirectCast(st, IfStatement)
                If Test(i.Predicate, sc) Then
                    Run(i.ThenStatement, sc)
                ElseIf i.ElseStatement IsNot Nothing Then
                    Run(i.ElseStatement, sc)
                End If
            Case TypeOf st Is WhileStatement
                Dim wh = DirectCast(st, WhileStatement)
                Dim n = 0
                While Test(wh.Predicate, sc)
                    n += 1
                    If n > 1000000 Then Throw New SqlError(50000, "WHILE loop ran too long.")
                    Run(wh.Statement, sc)
                End While
            Case TypeOf st Is BeginEndBlockStatement
                For Each s2 In DirectCast(st, BeginEndBlockStatement).StatementList.Statements
                    Run(s2, sc)
                Next
            Case TypeOf st Is CreateTableStatement : CreateTable(DirectCast(st, CreateTableStatement), sc) : Done(0, 0, 0)
            Case TypeOf st Is AlterTableAddTableElementStatement : AlterTableAdd(DirectCast(st, AlterTableAddTableElementStatement), sc) : Done(0, 0, 0)
            Case TypeOf st Is DropTableStatement, TypeOf st Is DropViewStatement, TypeOf st Is DropProcedureStatement
                DropObjects(DirectCast(st, DropObjectsStatement)) : Done(0, 0, 0)
            Case TypeOf st Is TruncateTableStatement
                Dim t = New Translator(Me, st, sc.Vars).TableName(DirectCast(st, TruncateTableStatement).TableName)
                RequireTable(t)
                Exec($"DELETE FROM {Translator.Quote(t)}")
                If Identity(t).Col IsNot Nothing Then Exec($"DELETE FROM sqlite_sequence WHERE name = {Translator.Lit(t)} COLLATE NOCASE")
                Done(0, 0, 0)
            Case TypeOf st Is CreateViewStatement, TypeOf st Is AlterViewStatement, TypeOf st Is CreateOrAlterViewStatement
                Dim v = DirectCast(st, ViewStatementBody)
                Dim tr As New Translator(Me, v.SelectStatement, sc.Vars)
                Dim name = Translator.Quote(v.SchemaObjectName.BaseIdentifier.Value)
                Dim cols = If(v.Columns.Count > 0, "(" & String.Join(", ", v.Columns.Select(Function(c) Translator.Quote(c.Value))) & ")", "")
                If Not TypeOf st Is CreateViewStatement Then Exec("DROP VIEW IF EXISTS " & name)
                Exec($"CREATE VIEW {name}{cols} AS {tr.Emit(v.SelectStatement)}")
                SchemaChanged() : Done(0, 0, 0)
            Case TypeOf st Is ProcedureStatementBody
                Dim p = DirectCast(st, ProcedureStatementBody)
                Dim name = p.ProcedureReference.Name.BaseIdentifier.Value
                Dim body = String.Concat(Enumerable.Range(st.FirstTokenIndex, st.LastTokenIndex - st.FirstTokenIndex + 1).Select(Function(i) st.ScriptTokenStream(i).Text))
                Using cmd = conn.CreateCommand()
                    cmd.CommandText = If(TypeOf st Is CreateProcedureStatement, "INSERT", "INSERT OR REPLACE") & " INTO __procs(name, body) VALUES (@n, @b)"
                    cmd.Parameters.AddWithValue("@n", name) : cmd.Parameters.AddWithValue("@b", body)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As SqliteException
                        Throw New SqlError(2714, $"There is already an object named '{name}' in the database.")
                    End Try
                End Using
                Done(0, 0, 0)
            Case TypeOf st Is ExecuteStatement : RunExecute(DirectCast(st, ExecuteStatement), sc)
            Case TypeOf st Is UseStatement
                Dim old = CurrentDb
                SwitchDb(DirectCast(st, UseStatement).DatabaseName.Value)
                w.EnvChange(1, CurrentDb, old)
                Done(0, 0, 0)
            Case TypeOf st Is CreateDatabaseStatement
                CreateDb(DirectCast(st, CreateDatabaseStatement).DatabaseName.Value) : Done(0, 0, 0)
            Case TypeOf st Is BackupDatabaseStatement
                Backup(DirectCast(st, BackupDatabaseStatement), sc) : Done(0, 0, 0)
            Case TypeOf st Is BeginTransactionStatement : BeginTran(w)
            Case TypeOf st Is CommitTransactionStatement : EndTran(w, True)
            Case TypeOf st Is RollbackTransactionStatement : EndTran(w, False)
            Case TypeOf st Is CreateIndexStatement
                Dim ci = DirectCast(st, CreateIndexStatement)
                Dim tr As New Translator(Me, st, sc.Vars)
                Dim t = tr.TableName(ci.OnName)
                Exec($"CREATE {If(ci.Unique, "UNIQUE ", "")}INDEX IF NOT EXISTS {Translator.Quote(t & "__" & ci.Name.Value)} ON {Translator.Quote(t)} (" &
                     String.Join(", ", ci.Columns.Select(Function(c) Translator.Quote(c.Column.MultiPartIdentifier.Identifiers.Last().Value))) & ")")
                Done(0, 0, 0)
            Case TypeOf st Is PredicateSetStatement, TypeOf st Is PrintStatement, TypeOf st Is SetIdentityInsertStatement,
                 TypeOf st Is SetTransactionIsolationLevelStatement, TypeOf st Is ReturnStatement, TypeOf st Is DropIndexStatement,
                 TypeOf st Is SetCommandStatement
            Case Else
                Throw New SqlError(40000, "Statement not supported by this server: " & st.GetType().Name)
        End Select
    End Sub

    Private Function GetVar(sc As Scope, name As String) As SqlVar
        Dim v As SqlVar = Nothing
        If Not sc.Vars.TryGetValue(name.TrimStart("@"c), v) Then Throw New SqlError(137, $"Must declare the scalar variable ""{name}"".")
        Return v
    End Function

    Private Sub RequireTable(t As String)
        If Columns(t) Is Nothing Then Throw New SqlError(208, $"Invalid object name '{t}'.")
    End Sub

    ' ---- SELECT ----
    Private Class Result
        Public Names As New List(Of String)
        Public Types As New List(Of String)
        Public Rows As New List(Of Object())
    End Class

    Private Sub RunSelect(st As SelectStatement, sc As Scope)
        Dim tr As New Translator(Me, st, sc.Vars)
        Dim qs = TryCast(st.QueryExpression, QuerySpecification)
        If st.Into IsNot Nothing Then
            Dim i = st.Into.FirstTokenIndex
            While i > 0 AndAlso st.ScriptTokenStream(i).TokenType <> TSqlTokenType.Into
                i -= 1
            End While
            For j = i To st.Into.LastTokenIndex : tr.Skip.Add(j) : Next
        End If
        Dim sql = tr.Emit(st)
        If qs IsNot Nothing AndAlso qs.SelectElements.Any(Function(e) TypeOf e Is SelectSetVariable) Then
            Dim sets = qs.SelectElements.OfType(Of SelectSetVariable)().ToList()
            Dim n = 0L
            Using cmd = Command(sql, sc.Vars), r = cmd.ExecuteReader()
                While r.Read()
                    n += 1
                    For k = 0 To sets.Count - 1
                        Dim v = GetVar(sc, sets(k).Variable.Name)
                        v.Value = ToVarType(r.GetValue(k), v.Type)
                    Next
                End While
            End Using
            LastRowCount = n
            Done(&H10, &HC1, n)
            Return
        End If
        Dim res = Query(sql, tr, st.QueryExpression, sc)
        If st.Into IsNot Nothing Then
            Dim t = tr.TableName(st.Into)
            If Columns(t) IsNot Nothing Then Throw New SqlError(2714, $"There is already an object named '{t}' in the database.")
            Dim defs = res.Names.Select(Function(nm, k) Translator.Quote(If(nm = "", "Column" & (k + 1), nm)) & " " & If(res.Types(k), "nvarchar(4000)") & If(Translator.IsText(res.Types(k)), " COLLATE TSQLCI", ""))
            Exec($"CREATE TABLE {Translator.Quote(t)} ({String.Join(", ", defs)})")
            SchemaChanged()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = $"INSERT INTO {Translator.Quote(t)} VALUES ({String.Join(", ", res.Names.Select(Function(x, k) "@p" & k))})"
                For Each row In res.Rows
                    cmd.Parameters.Clear()
                    For k = 0 To row.Length - 1 : cmd.Parameters.AddWithValue("@p" & k, ToSqlite(row(k))) : Next
                    cmd.ExecuteNonQuery()
                Next
            End Using
            LastRowCount = res.Rows.Count
            Done(&H10, &HC3, res.Rows.Count)
            Return
        End If
        Send(res)
    End Sub

    ''' <summary>Runs a query and works out each column's T-SQL type: from the select list, the declared column types, or the values.</summary>
    Private Shared Sub Branches(q As QueryExpression, list As List(Of QuerySpecification))
        Select Case True
            Case TypeOf q Is QuerySpecification : list.Add(DirectCast(q, QuerySpecification))
            Case TypeOf q Is QueryParenthesisExpression : Branches(DirectCast(q, QueryParenthesisExpression).QueryExpression, list)
            Case TypeOf q Is BinaryQueryExpression
                Branches(DirectCast(q, BinaryQueryExpression).FirstQueryExpression, list)
                Branches(DirectCast(q, BinaryQueryExpression).SecondQueryExpression, list)
        End Select
    End Sub

    ''' <summary>The select-list expression that gives result column i (of n), where it can be told past any * in the list.</summary>
    Private Shared Function Aligned(q As QuerySpecification, i As Integer, n As Integer) As SelectScalarExpression
        Dim el = q.SelectElements
        Dim firstStar = el.TakeWhile(Function(e) Not TypeOf e Is SelectStarExpression).Count()
        If firstStar = el.Count Then Return If(el.Count = n, TryCast(el(i), SelectScalarExpression), Nothing)
        If i < firstStar Then Return TryCast(el(i), SelectScalarExpression)
        Dim fromEnd = n - i
        Dim afterLast = el.Count - 1 - el.ToList().FindLastIndex(Function(e) TypeOf e Is SelectStarExpression)
        Return If(fromEnd <= afterLast, TryCast(el(el.Count - fromEnd), SelectScalarExpression), Nothing)
    End Function

    ''' <summary>Data type precedence, as SQL Server applies it to the columns of a UNION.</summary>
    Private Shared Function Rank(type As String) As Integer
        Return Array.IndexOf({ColKind.Binary, ColKind.NVarChar, ColKind.Guid, ColKind.Bit, ColKind.TinyInt, ColKind.SmallInt, ColKind.Int, ColKind.BigInt, ColKind.Dec, ColKind.Real, ColKind.Float, ColKind.DateTime}, KindOf(type))
    End Function

    Private Function Query(sql As String, tr As Translator, q As QueryExpression, sc As Scope) As Result
        Dim res As New Result()
        Dim decl As New List(Of String)
        Using cmd = Command(sql, sc.Vars), r = cmd.ExecuteReader()
            Dim first = True
            While True
                Dim has = r.Read()
                If first Then
                    For i = 0 To r.FieldCount - 1
                        res.Names.Add(r.GetName(i))
                        decl.Add(r.GetDataTypeName(i))
                    Next
                    first = False
                End If
                If Not has Then Exit While
                Dim row(r.FieldCount - 1) As Object
                For i = 0 To r.FieldCount - 1
                    row(i) = If(r.IsDBNull(i), Nothing, r.GetValue(i))
                Next
                res.Rows.Add(row)
            End While
        End Using
        Dim hints As New List(Of String)
        Dim parts As New List(Of QuerySpecification)
        If q IsNot Nothing Then Branches(q, parts)
        For i = 0 To res.Names.Count - 1
            Dim idx = i
            Dim elems = parts.Select(Function(b) Aligned(b, idx, res.Names.Count)).ToList()
            hints.Add(elems.Where(Function(se) se IsNot Nothing).Select(Function(se) tr.StaticType(se.Expression)).Where(Function(t) t IsNot Nothing).OrderByDescending(Function(t) Rank(t)).FirstOrDefault())
            Dim first = elems.FirstOrDefault()
            If first IsNot Nothing AndAlso first.ColumnName Is Nothing AndAlso Not TypeOf first.Expression Is ColumnReferenceExpression Then res.Names(i) = ""
        Next
        For i = 0 To res.Names.Count - 1
            Dim t = If(i < hints.Count, hints(i), Nothing)
            Dim d = decl(i)
            Dim generic = {"INTEGER", "REAL", "TEXT", "BLOB"}.Contains(d)
            If t Is Nothing Then
                For Each tb In tr.Tables
                    Dim cols = Columns(tb)
                    Dim full As String = Nothing
                    If cols IsNot Nothing AndAlso cols.TryGetValue(res.Names(i), full) AndAlso full IsNot Nothing AndAlso (generic OrElse KindOf(full) = KindOf(d)) Then t = full : Exit For
                Next
                If t Is Nothing AndAlso Not generic Then t = d
            End If
            If t Is Nothing Then t = ValueType(res.Rows, i)
            res.Types.Add(t)
            Dim k = KindOf(t)
            For Each row In res.Rows
                row(i) = Coerce(row(i), k, t)
            Next
        Next
        Return res
    End Function

    Private Shared Function ValueType(rows As List(Of Object()), i As Integer) As String
        Dim seen = rows.Select(Function(r) r(i)).Where(Function(v) v IsNot Nothing).ToList()
        If seen.Count = 0 Then Return "int"
        If seen.All(Function(v) TypeOf v Is Long) Then Return "int"
        If seen.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then Return "float"
        If seen.All(Function(v) TypeOf v Is Byte()) Then Return "varbinary(max)"
        If seen.All(Function(v) TypeOf v Is String AndAlso IsCanonicalDate(CStr(v))) Then Return "datetime"
        Return "nvarchar"
    End Function

    Private Sub Send(res As Result)
        Dim cols As New List(Of ResultCol)
        For i = 0 To res.Names.Count - 1
            Dim t = res.Types(i), k = KindOf(t)
            Dim c As New ResultCol With {.Name = res.Names(i), .Kind = k, .Scale = ScaleOf(t)}
            Dim idx = i
            Dim vals = res.Rows.Select(Function(r) r(idx)).Where(Function(v) v IsNot Nothing).ToList()
            Select Case k
                Case ColKind.Int, ColKind.SmallInt, ColKind.TinyInt
                    Dim lim = If(k = ColKind.Int, Integer.MaxValue, If(k = ColKind.SmallInt, Short.MaxValue, 255))
                    If vals.Any(Function(v) CLng(v) > lim OrElse CLng(v) < If(k = ColKind.TinyInt, 0, -lim - 1)) Then c.Kind = ColKind.BigInt
                Case ColKind.NVarChar : c.Max = t.ToLowerInvariant().Contains("max") OrElse t.ToLowerInvariant().Contains("text") OrElse vals.Any(Function(v) CStr(v).Length > 4000)
                Case ColKind.Binary : c.Max = True
                Case ColKind.Dec
                    If Not t.Contains("("c) AndAlso Not t.ToLowerInvariant().Contains("money") Then c.Scale = vals.Select(Function(v) CInt((Decimal.GetBits(CDec(v))(3) >> 16) And &HFF)).DefaultIfEmpty(0).Max()
            End Select
            cols.Add(c)
        Next
        w.ColMetadata(cols)
        For Each row In res.Rows
            w.Row(cols, row)
        Next
        LastRowCount = res.Rows.Count
        Done(&H10, &HC1, res.Rows.Count)
    End Sub

    ' ---- INSERT / UPDATE / DELETE ----
    Private Sub RunDml(st As TSqlStatement, sc As Scope)
        Dim tr As New Translator(Me, st, sc.Vars)
        Dim sql As String, curCmd As Integer, target As String = Nothing
        If TypeOf st Is InsertStatement Then
            Dim spec = DirectCast(st, InsertStatement).InsertSpecification
            target = tr.TableName(DirectCast(spec.Target, NamedTableReference).SchemaObject)
            RequireTable(target)
            Dim cols = Columns(target)
            Dim names As List(Of String)
            If spec.Columns.Count > 0 Then
                names = spec.Columns.Select(Function(c) c.MultiPartIdentifier.Identifiers.Last().Value).ToList()
            Else
                Dim ident = Identity(target).Col
                names = cols.Keys.Where(Function(c) Not String.Equals(c, ident, StringComparison.OrdinalIgnoreCase)).ToList()
            End If
            Dim isDate = names.Select(Function(cn) cols.ContainsKey(cn) AndAlso Translator.IsDate(cols(cn))).ToList()
            sql = tr.Emit(DirectCast(st, InsertStatement).WithCtesAndXmlNamespaces) & $" INSERT INTO {Translator.Quote(target)} ({String.Join(", ", names.Select(Function(cn) Translator.Quote(cn)))}) "
            Select Case True
                Case TypeOf spec.InsertSource Is ValuesInsertSource
                    Dim rows = DirectCast(spec.InsertSource, ValuesInsertSource).RowValues
                    For Each rv In rows
                        For k = 0 To rv.ColumnValues.Count - 1
                            If k < isDate.Count AndAlso isDate(k) Then tr.AddWrap(rv.ColumnValues(k))
                        Next
                    Next
                    sql &= "VALUES " & String.Join(", ", rows.Select(Function(rv) "(" & String.Join(", ", rv.ColumnValues.Select(Function(v) If(TypeOf v Is DefaultLiteral, "NULL", tr.Emit(v)))) & ")"))
                Case TypeOf spec.InsertSource Is SelectInsertSource
                    Dim q = DirectCast(spec.InsertSource, SelectInsertSource).Select
                    Dim qs = TryCast(q, QuerySpecification)
                    If qs IsNot Nothing Then
                        For k = 0 To Math.Min(qs.SelectElements.Count, isDate.Count) - 1
                            If isDate(k) AndAlso TypeOf qs.SelectElements(k) Is SelectScalarExpression Then tr.AddWrap(DirectCast(qs.SelectElements(k), SelectScalarExpression).Expression)
                        Next
                    End If
                    sql &= tr.Emit(q)
                Case Else
                    Throw New SqlError(40000, "INSERT … EXEC is not supported by this server.")
            End Select
            curCmd = &HC3
        ElseIf TypeOf st Is UpdateStatement Then
            Dim spec = DirectCast(st, UpdateStatement).UpdateSpecification
            Dim nt = TryCast(spec.Target, NamedTableReference)
            If nt IsNot Nothing Then
                target = tr.TableName(nt.SchemaObject)
                RequireTable(target)
                Dim cols = Columns(target)
                For Each sc2 In spec.SetClauses.OfType(Of AssignmentSetClause)()
                    Dim ct As String = Nothing
                    If sc2.Column IsNot Nothing AndAlso cols.TryGetValue(sc2.Column.MultiPartIdentifier.Identifiers.Last().Value, ct) AndAlso Translator.IsDate(ct) Then tr.AddWrap(sc2.NewValue)
                Next
            End If
            sql = tr.Emit(st)
            curCmd = &HC5
        Else
            Dim spec = DirectCast(st, DeleteStatement).DeleteSpecification
            target = tr.TableName(DirectCast(spec.Target, NamedTableReference).SchemaObject)
            RequireTable(target)
            sql = $"DELETE FROM {Translator.Quote(target)} " & If(spec.WhereClause Is Nothing, "", tr.Emit(spec.WhereClause))
            curCmd = &HC4
        End If
        Dim n As Integer
        Using cmd = Command(sql, sc.Vars)
            n = cmd.ExecuteNonQuery()
        End Using
        If curCmd = &HC3 AndAlso n > 0 AndAlso Identity(target).Col IsNot Nothing Then
            Using cmd = conn.CreateCommand()
                cmd.CommandText = "SELECT last_insert_rowid()"
                ScopeIdentity = CDec(CLng(cmd.ExecuteScalar()))
            End Using
        End If
        LastRowCount = n
        Done(&H10, curCmd, n)
    End Sub

    ' ---- DDL ----
    Private Function ColumnSql(cd As ColumnDefinition, tr As Translator, forAlter As Boolean, ByRef identityCol As String, Optional ByRef lateDefault As String = Nothing) As String
        Dim type = Translator.TypeText(cd.DataType)
        Dim name = cd.ColumnIdentifier.Value
        If cd.IdentityOptions IsNot Nothing Then
            identityCol = name
            Return Translator.Quote(name) & " INTEGER PRIMARY KEY AUTOINCREMENT"
        End If
        Dim s = Translator.Quote(name) & " " & type.Replace("(max)", " max")
        If Translator.IsText(type) Then s &= " COLLATE TSQLCI"
        Dim dflt = cd.DefaultConstraint?.Expression
        For Each c In cd.Constraints
            Select Case True
                Case TypeOf c Is NullableConstraintDefinition
                    If Not DirectCast(c, NullableConstraintDefinition).Nullable AndAlso Not forAlter Then s &= " NOT NULL"
                Case TypeOf c Is UniqueConstraintDefinition
                    s &= If(DirectCast(c, UniqueConstraintDefinition).IsPrimaryKey, " PRIMARY KEY", " UNIQUE")
                Case TypeOf c Is DefaultConstraintDefinition
                    dflt = DirectCast(c, DefaultConstraintDefinition).Expression
            End Select
        Next
        If dflt IsNot Nothing Then
            Dim e = tr.Emit(dflt)
            If forAlter Then
                Dim lit = e.Replace(" COLLATE TSQLCI", "").Trim().Trim("("c, ")"c).Trim()
                If lit.StartsWith("strftime") Then lateDefault = "(" & e & ")" : Return s
                s &= " DEFAULT " & lit
            Else
                s &= " DEFAULT (" & e & ")"
            End If
        End If
        Return s
    End Function

    Private Sub CreateTable(st As CreateTableStatement, sc As Scope)
        Dim tr As New Translator(Me, st, sc.Vars)
        Dim name = st.SchemaObjectName.BaseIdentifier.Value
        If Columns(name) IsNot Nothing Then Throw New SqlError(2714, $"There is already an object named '{name}' in the database.")
        Dim identityCol As String = Nothing
        Dim defs As New List(Of String)
        For Each cd In st.Definition.ColumnDefinitions
            defs.Add(ColumnSql(cd, tr, False, identityCol))
        Next
        If identityCol IsNot Nothing Then
            For i = 0 To defs.Count - 1
                If Not defs(i).StartsWith(Translator.Quote(identityCol) & " ") Then defs(i) = defs(i).Replace(" PRIMARY KEY", " UNIQUE")
            Next
        End If
        For Each c In st.Definition.TableConstraints.OfType(Of UniqueConstraintDefinition)()
            Dim cols = c.Columns.Select(Function(x) x.Column.MultiPartIdentifier.Identifiers.Last().Value).ToList()
            If identityCol IsNot Nothing AndAlso cols.Count = 1 AndAlso String.Equals(cols(0), identityCol, StringComparison.OrdinalIgnoreCase) Then Continue For
            defs.Add(If(c.IsPrimaryKey AndAlso identityCol Is Nothing, "PRIMARY KEY", "UNIQUE") & " (" & String.Join(", ", cols.Select(Function(x) Translator.Quote(x))) & ")")
        Next
        Exec($"CREATE TABLE {Translator.Quote(name)} ({String.Join(", ", defs)})")
        If identityCol IsNot Nothing Then
            Using cmd = conn.CreateCommand()
                cmd.CommandText = "INSERT OR REPLACE INTO __identity(tbl, col, type) VALUES (@t, @c, @y)"
                cmd.Parameters.AddWithValue("@t", name) : cmd.Parameters.AddWithValue("@c", identityCol)
                cmd.Parameters.AddWithValue("@y", Translator.TypeText(st.Definition.ColumnDefinitions.First(Function(c) c.IdentityOptions IsNot Nothing).DataType))
                cmd.ExecuteNonQuery()
            End Using
        End If
        SchemaChanged()
    End Sub

    Private Sub AlterTableAdd(st As AlterTableAddTableElementStatement, sc As Scope)
        Dim tr As New Translator(Me, st, sc.Vars)
        Dim name = tr.TableName(st.SchemaObjectName)
        RequireTable(name)
        For Each cd In st.Definition.ColumnDefinitions
            If Columns(name).ContainsKey(cd.ColumnIdentifier.Value) Then Throw New SqlError(2705, $"Column names in each table must be unique. Column name '{cd.ColumnIdentifier.Value}' in table '{name}' is specified more than once.")
            Dim late As String = Nothing
            Exec($"ALTER TABLE {Translator.Quote(name)} ADD COLUMN {ColumnSql(cd, tr, True, Nothing, late)}")
            If late IsNot Nothing Then
                ' SQLite cannot add a column whose default is not constant: a trigger fills it in instead.
                Dim col = Translator.Quote(cd.ColumnIdentifier.Value)
                Exec($"CREATE TRIGGER {Translator.Quote(name & "__" & cd.ColumnIdentifier.Value & "__default")} AFTER INSERT ON {Translator.Quote(name)} WHEN NEW.{col} IS NULL " &
                     $"BEGIN UPDATE {Translator.Quote(name)} SET {col} = {late} WHERE rowid = NEW.rowid; END")
            End If
            SchemaChanged()
        Next
    End Sub

    Private Sub DropObjects(st As DropObjectsStatement)
        For Each o In st.Objects
            Dim name = o.BaseIdentifier.Value
            Dim exists As Boolean
            If TypeOf st Is DropProcedureStatement Then
                Using cmd = conn.CreateCommand()
                    cmd.CommandText = "DELETE FROM __procs WHERE name = @n"
                    cmd.Parameters.AddWithValue("@n", name)
                    exists = cmd.ExecuteNonQuery() > 0
                End Using
            Else
                Dim kind = If(TypeOf st Is DropViewStatement, "view", "table")
                Using cmd = conn.CreateCommand()
                    cmd.CommandText = "SELECT name FROM sqlite_master WHERE type = @k AND name = @n COLLATE NOCASE"
                    cmd.Parameters.AddWithValue("@k", kind) : cmd.Parameters.AddWithValue("@n", name)
                    Dim real = cmd.ExecuteScalar()
                    exists = real IsNot Nothing
                    If exists Then Exec($"DROP {kind.ToUpperInvariant()} {Translator.Quote(CStr(real))}; DELETE FROM __identity WHERE tbl = {Translator.Lit(CStr(real))}")
                End Using
                SchemaChanged()
            End If
            If Not exists AndAlso Not st.IsIfExists Then Throw New SqlError(3701, $"Cannot drop the object '{name}', because it does not exist or you do not have permission.")
        Next
    End Sub

    Private Sub Backup(st As BackupDatabaseStatement, sc As Scope)
        Dim db = If(st.DatabaseName.Identifier IsNot Nothing, st.DatabaseName.Identifier.Value, CStr(Eval(st.DatabaseName.ValueExpression, sc)))
        If Not DbExists(db) Then Throw New SqlError(911, $"Database '{db}' does not exist.")
        Dim dev = st.Devices.FirstOrDefault()
        If dev Is Nothing OrElse dev.PhysicalDevice Is Nothing Then Throw New SqlError(3201, "BACKUP DATABASE needs TO DISK = N'file'.")
        Dim file = CStr(Eval(dev.PhysicalDevice, sc))
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Using c = OpenDb(DbName(db)), cmd = c.CreateCommand()
            cmd.CommandText = "VACUUM INTO @f"
            cmd.Parameters.AddWithValue("@f", file)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' ---- procedures ----
    Private Sub RunExecute(st As ExecuteStatement, sc As Scope)
        Dim ent = st.ExecuteSpecification.ExecutableEntity
        If TypeOf ent Is ExecutableStringList Then
            Dim text = String.Concat(DirectCast(ent, ExecutableStringList).Strings.Select(Function(x) AsText(Eval(x, sc))))
            RunText(text, New Scope() With {.Depth = sc.Depth + 1})
            Return
        End If
        Dim pr = DirectCast(ent, ExecutableProcedureReference)
        Dim name = pr.ProcedureReference.ProcedureReference.Name.BaseIdentifier.Value
        Dim args = pr.Parameters.Select(Function(p) (If(p.Variable Is Nothing, CStr(Nothing), p.Variable.Name.TrimStart("@"c)),
                                                     New SqlVar(Nothing, Eval(p.ParameterValue, sc)))).ToList()
        Dim saved = doneToken
        RunProcedure(name, args, sc.Depth + 1)
        doneToken = saved
        w.U8(&H79) : w.I32(0)
        w.Done(&HFE, 1, &HE0, 0)
    End Sub

    Private Sub RunProcedure(name As String, args As List(Of (Name As String, Var As SqlVar)), depth As Integer)
        If depth > 32 Then Throw New SqlError(217, "Maximum stored procedure nesting level exceeded (limit 32).")
        Dim body As String
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT body FROM __procs WHERE name = @n"
            cmd.Parameters.AddWithValue("@n", name)
            body = TryCast(cmd.ExecuteScalar(), String)
        End Using
        If body Is Nothing Then Throw New SqlError(2812, $"Could not find stored procedure '{name}'.")
        Dim errors As IList(Of ParseError) = Nothing
        Dim script = DirectCast(New TSql160Parser(True).Parse(New StringReader(body), errors), TSqlScript)
        Dim proc = DirectCast(script.Batches(0).Statements(0), ProcedureStatementBody)
        Dim sc As New Scope() With {.Depth = depth}
        For i = 0 To proc.Parameters.Count - 1
            Dim p = proc.Parameters(i)
            Dim pname = p.VariableName.Value.TrimStart("@"c)
            Dim type = Translator.TypeText(p.DataType)
            Dim arg = args.FirstOrDefault(Function(a) String.Equals(a.Name, pname, StringComparison.OrdinalIgnoreCase))
            If arg.Var Is Nothing AndAlso i < args.Count AndAlso args(i).Name Is Nothing Then arg = args(i)
            Dim value As Object
            If arg.Var IsNot Nothing Then
                value = arg.Var.Value
            ElseIf p.Value IsNot Nothing Then
                value = Eval(p.Value, sc)
            Else
                Throw New SqlError(201, $"Procedure or function '{name}' expects parameter '@{pname}', which was not supplied.")
            End If
            sc.Vars(pname) = New SqlVar(type, ToVarType(value, type))
        Next
        doneToken = &HFF
        For Each s2 In proc.StatementList.Statements
            Run(s2, sc)
        Next
    End Sub
End Class
