' Stand-in for Microsoft SQL Server, written for this project's tests and runs.
' TDS 7.4 transport: packets, PRELOGIN, LOGIN7, SQL batches, RPC (sp_executesql), transaction
' manager requests, attention; and the writer of response tokens (MS-TDS).
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text

Public Class TdsConnection
    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private packetSize As Integer = 4096
    Private session As Session

    Public Sub New(c As TcpClient)
        client = c
        client.NoDelay = True
        stream = c.GetStream()
    End Sub

    Private ReadOnly queue As New Concurrent.BlockingCollection(Of (Type As Byte, Status As Byte, Payload As Byte()))
    Private busy As Boolean, attention As Boolean

    ''' <summary>Reads requests on a thread of their own, so that an ATTENTION can interrupt the statement running.</summary>
    Private Sub Reader()
        Try
            While True
                Dim type As Byte, status As Byte
                Dim payload = ReadMessage(type, status)
                If payload Is Nothing Then Exit While
                If type = 6 AndAlso busy Then
                    attention = True
                    session?.Interrupt()
                End If
                queue.Add((type, status, payload))
            End While
        Catch ex As Exception
        Finally
            queue.CompleteAdding()
        End Try
    End Sub

    Public Sub Run()
        Dim t As New Threading.Thread(AddressOf Reader) With {.IsBackground = True}
        t.Start()
        Try
            For Each m In queue.GetConsumingEnumerable()
                If Not Handle(m.Type, m.Status, m.Payload) Then Exit For
            Next
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As Exception
            Console.Error.WriteLine("connection failed: " & ex.ToString())
        Finally
            If session IsNot Nothing Then session.Close()
            client.Close()
        End Try
    End Sub

    ''' <summary>Reads packets up to the end-of-message one; returns their payloads joined.</summary>
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream()
        Dim first = True
        While True
            Dim header(7) As Byte
            If Not ReadFull(header, 8) Then Return Nothing
            Dim len = (CInt(header(2)) << 8) Or header(3)
            Dim body(len - 9) As Byte
            If len > 8 AndAlso Not ReadFull(body, len - 8) Then Return Nothing
            If first Then type = header(0) : status = header(1) : first = False
            ms.Write(body, 0, len - 8)
            If (header(1) And 1) <> 0 Then Exit While
        End While
        Return ms.ToArray()
    End Function

    Private Function ReadFull(buf As Byte(), count As Integer) As Boolean
        Dim got = 0
        While got < count
            Dim n = stream.Read(buf, got, count - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function

    Private Sub Send(type As Byte, data As Byte())
        Dim max = packetSize - 8, pos = 0, id As Byte = 1
        Do
            Dim n = Math.Min(max, data.Length - pos)
            Dim last = pos + n >= data.Length
            Dim pkt(n + 7) As Byte
            pkt(0) = type : pkt(1) = If(last, CByte(1), CByte(0))
            pkt(2) = CByte((n + 8) >> 8) : pkt(3) = CByte((n + 8) And &HFF)
            pkt(6) = id : id = CByte((id + 1) And &HFF)
            Array.Copy(data, pos, pkt, 8, n)
            stream.Write(pkt, 0, pkt.Length)
            pos += n
            If last Then Exit Do
        Loop
    End Sub

    Private Function Handle(type As Byte, status As Byte, p As Byte()) As Boolean
        Dim w As New TdsWriter()
        Select Case type
            Case 18 ' PRELOGIN
                ' The encryption option is answered with 2 (encryption not supported), so TLS is
                ' never negotiated and a client that requires encryption cannot connect, unlike
                ' SQL Server, which can encrypt.
                Dim opts = {(CByte(0), New Byte() {16, 0, 0, 0, 0, 0}), (CByte(1), New Byte() {2}), (CByte(2), New Byte() {0}),
                            (CByte(3), New Byte() {0, 0, 0, 0}), (CByte(4), New Byte() {0})}
                Dim off = opts.Length * 5 + 1
                For Each o In opts
                    w.U8(o.Item1) : w.U16BE(off) : w.U16BE(o.Item2.Length) : off += o.Item2.Length
                Next
                w.U8(&HFF)
                For Each o In opts : w.Bytes(o.Item2) : Next
                Send(4, w.ToArray())
                Return True
            Case 16 ' LOGIN7
                Return Login(p, w)
            Case 6 ' ATTENTION
                w.Done(&HFD, &H20, 0, 0)
                Send(4, w.ToArray())
                Return True
        End Select
        If session Is Nothing Then Return False
        busy = True
        If (status And &H18) <> 0 Then
            session.Reset(keepTransaction:=(status And 8) = 0)
            w.EnvChange(18, Array.Empty(Of Byte)(), Array.Empty(Of Byte)())
        End If
        Dim r As New TdsReader(p)
        r.Skip(r.I32() - 4) ' ALL_HEADERS
        Select Case type
            Case 1 ' SQL batch
                session.ExecuteBatch(Encoding.Unicode.GetString(p, r.Pos, p.Length - r.Pos), Nothing, w, False)
            Case 3 ' RPC
                Rpc(r, w)
            Case 14 ' transaction manager
                Dim req = r.U16()
                Try
                    Select Case req
                        Case 5 : session.BeginTran(w)
                        Case 7 : session.EndTran(w, True)
                        Case 8 : session.EndTran(w, False)
                        ' Only begin, commit and rollback are handled, so save-point, promote and
                        ' DTC requests fail here. The isolation level and transaction name in the
                        ' begin request are ignored, unlike in SQL Server.
                        Case Else : Throw New SqlError(8180, "Unsupported transaction manager request " & req)
                    End Select
                    w.Done(&HFD, 0, 0, 0)
                Catch ex As Exception
                    w.ErrorToken(ex)
                    w.Done(&HFD, 2, 0, 0)
                End Try
            Case Else
                w.ErrorToken(New SqlError(4002, "Unsupported TDS packet type " & type))
                w.Done(&HFD, 2, 0, 0)
        End Select
        busy = False
        If attention Then attention = False Else Send(4, w.ToArray())
        Return True
    End Function

    Private Function Login(p As Byte(), w As TdsWriter) As Boolean
        Dim reqSize = BitConverter.ToInt32(p, 8)
        Dim str = Function(offPos As Integer) Encoding.Unicode.GetString(p, BitConverter.ToUInt16(p, offPos), BitConverter.ToUInt16(p, offPos + 2) * 2)
        Dim integrated = (p(25) And &H80) <> 0
        Dim db = str(68)
        If db = "" Then db = "master"
        ' Integrated (SSPI) logins are refused. For SQL logins the user name and password are
        ' never read, so any credentials are accepted, where SQL Server authenticates both.
        If integrated AndAlso BitConverter.ToUInt16(p, 80) > 0 Then
            w.ErrorToken(New SqlError(18452, "Login failed. Integrated authentication is not supported by this server; use a SQL login (User ID and Password)."))
            w.Done(&HFD, 2, 0, 0)
            Send(4, w.ToArray())
            Return False
        End If
        If Not DbExists(db) Then
            w.ErrorToken(New SqlError(4060, $"Cannot open database ""{db}"" requested by the login. The login failed."))
            w.Done(&HFD, 2, 0, 0)
            Send(4, w.ToArray())
            Return False
        End If
        If reqSize >= 512 AndAlso reqSize <= 32767 Then packetSize = reqSize
        session = New Session(DbName(db))
        w.EnvChange(1, session.CurrentDb, "master")
        w.EnvChange(7, TdsWriter.Collation, Array.Empty(Of Byte)())
        w.EnvChange(2, "us_english", "")
        w.EnvChange(4, packetSize.ToString(), packetSize.ToString())
        ' LOGINACK
        Dim prog = "Microsoft SQL Server"
        w.U8(&HAD) : w.U16(1 + 4 + 1 + prog.Length * 2 + 4)
        w.U8(1) : w.Bytes({&H74, 0, 0, 4}) : w.BVarChar(prog) : w.Bytes({16, 0, 0, 1})
        w.Done(&HFD, 0, 0, 0)
        Send(4, w.ToArray())
        Return True
    End Function

    Private Sub Rpc(r As TdsReader, w As TdsWriter)
        Dim nameLen = r.U16()
        Dim procName As String
        If nameLen = &HFFFF Then
            Dim id = r.U16()
            ' Only procedure id 10 is mapped to a name. Other well-known ids, such as those of
            ' sp_prepare, sp_execute and the cursor procedures, become '#' followed by the number
            ' instead of their names.
            procName = If(id = 10, "sp_executesql", "#" & id)
        Else
            procName = r.Str(nameLen)
        End If
        r.U16() ' option flags
        Dim pars As New List(Of (Name As String, Var As SqlVar))
        Try
            While r.Pos < r.Length
                Dim pname = r.Str(r.U8())
                r.U8() ' status flags
                pars.Add((pname, r.TypedValue()))
            End While
        Catch ex As Exception
            w.ErrorToken(New SqlError(8016, "Could not read RPC parameters: " & ex.Message))
            w.Done(&HFE, 2, 0, 0)
            Return
        End Try
        If procName.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Dim vars As New Dictionary(Of String, SqlVar)(StringComparer.OrdinalIgnoreCase)
            For i = 2 To pars.Count - 1
                ' Index 1, the parameter declaration string, is skipped, so parameter types come
                ' from the TDS type info rather than from the declared types SQL Server would
                ' convert to.
                vars(pars(i).Name.TrimStart("@"c)) = pars(i).Var
            Next
            Dim sql = If(pars.Count > 0, CStr(pars(0).Var.Value), "")
            session.ExecuteBatch(sql, vars, w, True)
        Else
            session.ExecuteProcRpc(procName, pars, w)
        End If
    End Sub
End Class

''' <summary>A typed value: a T-SQL type name and a .NET value (Nothing for NULL).</summary>
Public Class SqlVar
    Public Type As String
    Public Value As Object
    Public Sub New(type As String, value As Object)
        Me.Type = type : Me.Value = value
    End Sub
End Class

Public Class TdsReader
    Private ReadOnly b As Byte()
    Public Pos As Integer
    Public Sub New(data As Byte())
        b = data
    End Sub
    Public ReadOnly Property Length As Integer
        Get
            Return b.Length
        End Get
    End Property
    Public Sub Skip(n As Integer)
        Pos += n
    End Sub
    Public Function U8() As Byte
        Pos += 1 : Return b(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(b, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(b, Pos - 4)
    End Function
    Public Function Take(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(b, Pos, r, 0, n) : Pos += n
        Return r
    End Function
    Public Function Str(chars As Integer) As String
        Pos += chars * 2 : Return Encoding.Unicode.GetString(b, Pos - chars * 2, chars * 2)
    End Function
    Private Function Plp() As Byte()
        Dim total = BitConverter.ToUInt64(b, Pos) : Pos += 8
        If total = UInt64.MaxValue Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(b, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function

    Private Shared Function LeInt(data As Byte()) As BigInteger
        Return New BigInteger(data.Concat({CByte(0)}).ToArray())
    End Function

    ''' <summary>Reads TYPE_INFO then the value of an RPC parameter.</summary>
    Public Function TypedValue() As SqlVar
        Dim t = U8()
        Select Case t
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24, &H30, &H34, &H38, &H7F, &H32, &H3E, &H3B, &H3D, &H3C, &H3A, &H7A
                Dim fixedLen = 0
                Select Case t
                    Case &H30, &H32 : fixedLen = 1
                    Case &H34 : fixedLen = 2
                    Case &H38, &H3B, &H3A, &H7A : fixedLen = 4
                    Case &H7F, &H3E, &H3D, &H3C : fixedLen = 8
                End Select
                Dim n = If(fixedLen > 0, fixedLen, CInt(U8()))
                Dim len = If(fixedLen > 0, fixedLen, CInt(U8()))
                Dim kind = t
                If fixedLen > 0 Then kind = If(t = &H32, &H68, If(t = &H3E OrElse t = &H3B, &H6D, If(t = &H3D OrElse t = &H3A, &H6F, If(t = &H3C OrElse t = &H7A, &H6E, &H26))))
                Dim typeName As String
                Select Case kind
                    Case &H26 : typeName = If(n = 1, "tinyint", If(n = 2, "smallint", If(n = 4, "int", "bigint")))
                    Case &H68 : typeName = "bit"
                    Case &H6D : typeName = If(n = 4, "real", "float")
                    Case &H6E : typeName = "money"
                    Case &H24 : typeName = "uniqueidentifier"
                    Case Else : typeName = "datetime"
                End Select
                If len = 0 Then Return New SqlVar(typeName, Nothing)
                Dim d = Take(len)
                Dim v As Object
                Select Case kind
                    Case &H26 : v = If(len = 1, CLng(d(0)), If(len = 2, CLng(BitConverter.ToInt16(d, 0)), If(len = 4, CLng(BitConverter.ToInt32(d, 0)), BitConverter.ToInt64(d, 0))))
                    Case &H68 : v = d(0) <> 0
                    Case &H6D : v = If(len = 4, CDbl(BitConverter.ToSingle(d, 0)), BitConverter.ToDouble(d, 0))
                    Case &H6E : v = If(len = 4, BitConverter.ToInt32(d, 0) / 10000D, ((CLng(BitConverter.ToInt32(d, 0)) << 32) Or BitConverter.ToUInt32(d, 4)) / 10000D)
                    Case &H24 : v = New Guid(d)
                    Case Else
                        If len = 4 Then
                            v = New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(d, 0)).AddMinutes(BitConverter.ToUInt16(d, 2))
                        Else
                            v = New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(d, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(d, 4) * 10 / 3.0))
                        End If
                End Select
                Return New SqlVar(typeName, v)
            Case &H6A, &H6C, &H37, &H3F ' DECIMALN / NUMERICN
                U8()
                Dim prec = U8(), scale = U8()
                Dim len = U8()
                Dim typeName = $"decimal({prec},{scale})"
                If len = 0 Then Return New SqlVar(typeName, Nothing)
                Dim sign = U8()
                Dim mag = LeInt(Take(len - 1))
                Dim v = CDec(mag) / CDec(BigInteger.Pow(10, scale))
                Return New SqlVar(typeName, If(sign = 0, -v, v))
            Case &H28 ' DATEN
                Dim len = U8()
                If len = 0 Then Return New SqlVar("date", Nothing)
                Dim d = Take(3)
                Return New SqlVar("date", New DateTime(0).AddDays(d(0) Or (CInt(d(1)) << 8) Or (CInt(d(2)) << 16)))
            Case &H29, &H2A, &H2B ' TIMEN, DATETIME2N, DATETIMEOFFSETN
                Dim scale = U8()
                Dim len = U8()
                Dim typeName = If(t = &H29, "time", If(t = &H2A, "datetime2", "datetimeoffset"))
                If len = 0 Then Return New SqlVar(typeName, Nothing)
                Dim tlen = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                Dim ticks = CLng(LeInt(Take(tlen))) * CLng(Math.Pow(10, 7 - scale))
                ' Time values come back as text cut to milliseconds, whereas SQL Server keeps time
                ' to 100 ns.
                If t = &H29 Then Return New SqlVar("time", TimeSpan.FromTicks(ticks).ToString("hh\:mm\:ss\.fff"))
                Dim d = Take(3)
                Dim dt = New DateTime(0).AddDays(d(0) Or (CInt(d(1)) << 8) Or (CInt(d(2)) << 16)).AddTicks(ticks)
                ' The offset is added to the UTC clock value and then dropped, so a datetimeoffset
                ' arrives as a plain DateTime without its offset, unlike SQL Server.
                If t = &H2B Then dt = dt.AddMinutes(BitConverter.ToInt16(Take(2), 0))
                Return New SqlVar(typeName, dt)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim maxLen = U16()
                Dim isText = t <> &HA5 AndAlso t <> &HAD
                If isText Then Take(5)
                Dim data As Byte()
                If maxLen = &HFFFF Then
                    data = Plp()
                Else
                    Dim len = U16()
                    data = If(len = &HFFFF, Nothing, Take(len))
                End If
                Dim unicode = t = &HE7 OrElse t = &HEF
                Dim typeName = If(isText, If(unicode, "nvarchar", "varchar"), "varbinary")
                If data Is Nothing Then Return New SqlVar(typeName, Nothing)
                If Not isText Then Return New SqlVar(typeName, data)
                ' Varchar text is decoded as ISO-8859-1 and the sent collation is skipped. SQL
                ' Server uses the collation's code page, such as 1252, which differs for bytes
                ' 0x80 to 0x9F.
                Return New SqlVar(typeName, If(unicode, Encoding.Unicode.GetString(data), Encoding.Latin1.GetString(data)))
            Case &H63, &H23, &H22 ' NTEXT, TEXT, IMAGE
                I32()
                If t <> &H22 Then Take(5)
                Dim len = I32()
                Dim typeName = If(t = &H63, "ntext", If(t = &H23, "text", "image"))
                If len = -1 Then Return New SqlVar(typeName, Nothing)
                Dim d = Take(len)
                Return New SqlVar(typeName, If(t = &H63, CObj(Encoding.Unicode.GetString(d)), If(t = &H23, CObj(Encoding.Latin1.GetString(d)), d)))
            Case Else
                Throw New SqlError(8016, $"Unsupported parameter type 0x{t:X2}")
        End Select
    End Function
