' Stand-in for Microsoft SQL Server, written for this project's tests and runs.
' Opening a database's SQLite file, and the T-SQL functions, collation and LIKE registered on it.
Imports System.Collections.Concurrent
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Module SqlFunctions
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly LikeCache As New ConcurrentDictionary(Of String, Regex)
    Private ReadOnly DateRx As New Regex("^\s*(\d{4})(?:([-/.])(\d{1,2})\2(\d{1,2})|(\d{2})(\d{2}))(?:(?:\s+|T)(\d{1,2}):(\d{1,2})(?::(\d{1,2})(?:\.(\d{1,7}))?)?\s*(AM|PM)?)?\s*$", RegexOptions.IgnoreCase)
    Private ReadOnly CanonicalRx As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$")
    Public Const DateFormat = "yyyy-MM-dd HH:mm:ss.fff"
    Public Const NowSql = "strftime('%Y-%m-%d %H:%M:%f','now','localtime')"

    ''' <summary>Opens a database's file with the T-SQL functions, collation and system views in place.</summary>
    Function OpenDb(name As String) As SqliteConnection
        Dim c As New SqliteConnection("Data Source=" & DbPath(name) & ";Default Timeout=30;Pooling=False")
        c.Open()
        ' TSQLCI compares ordinally after case folding and trimming trailing spaces, so accented
        ' letters and punctuation sort differently than under SQL Server's culture-aware
        ' case-insensitive collations.
        c.CreateCollation("TSQLCI", Function(a As String, b As String) String.Compare(a.TrimEnd(" "c), b.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase))
        c.CreateFunction("like", Function(pattern As Object, value As Object) As Object
                                     If IsNull(pattern) OrElse IsNull(value) Then Return Nothing
                                     Return If(TsqlLike(AsText(value), AsText(pattern)), 1L, 0L)
                                 End Function, True)
        c.CreateFunction("replace", Function(s As Object, find As Object, repl As Object) As Object
                                        If IsNull(s) OrElse IsNull(find) OrElse IsNull(repl) Then Return Nothing
                                        If AsText(find) = "" Then Return AsText(s)
                                        Return AsText(s).Replace(AsText(find), AsText(repl), StringComparison.OrdinalIgnoreCase)
                                    End Function, True)
        c.CreateFunction("reverse", Function(x As Object) As Object
                                        Return If(IsNull(x), Nothing, New String(AsText(x).Reverse().ToArray()))
                                    End Function, True)
        c.CreateFunction("tsqldate", Function(x As Object) As Object
                                         Dim d As DateTime
                                         If TypeOf x Is String AndAlso ParseDate(CStr(x), d) Then Return d.ToString(DateFormat, Inv)
                                         Return If(IsNull(x), Nothing, x)
                                     End Function, True)
        c.CreateFunction("tsql_datediff", Function(part As String, a As Object, b As Object) As Object
                                              Dim x, y As DateTime
                                              If Not ToDate(a, x) OrElse Not ToDate(b, y) Then Return Nothing
                                              Return DateDiff(part, x, y)
                                          End Function, True)
        c.CreateFunction("tsql_dateadd", Function(part As String, n As Object, a As Object) As Object
                                             Dim x As DateTime
                                             If IsNull(n) OrElse Not ToDate(a, x) Then Return Nothing
                                             Return DateAdd(part, Convert.ToDouble(n, Inv), x).ToString(DateFormat, Inv)
                                         End Function, True)
        c.CreateFunction("tsql_datepart", Function(part As String, a As Object) As Object
                                              Dim x As DateTime
                                              If Not ToDate(a, x) Then Return Nothing
                                              Return DatePart(part, x)
                                          End Function, True)
        c.CreateFunction("tsql_convert", Function(type As String, x As Object, style As Object) As Object
                                             Return TsqlConvert(type, x, style)
                                         End Function, True)
        ' tsql_objid returns a hash for any name, even one naming no object, where SQL Server's
        ' OBJECT_ID returns NULL.
        c.CreateFunction("tsql_objid", Function(n As String) As Object
                                           Return ObjectId(n)
                                       End Function, True)
        c.CreateFunction("tsql_div", Function(a As Object, b As Object) As Object
                                         If IsNull(a) OrElse IsNull(b) Then Return Nothing
                                         If TypeOf a Is String OrElse TypeOf b Is String Then
                                             a = Convert.ToDouble(a, Inv) : b = Convert.ToDouble(b, Inv)
                                         End If
                                         ' Division by zero raises a plain
                                         ' InvalidOperationException that carries no SQL error
                                         ' number, while SQL Server raises error 8134 with this
                                         ' message.
                                         If Convert.ToDouble(b, Inv) = 0 Then Throw New InvalidOperationException("Divide by zero error encountered.")
                                         If TypeOf a Is Long AndAlso TypeOf b Is Long Then Return CLng(a) \ CLng(b)
                                         Return Convert.ToDouble(a, Inv) / Convert.ToDouble(b, Inv)
                                     End Function, True)
        c.CreateFunction("tsql_newid", Function() Guid.NewGuid().ToString().ToUpperInvariant())
        Using cmd = c.CreateCommand()
            cmd.CommandText = "PRAGMA busy_timeout=30000; PRAGMA journal_mode=WAL;
CREATE TABLE IF NOT EXISTS __procs(name TEXT PRIMARY KEY COLLATE NOCASE, body TEXT);
CREATE TABLE IF NOT EXISTS __identity(tbl TEXT PRIMARY KEY COLLATE NOCASE, col TEXT, type TEXT);
CREATE TEMP VIEW sysobjects AS
 SELECT tsql_objid(name) AS id, name, CASE type WHEN 'table' THEN 'U' ELSE 'V' END AS xtype, CASE type WHEN 'table' THEN 'U' ELSE 'V' END AS type, 1 AS uid, 0 AS parent_obj
 FROM main.sqlite_master WHERE type IN ('table','view') AND substr(name,1,7) <> 'sqlite_' AND substr(name,1,2) <> '__'
 UNION ALL SELECT tsql_objid(name), name, 'P', 'P', 1, 0 FROM main.__procs;
CREATE TEMP VIEW information_schema_tables AS
 SELECT 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, CASE type WHEN 'table' THEN 'BASE TABLE' ELSE 'VIEW' END AS TABLE_TYPE
 FROM main.sqlite_master WHERE type IN ('table','view') AND substr(name,1,7) <> 'sqlite_' AND substr(name,1,2) <> '__';
CREATE TEMP VIEW information_schema_columns AS
 SELECT 'dbo' AS TABLE_SCHEMA, m.name AS TABLE_NAME, p.name AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION,
  lower(CASE WHEN instr(p.type,'(') > 0 THEN substr(p.type,1,instr(p.type,'(')-1) ELSE p.type END) AS DATA_TYPE,
  CASE p.""notnull"" WHEN 1 THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, p.dflt_value AS COLUMN_DEFAULT
 FROM main.sqlite_master m JOIN pragma_table_info(m.name) p
 WHERE m.type IN ('table','view') AND substr(m.name,1,7) <> 'sqlite_' AND substr(m.name,1,2) <> '__';
CREATE TEMP TABLE sysdatabases(name TEXT COLLATE NOCASE, dbid INTEGER);"
            cmd.ExecuteNonQuery()
        End Using
        Return c
    End Function

    Function IsNull(x As Object) As Boolean
        Return x Is Nothing OrElse TypeOf x Is DBNull
    End Function

    Function AsText(x As Object) As String
        If TypeOf x Is Double Then Return CDbl(x).ToString("R", Inv)
        If TypeOf x Is Byte() Then Return Encoding.UTF8.GetString(DirectCast(x, Byte()))
        Return Convert.ToString(x, Inv)
    End Function

    Function ObjectId(name As String) As Long
        Dim h As UInteger = 2166136261UI
        For Each ch In name.ToLowerInvariant()
            h = CUInt((CULng(h Xor AscW(ch)) * 16777619UL) And &HFFFFFFFFUL)
        Next
        Return (h And &H3FFFFFFF) + 1000
    End Function

    ''' <summary>T-SQL LIKE: %, _, [abc], [a-z], [^a]; case-insensitive; trailing spaces of the value ignored.</summary>
    Function TsqlLike(value As String, pattern As String) As Boolean
        Dim rx = LikeCache.GetOrAdd(pattern, Function(p)
                                                 Dim sb As New StringBuilder("^")
                                                 Dim i = 0
                                                 While i < p.Length
                                                     Dim ch = p(i)
                                                     If ch = "%"c Then
                                                         sb.Append(".*")
                                                     ElseIf ch = "_"c Then
                                                         sb.Append(".")
                                                     ElseIf ch = "["c AndAlso p.IndexOf("]"c, i + 1) > i + 1 Then
                                                         Dim j = p.IndexOf("]"c, i + 1)
                                                         Dim body = p.Substring(i + 1, j - i - 1)
                                                         Dim neg = body.StartsWith("^")
                                                         If neg Then body = body.Substring(1)
                                                         sb.Append("[").Append(If(neg, "^", "")).Append(body.Replace("\", "\\").Replace("[", "\[")).Append("]")
                                                         i = j
                                                     Else
                                                         sb.Append(Regex.Escape(ch.ToString()))
                                                     End If
                                                     i += 1
                                                 End While
                                                 Return New Regex(sb.Append("$").ToString(), RegexOptions.IgnoreCase Or RegexOptions.Singleline Or RegexOptions.CultureInvariant)
                                             End Function)
        Return rx.IsMatch(value) OrElse rx.IsMatch(value.TrimEnd(" "c))
    End Function

    ''' <summary>Parses the date forms the program writes: yyyyMMdd, yyyy-M-d, yyyy/M/d, yyyy.M.d, optionally with a time.</summary>
    Function ParseDate(s As String, ByRef d As DateTime) As Boolean
        Dim m = DateRx.Match(s)
        If Not m.Success Then Return False
        Try
            Dim y = Integer.Parse(m.Groups(1).Value)
            Dim mo = Integer.Parse(If(m.Groups(3).Success, m.Groups(3).Value, m.Groups(5).Value))
            Dim dd = Integer.Parse(If(m.Groups(4).Success, m.Groups(4).Value, m.Groups(6).Value))
            d = New DateTime(y, mo, dd)
            If m.Groups(7).Success Then
                Dim h = Integer.Parse(m.Groups(7).Value)
                If m.Groups(11).Success Then
                    If m.Groups(11).Value.ToUpperInvariant() = "PM" AndAlso h < 12 Then h += 12
                    If m.Groups(11).Value.ToUpperInvariant() = "AM" AndAlso h = 12 Then h = 0
                End If
                d = d.AddHours(h).AddMinutes(Integer.Parse(m.Groups(8).Value))
                If m.Groups(9).Success Then d = d.AddSeconds(Integer.Parse(m.Groups(9).Value))
                If m.Groups(10).Success Then d = d.AddMilliseconds(Math.Round(Double.Parse("0." & m.Groups(10).Value, Inv) * 1000))
            End If
            Return True
        Catch ex As ArgumentOutOfRangeException
            Return False
        End Try
    End Function

    Function IsCanonicalDate(s As String) As Boolean
        Return CanonicalRx.IsMatch(s)
    End Function

    Function ToDate(x As Object, ByRef d As DateTime) As Boolean
        If IsNull(x) Then Return False
        If TypeOf x Is DateTime Then d = CDate(x) : Return True
        Return ParseDate(AsText(x), d)
    End Function

    Function DateDiff(part As String, a As DateTime, b As DateTime) As Long
        Select Case part.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return b.Year - a.Year
            Case "quarter", "qq", "q" : Return (b.Year * 4 + (b.Month - 1) \ 3) - (a.Year * 4 + (a.Month - 1) \ 3)
            Case "month", "mm", "m" : Return (b.Year * 12 + b.Month) - (a.Year * 12 + a.Month)
            Case "week", "wk", "ww" : Return (b.Date.AddDays(-b.DayOfWeek) - a.Date.AddDays(-a.DayOfWeek)).Days \ 7
            Case "hour", "hh" : Return b.Ticks \ TimeSpan.TicksPerHour - a.Ticks \ TimeSpan.TicksPerHour
            Case "minute", "mi", "n" : Return b.Ticks \ TimeSpan.TicksPerMinute - a.Ticks \ TimeSpan.TicksPerMinute
            Case "second", "ss", "s" : Return b.Ticks \ TimeSpan.TicksPerSecond - a.Ticks \ TimeSpan.TicksPerSecond
            Case "millisecond", "ms" : Return b.Ticks \ TimeSpan.TicksPerMillisecond - a.Ticks \ TimeSpan.TicksPerMillisecond
            ' An unrecognised datepart counts day boundaries here, instead of raising an error as
            ' SQL Server does.
            Case Else : Return (b.Date - a.Date).Days
        End Select
    End Function

    Function DateAdd(part As String, n As Double, a As DateTime) As DateTime
        Select Case part.ToLowerInvariant()
            ' CInt rounds a fractional count banker's style (2.7 gives 3), and the hour to
            ' millisecond cases keep the fraction. SQL Server truncates the number first, so 2.7
            ' adds 2.
            Case "year", "yy", "yyyy" : Return a.AddYears(CInt(n))
            Case "quarter", "qq", "q" : Return a.AddMonths(CInt(n) * 3)
            Case "month", "mm", "m" : Return a.AddMonths(CInt(n))
            Case "week", "wk", "ww" : Return a.AddDays(n * 7)
            Case "hour", "hh" : Return a.AddHours(n)
            Case "minute", "mi", "n" : Return a.AddMinutes(n)
            Case "second", "ss", "s" : Return a.AddSeconds(n)
            Case "millisecond", "ms" : Return a.AddMilliseconds(n)
            Case Else : Return a.AddDays(n)
        End Select
    End Function

    Function DatePart(part As String, a As DateTime) As Long
        Select Case part.ToLowerInvariant()
            Case "year", "yy", "yyyy" : Return a.Year
            Case "quarter", "qq", "q" : Return (a.Month - 1) \ 3 + 1
            Case "month", "mm", "m" : Return a.Month
            Case "dayofyear", "dy", "y" : Return a.DayOfYear
            ' Weekday always counts Sunday as 1 and ignores SET DATEFIRST, which SQL Server
            ' honours.
            Case "weekday", "dw" : Return CInt(a.DayOfWeek) + 1
            Case "hour", "hh" : Return a.Hour
            Case "minute", "mi", "n" : Return a.Minute
            Case "second", "ss", "s" : Return a.Second
            Case "millisecond", "ms" : Return a.Millisecond
            ' Every other datepart, including week, iso_week and unknown names, returns the day of
            ' the month here. SQL Server returns the week number for week and rejects unknown
            ' parts.
            Case Else : Return a.Day
        End Select
    End Function

    ''' <summary>CONVERT/CAST: to text (with date styles 112, 121, 120, 23, 111, 102, 108, 101, 103), numbers, dates.</summary>
    Function TsqlConvert(type As String, x As Object, style As Object) As Object
        If IsNull(x) Then Return Nothing
        Dim t = type.ToLowerInvariant()
        Dim baseType = If(t.Contains("("), t.Substring(0, t.IndexOf("("c)), t).Trim()
        Dim len = -1
        Dim lm = Regex.Match(t, "\((\d+)")
        If lm.Success Then len = Integer.Parse(lm.Groups(1).Value)
        Select Case Session.KindOf(baseType)
            Case ColKind.NVarChar
                Dim s = AsText(x)
                Dim d As DateTime
                If TypeOf x Is Double AndAlso CDbl(x) = Math.Floor(CDbl(x)) AndAlso Math.Abs(CDbl(x)) < 1.0E+15 Then s = CLng(x).ToString(Inv)
                If Not IsNull(style) AndAlso ParseDate(s, d) Then
                    Select Case CInt(style)
                        Case 112 : s = d.ToString("yyyyMMdd", Inv)
                        Case 111 : s = d.ToString("yyyy/MM/dd", Inv)
                        Case 102 : s = d.ToString("yyyy.MM.dd", Inv)
                        Case 23 : s = d.ToString("yyyy-MM-dd", Inv)
                        Case 101 : s = d.ToString("MM/dd/yyyy", Inv)
                        Case 103 : s = d.ToString("dd/MM/yyyy", Inv)
                        Case 8, 108 : s = d.ToString("HH:mm:ss", Inv)
                        Case 20, 120 : s = d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
                        Case 126 : s = d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv)
                        ' Any other style, including 0 and 100, yields the yyyy-MM-dd HH:mm:ss.fff
                        ' form, whereas SQL Server gives forms such as 'mon dd yyyy hh:miAM' for
                        ' those styles.
                        Case Else : s = d.ToString(DateFormat, Inv)
                    End Select
                End If
                If len < 0 AndAlso Not t.Contains("max") AndAlso baseType <> "text" AndAlso baseType <> "ntext" Then len = 30
                Return If(len >= 0 AndAlso s.Length > len, s.Substring(0, len), s)
            Case ColKind.Int, ColKind.BigInt, ColKind.SmallInt, ColKind.TinyInt, ColKind.Bit
                Dim v As Decimal
                If TypeOf x Is Long Then Return x
                If TypeOf x Is Double Then Return CLng(Math.Truncate(CDbl(x)))
                ' Text such as '1.5' truncates to 1, and out-of-range values such as 300 for
                ' tinyint pass through. SQL Server raises a conversion or overflow error for
                ' these.
                If Decimal.TryParse(AsText(x).Trim(), NumberStyles.Float, Inv, v) Then Return CLng(Math.Truncate(v))
                Throw New SqlError(245, $"Conversion failed when converting the nvarchar value '{AsText(x)}' to data type {baseType}.")
            Case ColKind.Float, ColKind.Real, ColKind.Dec
                Dim v As Double
                ' Decimal targets come back as Long or Double without rounding to the declared
                ' scale, unlike SQL Server, which rounds to the precision and scale given.
                If TypeOf x Is Long OrElse TypeOf x Is Double Then Return x
                If Double.TryParse(AsText(x).Trim(), NumberStyles.Float, Inv, v) Then Return v
                Throw New SqlError(8114, $"Error converting data type nvarchar to {baseType}.")
            Case ColKind.DateTime
                Dim d As DateTime
                If Not ToDate(x, d) Then Throw New SqlError(241, "Conversion failed when converting date and/or time from character string.")
                If baseType = "date" Then d = d.Date
                ' Milliseconds are kept exactly, whereas SQL Server's datetime rounds them to
                ' increments of .000, .003 or .007 seconds.
                Return d.ToString(DateFormat, Inv)
            Case Else
                Return x
        End Select
    End Function
End Module
