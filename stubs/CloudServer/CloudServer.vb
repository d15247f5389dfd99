' Stand-in for the outside CloudServer remote-client server library: remote clients connect over TCP and
' speak a plain line protocol (see README); each request is answered by the program's iFunction.
Namespace CloudServer
    Public Interface iEntity
    End Interface

    ' Implemented by the program (CloudHelper); called from the server's client threads.
    Public Interface iFunction
        Function IsAccountLogIn(Account As String) As Boolean
        Function IsAccountPasswordMatch(Account As String, Password As String, PasswordType As Integer) As Boolean
        Function GetDoorList() As List(Of iEntity)
        Function GetTerminalList() As List(Of iEntity)
        Function OpenOneDoor(DoorID As Integer) As Integer
        Function ExecuteTerminalCommand(En As Entity.TerminalDataContainer) As Entity.TerminalDataContainer
        Function GetDatabaseInfo() As Entity.DatabaseInfo
        Sub ReloadTerminalInfoFromDatabase()
        Sub SetSysPara(iPara As Integer)
    End Interface

    Public NotInheritable Class Current
        Private Sub New()
        End Sub
        Friend Shared Func As iFunction
        Public Shared Property ServerAccount As String = ""
        Private Shared Listener As Net.Sockets.TcpListener

        Public Shared Sub Initialize(f As iFunction)
            Func = f
        End Sub
        Public Shared Sub Open(ip As String, port As Integer)
            Listen(New Net.Sockets.TcpListener(Net.IPAddress.Parse(ip), port))
        End Sub
        Public Shared Sub Open(port As Integer)
            Listen(New Net.Sockets.TcpListener(Net.IPAddress.Any, port))
        End Sub
        Private Shared Sub Listen(l As Net.Sockets.TcpListener)
            If Func Is Nothing Then Throw New InvalidOperationException("CloudServer not initialized")
            If Listener IsNot Nothing Then Listener.Stop()
            l.Start()
            Listener = l
            Dim t As New Threading.Thread(Sub()
                                              Try
                                                  Do
                                                      Dim c As New Client(l.AcceptTcpClient())
                                                      c.Start()
                                                  Loop
                                              Catch ex As Exception
                                              End Try
                                          End Sub) With {.IsBackground = True, .Name = "CloudServer listener"}
            t.Start()
        End Sub
    End Class

    ' Pushes to every logged-in client. Never blocks the caller: lines go out from one sender thread.
    Public NotInheritable Class Tools
        Private Sub New()
        End Sub
        Public Shared Sub SentToAll_RealtimeDoorLog(l As Entity.TerminalLog)
            Client.Push("PUSH DOORLOG " & Client.Format(l))
        End Sub
        Public Shared Sub SentToAll_RealtimeImageLog(l As Entity.ImageLog)
            Client.Push("PUSH IMAGE " & Client.Format(l))
        End Sub
        Public Shared Sub SendToAll_TerminalConnected(t As Entity.Terminal)
            Client.Push("PUSH CONNECTED " & Client.Format(t))
        End Sub
        Public Shared Sub SendToAll_TerminalDisconnected(t As Entity.Terminal)
            Client.Push("PUSH DISCONNECTED " & Client.Format(t))
        End Sub
        Public Shared Sub SendToAll_SysParaChanged()
            Client.Push("PUSH SYSPARA")
        End Sub
    End Class

    ' One remote client connection.
    Friend Class Client
        Private Shared ReadOnly Clients As New List(Of Client)
        Private Shared ReadOnly Outbox As New Concurrent.BlockingCollection(Of String)
        Private Shared Sender As Threading.Thread
        Private ReadOnly Tcp As Net.Sockets.TcpClient
        Private Writer As IO.StreamWriter
        Private Account As String

        Friend Sub New(c As Net.Sockets.TcpClient)
            Tcp = c
        End Sub
        Friend Sub Start()
            Dim t As New Threading.Thread(AddressOf Run) With {.IsBackground = True, .Name = "CloudServer client"}
            t.Start()
        End Sub

        Friend Shared Sub Push(line As String)
            SyncLock Outbox
                If Sender Is Nothing Then
                    Sender = New Threading.Thread(Sub()
                                                      For Each s In Outbox.GetConsumingEnumerable()
                                                          Dim targets As Client()
                                                          SyncLock Clients
                                                              targets = Clients.ToArray()
                                                          End SyncLock
                                                          For Each c In targets
                                                              c.Send(s)
                                                          Next
                                                      Next
                                                  End Sub) With {.IsBackground = True, .Name = "CloudServer pushes"}
                    Sender.Start()
                End If
            End SyncLock
            Outbox.Add(line)
        End Sub

        ' Name=Value pairs of the public properties, tab-separated; byte arrays as Base64.
        Friend Shared Function Format(o As Object) As String
            Return String.Join(vbTab, o.GetType().GetProperties().Select(Function(p)
                                                                                Dim v = p.GetValue(o, Nothing)
                                                                                Dim s = If(TypeOf v Is Byte(), Convert.ToBase64String(CType(v, Byte())), If(v Is Nothing, "", If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), v.ToString())))
                                                                                Return p.Name & "=" & s.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
                                                                            End Function))
        End Function

        Private Sub Send(s As String)
            Try
                SyncLock Tcp
                    Writer.WriteLine(s)
                End SyncLock
            Catch ex As Exception
                Tcp.Close()
            End Try
        End Sub

        Private Sub Run()
            Try
                Dim ns = Tcp.GetStream()
                Dim reader As New IO.StreamReader(ns, Text.Encoding.UTF8)
                Writer = New IO.StreamWriter(ns, New Text.UTF8Encoding(False)) With {.AutoFlush = True, .NewLine = vbLf}
                Send("HELLO CloudServer " & Current.ServerAccount)
                Do
                    Dim line = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    Dim p = line.Split({" "c, vbTab(0)}, StringSplitOptions.RemoveEmptyEntries)
                    If p.Length = 0 Then Continue Do
                    If p(0).ToUpper = "QUIT" Then Send("OK BYE") : Exit Do
                    Dim answer As String
                    Try
                        answer = Handle(p)
                    Catch ex As Exception
                        answer = "ERR " & ex.Message
                    End Try
                    For Each a In answer.Split({vbLf}, StringSplitOptions.None)
                        Send(a)
                    Next
                Loop
            Catch ex As Exception
            Finally
                SyncLock Clients
                    Clients.Remove(Me)
                End SyncLock
                Tcp.Close()
            End Try
        End Sub

        Private Function Handle(p As String()) As String
            Dim f = Current.Func
            Dim cmd = p(0).ToUpper
            If cmd = "LOGIN" Then
                If p.Length < 2 Then Return "ERR usage: LOGIN <account> [password]"
                Dim pwd = If(p.Length > 2, p(2), "")
                If f.IsAccountLogIn(p(1)) Then Return "ERR account already logged in"
                If Not f.IsAccountPasswordMatch(p(1), pwd, 0) Then Return "ERR account or password wrong"
                Account = p(1)
                SyncLock Clients
                    If Not Clients.Contains(Me) Then Clients.Add(Me)
                End SyncLock
                Return "OK LOGIN " & Account
            End If
            If Account Is Nothing Then Return "ERR not logged in"
            Select Case cmd
                Case "TERMINALS", "DOORS"
                    Dim list = If(cmd = "DOORS", f.GetDoorList(), f.GetTerminalList())
                    Return String.Join(vbLf, {"OK " & list.Count}.Concat(list.Select(Function(e) Format(e))))
                Case "OPEN"
                    Dim code = f.OpenOneDoor(CInt(p(1)))
                    Return If(code = Define.CodeDefine.Success, "OK ", "ERR ") & code & " " & CType(code, Define.CodeDefine).ToString
                Case "RAW"
                    If p.Length < 4 Then Return "ERR usage: RAW <terminalId> <command> <hex>"
                    Dim en As New Entity.TerminalDataContainer With {.TerminalID = CInt(p(1)), .TerminalCommand = CInt(p(2)),
                        .BytesData = Enumerable.Range(0, p(3).Length \ 2).Select(Function(i) Convert.ToByte(p(3).Substring(i * 2, 2), 16)).ToArray()}
                    en = f.ExecuteTerminalCommand(en)
                    Return If(en.IsExecuteSuccess, "OK " & BitConverter.ToString(If(en.BytesData, New Byte() {})).Replace("-", ""), "ERR " & en.ErrorMessage)
                Case "DBINFO"
                    Return "OK " & f.GetDatabaseInfo().ConnectionString
                Case "RELOAD"
                    f.ReloadTerminalInfoFromDatabase()
                    Return "OK"
                Case "SETPARA"
                    f.SetSysPara(CInt(p(1)))
                    Return "OK"
                Case Else
                    Return "ERR unknown command"
            End Select
        End Function
    End Class