End Class

''' <summary>A result column as sent in COLMETADATA.</summary>
Public Enum ColKind
    Int
    BigInt
    SmallInt
    TinyInt
    Bit
    Float
    Real
    Dec
    DateTime
    NVarChar
    Binary
    Guid
End Enum

Public Class ResultCol
    Public Name As String
    Public Kind As ColKind
    Public Scale As Integer
    Public Max As Boolean
End Class

Public Class TdsWriter
    Private ReadOnly ms As New MemoryStream()
    ' SQL_Latin1_General_CP1_CI_AS
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Function ToArray() As Byte()
        Return ms.ToArray()
    End Function
    Public Sub U8(v As Integer)
        ms.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        U8(v) : U8(v >> 8)
    End Sub
    Public Sub U16BE(v As Integer)
        U8(v >> 8) : U8(v)
    End Sub
    Public Sub I32(v As Integer)
        ms.Write(BitConverter.GetBytes(v), 0, 4)
    End Sub
    Public Sub I64(v As Long)
        ms.Write(BitConverter.GetBytes(v), 0, 8)
    End Sub
    Public Sub Bytes(b As Byte())
        ms.Write(b, 0, b.Length)
    End Sub
    Public Sub BVarChar(s As String)
        U8(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String)
        U16(s.Length) : Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        U8(&HE3) : U16(3 + 2 * (newValue.Length + oldValue.Length))
        U8(type) : BVarChar(newValue) : BVarChar(oldValue)
    End Sub
    Public Sub EnvChange(type As Integer, newValue As Byte(), oldValue As Byte())
        U8(&HE3) : U16(3 + newValue.Length + oldValue.Length)
        U8(type) : U8(newValue.Length) : Bytes(newValue) : U8(oldValue.Length) : Bytes(oldValue)
    End Sub

    Public Sub Done(token As Integer, status As Integer, curCmd As Integer, count As Long)
        U8(token) : U16(status) : U16(curCmd) : I64(count)
    End Sub

    Public Sub ErrorToken(ex As Exception, Optional line As Integer = 1)
        Dim number = If(TypeOf ex Is SqlError, DirectCast(ex, SqlError).Number, 50000)
        Dim msg = ex.Message
        If msg.Length > 4000 Then msg = msg.Substring(0, 4000)
        Dim server = "SOLLEDEX"
        U8(&HAA) : U16(4 + 1 + 1 + 2 + msg.Length * 2 + 1 + server.Length * 2 + 1 + 4)
        ' Every error goes out with state 1, severity 16 and a fixed server name whatever its
        ' number, while SQL Server's severity and state vary by error. Exceptions other than
        ' SqlError carry number 50000.
        I32(number) : U8(1) : U8(16) : UsVarChar(msg) : BVarChar(server) : BVarChar("") : I32(line)
    End Sub

    Public Sub ColMetadata(cols As List(Of ResultCol))
        U8(&H81) : U16(cols.Count)
        For Each c In cols
            ' Every column is described with user type 0 and flags 1, meaning nullable, whatever
            ' its actual nullability, unlike SQL Server.
            I32(0) : U16(1)
            Select Case c.Kind
                Case ColKind.Int : U8(&H26) : U8(4)
                Case ColKind.BigInt : U8(&H26) : U8(8)
                Case ColKind.SmallInt : U8(&H26) : U8(2)
                Case ColKind.TinyInt : U8(&H26) : U8(1)
                Case ColKind.Bit : U8(&H68) : U8(1)
                Case ColKind.Float : U8(&H6D) : U8(8)
                Case ColKind.Real : U8(&H6D) : U8(4)
                ' Decimals always declare precision 38, and nvarchar columns declare 8000 bytes
                ' unless max. SQL Server instead reports each column's own precision or length.
                Case ColKind.Dec : U8(&H6C) : U8(17) : U8(38) : U8(c.Scale)
                ' Every column of this kind goes out as an 8-byte datetime, so its precision is
                ' 1/300 second and date-only values gain a midnight time, unlike date or datetime2
                ' columns from SQL Server.
                Case ColKind.DateTime : U8(&H6F) : U8(8)
                Case ColKind.Guid : U8(&H24) : U8(16)
                Case ColKind.NVarChar : U8(&HE7) : U16(If(c.Max, &HFFFF, 8000)) : Bytes(Collation)
                Case ColKind.Binary : U8(&HA5) : U16(If(c.Max, &HFFFF, 8000))
            End Select
            BVarChar(If(c.Name.Length > 128, c.Name.Substring(0, 128), c.Name))
        Next
    End Sub

    Public Sub Row(cols As List(Of ResultCol), values As Object())
        U8(&HD1)
        For i = 0 To cols.Count - 1
            Dim c = cols(i), v = values(i)
            Dim isNull = v Is Nothing
            Select Case c.Kind
                Case ColKind.Int : If isNull Then U8(0) Else U8(4) : I32(CInt(v))
                Case ColKind.BigInt : If isNull Then U8(0) Else U8(8) : I64(CLng(v))
                Case ColKind.SmallInt : If isNull Then U8(0) Else U8(2) : U16(CShort(v))
                Case ColKind.TinyInt : If isNull Then U8(0) Else U8(1) : U8(CByte(v))
                Case ColKind.Bit : If isNull Then U8(0) Else U8(1) : U8(If(CBool(v), 1, 0))
                Case ColKind.Float : If isNull Then U8(0) Else U8(8) : Bytes(BitConverter.GetBytes(CDbl(v)))
                Case ColKind.Real : If isNull Then U8(0) Else U8(4) : Bytes(BitConverter.GetBytes(CSng(v)))
                Case ColKind.Dec
                    If isNull Then
                        U8(0)
                    Else
                        Dim d = Math.Round(CDec(v), c.Scale, MidpointRounding.AwayFromZero)
                        Dim mag = New BigInteger(Math.Abs(d) * CDec(BigInteger.Pow(10, c.Scale))).ToByteArray()
                        Dim buf(15) As Byte
                        Array.Copy(mag, buf, Math.Min(16, mag.Length))
                        U8(17) : U8(If(d < 0, 0, 1)) : Bytes(buf)
                    End If
                Case ColKind.DateTime
                    If isNull Then
                        U8(0)
                    Else
                        Dim dt = CDate(v)
                        Dim days = (dt.Date - New DateTime(1900, 1, 1)).Days
                        Dim ticks = CUInt(Math.Round(dt.TimeOfDay.TotalMilliseconds * 3 / 10))
                        U8(8) : I32(days) : Bytes(BitConverter.GetBytes(ticks))
                    End If
                Case ColKind.Guid : If isNull Then U8(0) Else U8(16) : Bytes(DirectCast(v, Guid).ToByteArray())
                Case ColKind.NVarChar, ColKind.Binary
                    Dim data As Byte() = Nothing
                    If Not isNull Then data = If(c.Kind = ColKind.Binary, DirectCast(v, Byte()), Encoding.Unicode.GetBytes(CStr(v)))
                    If c.Max Then
                        If isNull Then
                            I64(-1)
                        Else
                            I64(data.Length)
                            If data.Length > 0 Then I32(data.Length) : Bytes(data)
                            I32(0)
                        End If
                    Else
                        If isNull Then U16(&HFFFF) Else U16(data.Length) : Bytes(data)
                    End If
            End Select
        Next
    End Sub
End Class
