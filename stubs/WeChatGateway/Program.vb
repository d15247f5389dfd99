' Stand-in for the WeChat gateway and its web service, written for this project's tests and runs.
' TCP on 127.0.0.1 (--port): the program's 微信服务 (frm_wxsetting) connects here. A frame is a 4-byte
' big-endian length and UTF-8 JSON; as frm_wxsetting writes and reads them, the length of a frame from
' the program counts the JSON alone and the length of a frame to the program counts the whole frame.
' A heartbeat (server.regist) is answered success when its sign is the MD5 of the app id and key given
' here (--appid, --key), failure otherwise. Each console line "<cmd> <content JSON>" goes to the program
' as {"cmd","seq","content"}; each frame from the program is printed as "< <JSON>", each one to it as "> <JSON>".
' HTTP on 127.0.0.1 (--http, default 80): the web service's paths under /wpm (property/audit/pass,
' notify/trade) print "HTTP GET <path and decoded query>" (line breaks left encoded) and answer
' {"errcode":0,"errmsg":"ok"}.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.Json
Imports System.Threading

Module Program
    Private AppId As String = "test", AppKey As String = ""
    Private Program As TcpClient
    Private ReadOnly Output As New Object()
    Private Seq As Integer

    Function Main(args As String()) As Integer
        Dim port = 9001, http = 80
        For i = 0 To args.Length - 2 Step 2
            Select Case args(i)
                Case "--port" : port = Integer.Parse(args(i + 1))
                Case "--http" : http = Integer.Parse(args(i + 1))
                Case "--appid" : AppId = args(i + 1)
                Case "--key" : AppKey = args(i + 1)
            End Select
        Next
        Dim gateway As New TcpListener(IPAddress.Loopback, port), site As New TcpListener(IPAddress.Loopback, http)
        gateway.Start()
        site.Start()
        Start(Sub() Serve(gateway, AddressOf Gate))
        Start(Sub() Serve(site, AddressOf Web))
        Print("listening on 127.0.0.1:" & port & ", http on 127.0.0.1:" & http)
        Do
            Dim line = Console.ReadLine()
            If line Is Nothing Then Return 0
            line = line.Trim()
            If line = "" Then Continue Do
            Dim sp = line.IndexOf(" "c)
            Dim cmd = If(sp < 0, line, line.Substring(0, sp)), content = If(sp < 0, "{}", line.Substring(sp + 1))
            Seq += 1
            Send("{""cmd"":" & JsonSerializer.Serialize(cmd) & ",""seq"":""" & Seq & """,""content"":" & content & "}")
        Loop
    End Function

    Private Sub Start(Work As ThreadStart)
        Call New Thread(Work) With {.IsBackground = True}.Start()
    End Sub

    Private Sub Serve(Listener As TcpListener, Handler As Action(Of TcpClient))
        Do
            Dim c = Listener.AcceptTcpClient()
            Start(Sub() Handler(c))
        Loop
    End Sub

    Private Sub Print(Text As String)
        SyncLock Output
            Console.WriteLine(Text)
            Console.Out.Flush()
        End SyncLock
    End Sub

    ''' <summary>Sends one frame to the connected program; its length counts the 4 bytes of the length too.</summary>
    Private Sub Send(Json As String)
        Dim c = Program
        If c Is Nothing Then Print("no program connected") : Return
        Dim body = Encoding.UTF8.GetBytes(Json)
        Dim frame(body.Length + 3) As Byte
        PutLength(frame, body.Length + 4)
        body.CopyTo(frame, 4)
        Try
            SyncLock c
                c.GetStream().Write(frame, 0, frame.Length)
            End SyncLock
            Print("> " & Json)
        Catch ex As Exception
            Print("send failed: " & ex.Message)
        End Try
    End Sub

    Private Sub PutLength(Frame As Byte(), Length As Integer)
        Frame(0) = CByte(Length >> 24 And &HFF) : Frame(1) = CByte(Length >> 16 And &HFF)
        Frame(2) = CByte(Length >> 8 And &HFF) : Frame(3) = CByte(Length And &HFF)
    End Sub

    ''' <summary>The program's connection: the newest one replaces any other. Reads its frames until it closes.</summary>
    Private Sub Gate(c As TcpClient)
        Program = c
        Print("program connected")
        Dim s = c.GetStream()
        Try
            Do
                Dim head = ReadAll(s, 4)
                If head Is Nothing Then Exit Do
                Dim body = ReadAll(s, CInt(head(0)) << 24 Or CInt(head(1)) << 16 Or CInt(head(2)) << 8 Or head(3))
                If body Is Nothing Then Exit Do
                Dim json = Encoding.UTF8.GetString(body)
                Print("< " & json)
                Heartbeat(json)
            Loop
        Catch ex As Exception
        End Try
        If Program Is c Then Program = Nothing
        c.Close()
        Print("program disconnected")
    End Sub

    Private Function ReadAll(s As NetworkStream, n As Integer) As Byte()
        Dim buf(n - 1) As Byte, got = 0
        While got < n
            Dim r = s.Read(buf, got, n - got)
            If r = 0 Then Return Nothing
            got += r
        End While
        Return buf
    End Function

    ''' <summary>Answers server.regist: success when appId and sign match this gateway's app id and key.</summary>
    Private Sub Heartbeat(Json As String)
        Dim doc As JsonDocument
        Try
            doc = JsonDocument.Parse(Json)
        Catch ex As JsonException
            Return
        End Try
        Dim root = doc.RootElement, cmd As JsonElement, seq As JsonElement, content As JsonElement
        If Not root.TryGetProperty("cmd", cmd) OrElse cmd.ToString() <> "server.regist" Then Return
        root.TryGetProperty("seq", seq)
        Dim sign = Convert.ToHexString(System.Security.Cryptography.MD5.HashData(Encoding.UTF8.GetBytes(AppId & AppKey))).ToLowerInvariant()
        Dim ok = root.TryGetProperty("content", content) AndAlso content.ValueKind = JsonValueKind.Object AndAlso
                 content.GetProperty("appId").ToString() = AppId AndAlso content.GetProperty("sign").ToString() = sign
        Send("{""res"":""" & If(ok, "success", "failure") & """,""cmd"":""server.regist.resp"",""seq"":""" & seq.ToString() & """}")
    End Sub

    ''' <summary>One HTTP request of the web service: logged, answered, closed.</summary>
    Private Sub Web(c As TcpClient)
        Using c
            Dim r As New IO.StreamReader(c.GetStream(), Encoding.ASCII)
            Dim request = r.ReadLine()
            While Not String.IsNullOrEmpty(r.ReadLine())
            End While
            If request Is Nothing Then Return
            Dim parts = request.Split(" "c)
            Print("HTTP " & parts(0) & " " & Uri.UnescapeDataString(parts(1)).Replace(vbCr, "%0D").Replace(vbLf, "%0A"))
            ' HTTP/1.0, the body ending with the connection: a client that never closes its responses
            ' (as the program's screens do) still gets its connection back.
            Dim answer = Encoding.UTF8.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: application/json" & vbCrLf & vbCrLf & "{""errcode"":0,""errmsg"":""ok""}")
            c.GetStream().Write(answer, 0, answer.Length)
        End Using
    End Sub
End Module
