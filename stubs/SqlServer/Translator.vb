' Stand-in for Microsoft SQL Server, written for this project's tests and runs.
' Translates T-SQL fragments (parsed by ScriptDom) to SQLite SQL: the statement's tokens are copied,
' and the fragments that differ between the dialects (TOP, functions, string +, dates, names) are rewritten.
Imports System.Text
Imports Microsoft.SqlServer.TransactSql.ScriptDom

Public Class Translator
    Private ReadOnly s As Session
    Private ReadOnly vars As Dictionary(Of String, SqlVar)
    Private ReadOnly tokens As IList(Of TSqlParserToken)
    Private ReadOnly reg As New Dictionary(Of Integer, List(Of TSqlFragment))
    Private ReadOnly active As New HashSet(Of TSqlFragment)
    Public ReadOnly WrapDate As New HashSet(Of TSqlFragment)
    Public ReadOnly Skip As New HashSet(Of Integer)
    Public ReadOnly Tables As New List(Of String)
    Private ReadOnly scopes As New List(Of (Query As QuerySpecification, Tables As List(Of String)))
    Private ReadOnly aliases As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Private Class Collector
        Inherits TSqlFragmentVisitor
        Public ReadOnly Nodes As New List(Of TSqlFragment)
        Public Overrides Sub Visit(node As TSqlFragment)
            Nodes.Add(node)
        End Sub
    End Class

    Public Sub New(session As Session, root As TSqlFragment, variables As Dictionary(Of String, SqlVar))
        s = session : vars = variables
        tokens = root.ScriptTokenStream
        Dim c As New Collector()
        root.Accept(c)
        For Each n In c.Nodes.OfType(Of NamedTableReference)()
            Dim name = TableName(n.SchemaObject)
            If Not Tables.Contains(name, StringComparer.OrdinalIgnoreCase) Then Tables.Add(name)
            aliases(If(n.Alias IsNot Nothing, n.Alias.Value, n.SchemaObject.BaseIdentifier.Value)) = name
            aliases(n.SchemaObject.BaseIdentifier.Value) = name
        Next
        For Each q In c.Nodes.OfType(Of QuerySpecification)()
            If q.FromClause Is Nothing Then Continue For
            Dim f = q.FromClause
            scopes.Add((q, c.Nodes.OfType(Of NamedTableReference)().Where(Function(n) n.FirstTokenIndex >= f.FirstTokenIndex AndAlso n.LastTokenIndex <= f.LastTokenIndex).Select(Function(n) TableName(n.SchemaObject)).ToList()))
        Next
        For Each n In c.Nodes
            Dim want = False
            Select Case True
                Case TypeOf n Is QuerySpecification : want = DirectCast(n, QuerySpecification).TopRowFilter IsNot Nothing
                Case TypeOf n Is NamedTableReference, TypeOf n Is FunctionCall, TypeOf n Is ConvertCall, TypeOf n Is CastCall,
                     TypeOf n Is GlobalVariableExpression, TypeOf n Is SelectSetVariable, TypeOf n Is LeftFunctionCall,
                     TypeOf n Is RightFunctionCall, TypeOf n Is ParameterlessCall, TypeOf n Is IIfCall
                    want = True
                Case TypeOf n Is BinaryExpression
                    Dim b = DirectCast(n, BinaryExpression)
                    want = b.BinaryExpressionType = BinaryExpressionType.Divide OrElse
                        (b.BinaryExpressionType = BinaryExpressionType.Add AndAlso (IsText(StaticType(b.FirstExpression)) OrElse IsText(StaticType(b.SecondExpression))))
                Case TypeOf n Is ColumnReferenceExpression
                    Dim ids = DirectCast(n, ColumnReferenceExpression).MultiPartIdentifier
                    want = ids IsNot Nothing AndAlso ids.Count > 2
                Case TypeOf n Is BooleanComparisonExpression
                    Dim b = DirectCast(n, BooleanComparisonExpression)
                    If IsDateColumn(b.FirstExpression) Then AddWrap(b.SecondExpression)
                    If IsDateColumn(b.SecondExpression) Then AddWrap(b.FirstExpression)
                Case TypeOf n Is BooleanTernaryExpression
                    Dim b = DirectCast(n, BooleanTernaryExpression)
                    If IsDateColumn(b.FirstExpression) Then AddWrap(b.SecondExpression) : AddWrap(b.ThirdExpression)
            End Select
            If want Then Register(n)
        Next
    End Sub

    Private Sub Register(f As TSqlFragment)
        If f.FirstTokenIndex < 0 Then Return
        Dim l As List(Of TSqlFragment) = Nothing
        If Not reg.TryGetValue(f.FirstTokenIndex, l) Then l = New List(Of TSqlFragment) : reg(f.FirstTokenIndex) = l
        If Not l.Contains(f) Then l.Add(f)
    End Sub

    ''' <summary>Marks an expression to be normalised to the canonical date text (it is compared with or stored into a datetime column).</summary>
    Public Sub AddWrap(e As TSqlFragment)
        If e Is Nothing OrElse TypeOf e Is ColumnReferenceExpression OrElse TypeOf e Is NullLiteral Then Return
        If TypeOf e Is FunctionCall AndAlso DirectCast(e, FunctionCall).FunctionName.Value.ToLowerInvariant() = "getdate" Then Return
        WrapDate.Add(e) : Register(e)
    End Sub

    Public Function Emit(f As TSqlFragment) As String
        If f Is Nothing Then Return ""
        Return EmitRange(f.FirstTokenIndex, f.LastTokenIndex)
    End Function

    Public Function EmitRange(a As Integer, b As Integer) As String
        Dim sb As New StringBuilder()
        Dim i = a
        While i <= b
            If Skip.Contains(i) Then i += 1 : Continue While
            Dim pick As TSqlFragment = Nothing
            Dim l As List(Of TSqlFragment) = Nothing
            If reg.TryGetValue(i, l) Then
                For Each f In l
                    If f.LastTokenIndex <= b AndAlso Not active.Contains(f) AndAlso (pick Is Nothing OrElse f.LastTokenIndex > pick.LastTokenIndex) Then pick = f
                Next
            End If
            If pick IsNot Nothing Then
                active.Add(pick)
                Append(sb, Rewrite(pick))
                active.Remove(pick)
                i = pick.LastTokenIndex + 1
            Else
                Append(sb, TokenText(tokens(i)))
                i += 1
            End If
        End While
        Return sb.ToString()
    End Function

    Private Shared Function IsWordChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c
    End Function

    Private Shared Sub Append(sb As StringBuilder, t As String)
        If t = "" Then Return
        If t = " " Then
            If sb.Length > 0 AndAlso sb(sb.Length - 1) <> " "c Then sb.Append(" "c)
            Return
        End If
        If sb.Length > 0 AndAlso IsWordChar(sb(sb.Length - 1)) AndAlso IsWordChar(t(0)) Then sb.Append(" "c)
        sb.Append(t)
    End Sub

    Private Shared Function TokenText(t As TSqlParserToken) As String
        Select Case t.TokenType
            Case TSqlTokenType.WhiteSpace, TSqlTokenType.SingleLineComment, TSqlTokenType.MultilineComment : Return " "
            ' string literals compare as SQL Server's default collation does: case-insensitive, trailing spaces ignored
            Case TSqlTokenType.UnicodeStringLiteral : Return t.Text.Substring(1) & " COLLATE TSQLCI"
            Case TSqlTokenType.AsciiStringLiteral : Return t.Text & " COLLATE TSQLCI"
            Case TSqlTokenType.Variable : Return t.Text.ToLowerInvariant()
            Case TSqlTokenType.EndOfFile : Return ""
            Case TSqlTokenType.HexLiteral
                Dim h = t.Text.Substring(2)
                Return "X'" & If(h.Length Mod 2 = 1, "0", "") & h & "'"
        End Select
        Return t.Text
    End Function

    Public Shared Function Quote(name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    Public Shared Function Lit(v As String) As String
        Return "'" & v.Replace("'", "''") & "'"
    End Function

    ''' <summary>The SQLite name of a table: schema and database parts dropped; system catalog names mapped.</summary>
    Public Function TableName(n As SchemaObjectName) As String
        Dim b = n.BaseIdentifier.Value
        Dim schema = If(n.SchemaIdentifier Is Nothing, "", n.SchemaIdentifier.Value.ToLowerInvariant())
        If schema = "information_schema" Then Return "information_schema_" & b.ToLowerInvariant()
        If schema = "sys" AndAlso (b.ToLowerInvariant() = "objects" OrElse b.ToLowerInvariant() = "tables") Then Return "sysobjects"
        If b.ToLowerInvariant() = "sysdatabases" OrElse (schema = "sys" AndAlso b.ToLowerInvariant() = "databases") Then s.RefreshSysDatabases() : Return "sysdatabases"
        Return b
    End Function

    Private Function Args(f As FunctionCall) As String
        Return String.Join(", ", f.Parameters.Select(Function(p) Emit(p)))
    End Function

    Private Function Rewrite(f As TSqlFragment) As String
        Dim r = Core(f)
        If WrapDate.Contains(f) Then r = "tsqldate(" & r & ")"
        Return r
    End Function

    Private Function Core(f As TSqlFragment) As String
        Select Case True
            Case TypeOf f Is QuerySpecification
                Dim q = DirectCast(f, QuerySpecification)
                Dim top = q.TopRowFilter
                Dim topStart = top.FirstTokenIndex
                While topStart > q.FirstTokenIndex AndAlso tokens(topStart).TokenType <> TSqlTokenType.Top
                    topStart -= 1
                End While
                Return EmitRange(q.FirstTokenIndex, topStart - 1) & " " & EmitRange(top.LastTokenIndex + 1, q.LastTokenIndex) & " LIMIT " & Emit(top.Expression)
            Case TypeOf f Is NamedTableReference
                Dim n = DirectCast(f, NamedTableReference)
                Return Quote(TableName(n.SchemaObject)) & If(n.Alias IsNot Nothing, " AS " & Quote(n.Alias.Value), "")
            Case TypeOf f Is SelectSetVariable
                Return Emit(DirectCast(f, SelectSetVariable).Expression)
            Case TypeOf f Is ColumnReferenceExpression
                Dim ids = DirectCast(f, ColumnReferenceExpression).MultiPartIdentifier.Identifiers
                Return Quote(ids(ids.Count - 2).Value) & "." & Quote(ids(ids.Count - 1).Value)
            Case TypeOf f Is BinaryExpression
                Dim b = DirectCast(f, BinaryExpression)
                If b.BinaryExpressionType = BinaryExpressionType.Divide Then Return "tsql_div(" & Emit(b.FirstExpression) & ", " & Emit(b.SecondExpression) & ")"
                Return "(" & Emit(b.FirstExpression) & " || " & Emit(b.SecondExpression) & ")"
            Case TypeOf f Is ConvertCall
                Dim c = DirectCast(f, ConvertCall)
                Return "tsql_convert(" & Lit(TypeText(c.DataType)) & ", " & Emit(c.Parameter) & ", " & If(c.Style Is Nothing, "NULL", Emit(c.Style)) & ")"
            Case TypeOf f Is CastCall
                Dim c = DirectCast(f, CastCall)
                Return "tsql_convert(" & Lit(TypeText(c.DataType)) & ", " & Emit(c.Parameter) & ", NULL)"
            Case TypeOf f Is LeftFunctionCall
                Dim p = DirectCast(f, LeftFunctionCall).Parameters
                Return "substr(" & Emit(p(0)) & ", 1, " & Emit(p(1)) & ")"
            Case TypeOf f Is RightFunctionCall
                Dim p = DirectCast(f, RightFunctionCall).Parameters
                Return "substr(" & Emit(p(0)) & ", -(" & Emit(p(1)) & "))"
            Case TypeOf f Is IIfCall
                Dim c = DirectCast(f, IIfCall)
                Return "(CASE WHEN " & Emit(c.Predicate) & " THEN " & Emit(c.ThenExpression) & " ELSE " & Emit(c.ElseExpression) & " END)"
            Case TypeOf f Is ParameterlessCall
                Return If(DirectCast(f, ParameterlessCall).ParameterlessCallType = ParameterlessCallType.CurrentTimestamp, NowSql, Emit(f))
            Case TypeOf f Is GlobalVariableExpression
                Select Case DirectCast(f, GlobalVariableExpression).Name.ToLowerInvariant()
                    Case "@@identity" : Return If(s.ScopeIdentity Is Nothing, "NULL", s.ScopeIdentity.ToString())
                    Case "@@rowcount" : Return s.LastRowCount.ToString()
                    ' @@trancount gives only 1 or 0 here, whereas SQL Server counts each nested
                    ' BEGIN TRANSACTION level.
                    Case "@@trancount" : Return If(s.InTransaction, "1", "0")
                    ' @@spid is one fixed number for every connection here, unlike SQL Server,
                    ' which gives each session its own id.
                    Case "@@spid" : Return "51"
                    ' @@version and @@servername are fixed text here rather than the running
                    ' server's own values.
                    Case "@@version" : Return "'Microsoft SQL Server 2022 (stand-in on SQLite)'"
                    Case "@@servername" : Return "'SOLLEDEX'"
                    ' Any other global variable yields 0 here, whereas SQL Server gives each its
                    ' own value.
                    Case Else : Return "0"
                End Select
            Case TypeOf f Is FunctionCall
                Return RewriteCall(DirectCast(f, FunctionCall))
        End Select
        Return EmitRange(f.FirstTokenIndex, f.LastTokenIndex)
    End Function

    Private Function RewriteCall(f As FunctionCall) As String
        Dim p = f.Parameters
        Select Case f.FunctionName.Value.ToLowerInvariant()
            ' getutcdate yields the same expression as getdate here, whereas SQL Server returns
            ' the current UTC time for it.
            Case "getdate", "sysdatetime", "current_timestamp", "getutcdate" : Return NowSql
            Case "isnull" : Return "ifnull(" & Args(f) & ")"
            Case "datediff" : Return "tsql_datediff(" & Lit(PartName(p(0))) & ", " & Emit(p(1)) & ", " & Emit(p(2)) & ")"
            Case "dateadd" : Return "tsql_dateadd(" & Lit(PartName(p(0))) & ", " & Emit(p(1)) & ", " & Emit(p(2)) & ")"
            Case "datepart" : Return "tsql_datepart(" & Lit(PartName(p(0))) & ", " & Emit(p(1)) & ")"
            Case "year", "month", "day" : Return "tsql_datepart(" & Lit(f.FunctionName.Value.ToLowerInvariant()) & ", " & Emit(p(0)) & ")"
            ' ident_current ignores its table argument here and gives the session's last identity,
            ' whereas SQL Server returns the last identity generated for the named table in any
            ' session.
            Case "scope_identity", "ident_current" : Return If(s.ScopeIdentity Is Nothing, "NULL", s.ScopeIdentity.ToString())
            Case "object_id"
                If TypeOf p(0) Is StringLiteral Then
                    Dim name = DirectCast(p(0), StringLiteral).Value.Split("."c).Last().Trim("["c, "]"c, """"c)
                    Return "(SELECT id FROM sysobjects WHERE name = " & Lit(name) & " COLLATE NOCASE)"
                End If
                Return "tsql_objid(" & Emit(p(0)) & ")"
            Case "objectproperty"
                Dim prop = If(TypeOf p(1) Is StringLiteral, DirectCast(p(1), StringLiteral).Value.ToLowerInvariant(), "")
                ' Only isview and isprocedure are told apart; any other property is tested as
                ' membership of the xtype 'U' objects, whereas SQL Server returns the value of the
                ' property named.
                Dim kind = If(prop = "isview", "V", If(prop = "isprocedure", "P", "U"))
                Return "(" & Emit(p(0)) & " IN (SELECT s__.id FROM sysobjects s__ WHERE s__.xtype = '" & kind & "'))"
            Case "col_length"
                If TypeOf p(0) Is StringLiteral AndAlso TypeOf p(1) Is StringLiteral Then
                    Dim t = DirectCast(p(0), StringLiteral).Value.Split("."c).Last().Trim("["c, "]"c)
                    Dim cols = s.Columns(t)
                    Dim ct As String = Nothing
                    ' A column gives -1 when its type text contains "max" and 8 otherwise, whereas
                    ' SQL Server returns the column's defined length in bytes.
                    If cols IsNot Nothing AndAlso cols.TryGetValue(DirectCast(p(1), StringLiteral).Value, ct) Then Return If(ct IsNot Nothing AndAlso ct.ToLowerInvariant().Contains("max"), "-1", "8")
                End If
                Return "NULL"
            Case "len" : Return "length(rtrim(" & Args(f) & "))"
            ' SQLite's length counts characters for text, whereas SQL Server's datalength counts
            ' bytes, two per nvarchar character.
            Case "datalength" : Return "length(" & Args(f) & ")"
            Case "substring" : Return "substr(" & Args(f) & ")"
            Case "stuff" : Return "(substr(" & Emit(p(0)) & ", 1, " & Emit(p(1)) & " - 1) || " & Emit(p(3)) & " || substr(" & Emit(p(0)) & ", " & Emit(p(1)) & " + " & Emit(p(2)) & "))"
            ' A third charindex argument (the start position) is dropped here, while SQL Server
            ' begins its search there.
            Case "charindex" : Return "instr(" & Emit(p(1)) & ", " & Emit(p(0)) & ")"
            Case "newid" : Return "tsql_newid()"
            Case "db_name" : Return Lit(s.CurrentDb)
            Case "count_big" : Return "count(" & If(f.UniqueRowFilter = UniqueRowFilter.Distinct, "DISTINCT ", "") & Args(f) & ")"
        End Select
        Return EmitRange(f.FirstTokenIndex, f.LastTokenIndex)
    End Function

    Private Function PartName(e As ScalarExpression) As String
        If TypeOf e Is ColumnReferenceExpression Then Return DirectCast(e, ColumnReferenceExpression).MultiPartIdentifier.Identifiers.Last().Value
        If TypeOf e Is StringLiteral Then Return DirectCast(e, StringLiteral).Value
        Return EmitRange(e.FirstTokenIndex, e.LastTokenIndex)
    End Function

    ''' <summary>The text of a data type reference: "nvarchar(50)", "decimal(18,2)", "int".</summary>
    Public Shared Function TypeText(dt As DataTypeReference) As String
        Dim sb As New StringBuilder()
        For i = dt.FirstTokenIndex To dt.LastTokenIndex
            Dim t = dt.ScriptTokenStream(i)
            If t.TokenType = TSqlTokenType.WhiteSpace Then Continue For
            sb.Append(t.Text.Trim("["c, "]"c))
        Next
        Dim r = sb.ToString().ToLowerInvariant()
        If r.StartsWith("dbo.") Then r = r.Substring(4)
        Return r
    End Function

    Public Shared Function IsText(type As String) As Boolean
        Return type IsNot Nothing AndAlso Session.KindOf(type) = ColKind.NVarChar
    End Function

    Public Shared Function IsDate(type As String) As Boolean
        Return type IsNot Nothing AndAlso Session.KindOf(type) = ColKind.DateTime
    End Function

    Private Function IsDateColumn(e As ScalarExpression) As Boolean
        Return TypeOf e Is ColumnReferenceExpression AndAlso IsDate(StaticType(e))
    End Function

    ''' <summary>The declared type of a column referenced in the statement, found through the tables it names.</summary>
    Public Function ColType(c As ColumnReferenceExpression) As String
        If c.MultiPartIdentifier Is Nothing OrElse c.ColumnType <> ColumnType.Regular Then Return Nothing
        Dim ids = c.MultiPartIdentifier.Identifiers
        Dim col = ids.Last().Value
        ' An unqualified name is looked up first in the FROM of the innermost query around it.
        Dim candidates As IEnumerable(Of String) = scopes.Where(Function(x) x.Query.FirstTokenIndex <= c.FirstTokenIndex AndAlso x.Query.LastTokenIndex >= c.LastTokenIndex).
            OrderBy(Function(x) x.Query.LastTokenIndex - x.Query.FirstTokenIndex).SelectMany(Function(x) x.Tables).Concat(Tables)
        If ids.Count >= 2 Then
            Dim t As String = Nothing
            candidates = {If(aliases.TryGetValue(ids(ids.Count - 2).Value, t), t, ids(ids.Count - 2).Value)}
        End If
        For Each t In candidates
            Dim cols = s.Columns(t)
            Dim ct As String = Nothing
            If cols IsNot Nothing AndAlso cols.TryGetValue(col, ct) Then Return ct
        Next
        Return Nothing
    End Function

    ''' <summary>The T-SQL type an expression has, where it can be told without running it (Nothing if unknown).</summary>
    Public Function StaticType(e As ScalarExpression) As String
        Select Case True
            Case e Is Nothing : Return Nothing
            Case TypeOf e Is StringLiteral : Return "nvarchar"
            Case TypeOf e Is IntegerLiteral : Return "int"
            Case TypeOf e Is NumericLiteral : Return "numeric(38," & Math.Max(0, DirectCast(e, NumericLiteral).Value.Length - DirectCast(e, NumericLiteral).Value.IndexOf("."c) - 1) & ")"
            Case TypeOf e Is RealLiteral : Return "float"
            Case TypeOf e Is MoneyLiteral : Return "money"
            Case TypeOf e Is BinaryLiteral : Return "varbinary"
            Case TypeOf e Is ColumnReferenceExpression : Return ColType(DirectCast(e, ColumnReferenceExpression))
            Case TypeOf e Is VariableReference
                Dim v As SqlVar = Nothing
                If vars.TryGetValue(DirectCast(e, VariableReference).Name.TrimStart("@"c), v) Then Return v.Type
                Return Nothing
            Case TypeOf e Is ParenthesisExpression : Return StaticType(DirectCast(e, ParenthesisExpression).Expression)
            Case TypeOf e Is UnaryExpression : Return StaticType(DirectCast(e, UnaryExpression).Expression)
            Case TypeOf e Is ConvertCall : Return TypeText(DirectCast(e, ConvertCall).DataType)
            Case TypeOf e Is CastCall : Return TypeText(DirectCast(e, CastCall).DataType)
            Case TypeOf e Is LeftFunctionCall, TypeOf e Is RightFunctionCall : Return "nvarchar"
            Case TypeOf e Is ParameterlessCall : Return "datetime"
            Case TypeOf e Is GlobalVariableExpression
                Dim n = DirectCast(e, GlobalVariableExpression).Name.ToLowerInvariant()
                Return If(n = "@@identity", "numeric(38,0)", If(n = "@@version" OrElse n = "@@servername", "nvarchar", "int"))
            Case TypeOf e Is ScalarSubquery
                Dim q = TryCast(DirectCast(e, ScalarSubquery).QueryExpression, QuerySpecification)
                If q IsNot Nothing AndAlso q.SelectElements.Count = 1 AndAlso TypeOf q.SelectElements(0) Is SelectScalarExpression Then Return StaticType(DirectCast(q.SelectElements(0), SelectScalarExpression).Expression)
                Return Nothing
            Case TypeOf e Is SimpleCaseExpression, TypeOf e Is SearchedCaseExpression
                Dim c = DirectCast(e, CaseExpression)
                Dim types = If(TypeOf e Is SimpleCaseExpression, DirectCast(e, SimpleCaseExpression).WhenClauses.Select(Function(w) StaticType(w.ThenExpression)),
                               DirectCast(e, SearchedCaseExpression).WhenClauses.Select(Function(w) StaticType(w.ThenExpression))).ToList()
                types.Add(StaticType(c.ElseExpression))
                Return types.FirstOrDefault(Function(t) t IsNot Nothing)
            Case TypeOf e Is CoalesceExpression : Return DirectCast(e, CoalesceExpression).Expressions.Select(Function(x) StaticType(x)).FirstOrDefault(Function(t) t IsNot Nothing)
            Case TypeOf e Is BinaryExpression
                Dim b = DirectCast(e, BinaryExpression)
                Dim t1 = StaticType(b.FirstExpression), t2 = StaticType(b.SecondExpression)
                If b.BinaryExpressionType = BinaryExpressionType.Add AndAlso (IsText(t1) OrElse IsText(t2)) Then Return "nvarchar"
                For Each t In {t1, t2}
                    If t IsNot Nothing AndAlso (Session.KindOf(t) = ColKind.Float OrElse Session.KindOf(t) = ColKind.Real) Then Return "float"
                Next
                For Each t In {t1, t2}
                    If t IsNot Nothing AndAlso Session.KindOf(t) = ColKind.Dec Then Return t
                Next
                Return If(t1, t2)
            Case TypeOf e Is FunctionCall
                Dim f = DirectCast(e, FunctionCall)
                Select Case f.FunctionName.Value.ToLowerInvariant()
                    Case "count", "datediff", "len", "charindex", "datalength", "datepart", "year", "month", "day", "object_id", "col_length", "objectproperty" : Return "int"
                    Case "count_big" : Return "bigint"
                    Case "scope_identity", "ident_current" : Return "numeric(38,0)"
                    Case "getdate", "sysdatetime", "getutcdate", "dateadd" : Return "datetime"
                    Case "newid" : Return "uniqueidentifier"
                    Case "avg"
                        Dim t = StaticType(f.Parameters(0))
                        Return If(t IsNot Nothing AndAlso Session.KindOf(t) = ColKind.Int, "int", If(t, "float"))
                    Case "sum", "max", "min", "abs", "round", "isnull", "coalesce", "floor", "ceiling"
                        Return f.Parameters.Select(Function(x) StaticType(x)).FirstOrDefault(Function(t) t IsNot Nothing)
                    Case "replace", "substring", "stuff", "upper", "lower", "ltrim", "rtrim", "db_name", "str", "space", "reverse" : Return "nvarchar"
                End Select
        End Select
        Return Nothing
    End Function
End Class