End Namespace

Namespace CloudServer.Define
    Public Enum CodeDefine
        Success = 0
        Open_CmdFailure = 1
        TerminalOffLine = 2
        UnknowException = 3
    End Enum
End Namespace

Namespace CloudServer.Entity
    Public Class Terminal
        Implements iEntity
        Public Property TerminalID As Integer
        Public Property TerminalName As String = ""
        Public Property IsOnline As Boolean
        Public Property IPAddress As String = ""
        Public Property MacAddress As String = ""
        Public Property ModelID As Integer
        Public Property ModelName As String = ""
        Public Property FWVersion As String = ""
        Public Property SerialNo As String = ""
        Public Property ChannelID As String = ""
        Public Property Note As String = ""
    End Class

    Public Class TerminalLog
        Public Property LogID As Integer
        Public Property DateTime As Date
        Public Property TerminalID As Integer
        Public Property DoorNo As Integer
        Public Property DoorID As Integer
        Public Property DoorName As String = ""
        Public Property UserID As UInteger
        Public Property UserName As String = ""
        Public Property EmployeeID As String = ""
        Public Property CardNo As String = ""
        Public Property Department As String = ""
        Public Property InOutIndication As String = ""
        Public Property EventDescription As String = ""
        Public Property Verification As String = ""
        Public Property FunctionKey As String = ""
        Public Property EventID As Integer
    End Class

    Public Class ImageLog
        Public Property LogIndex As Integer
        Public Property EntryDate As Date
        Public Property TerminalID As Integer
        Public Property DoorNo As Integer
        Public Property DoorID As Integer
        Public Property DoorName As String = ""
        Public Property UserID As UInteger
        Public Property UserName As String = ""
        Public Property EmployeeID As String = ""
        Public Property CardNo As String = ""
        Public Property Department As String = ""
        Public Property InOutIndication As String = ""
        Public Property InOutID As Integer
        Public Property Verification As String = ""
        Public Property EventDescription As String = ""
        Public Property EventID As Integer
        Public Property CapturedImageBytes As Byte()
        Public Property PhotoBytes As Byte()
    End Class

    Public Class TerminalDataContainer
        Public Property TerminalID As Integer
        Public Property TerminalCommand As Integer
        Public Property BytesData As Byte()
        Public Property ChannelID As String = ""
        Public Property IsExecuteSuccess As Boolean
        Public Property ErrorMessage As String = ""
    End Class

    Public Class DatabaseInfo
        Public Property ConnectionString As String = ""
    End Class
End Namespace
