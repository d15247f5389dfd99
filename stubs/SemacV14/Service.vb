' Stand-in for the outside SemacV14 door/lift controller SDK: commands and results, events, the sending
' queue and the TCP listener that terminals connect to.
Imports SemacV14.Define
Imports SemacV14.Entity

Namespace SemacV14.Service
    ' One command on its way to a terminal, or one result coming back.
    Public Class ExecuteArgz
        Public Property ChannelID As String
        Public Property TerminalID As Integer
        Public Property CommandType As Define.CommandType
        Public Property IsCompleted As Boolean
        Public Property ErrorMessage As String = ""
        Public Property CallbackEntity As IEntity
        Public Property EntityList As List(Of IEntity)
        Public ReadOnly Property Request As IRequest
        Public Sub New(channelID As String, request As IRequest)
            Me.ChannelID = channelID
            Me.Request = request
            If request IsNot Nothing Then
                TerminalID = request.TerminalID
                CommandType = request.CommandType
            End If
        End Sub
        ' A result for this command from the given connection.
        Friend Function Reply(channel As String) As ExecuteArgz
            Return New ExecuteArgz(channel, Request) With {.TerminalID = TerminalID, .CommandType = CommandType}
        End Function
    End Class

    Public NotInheritable Class Events
        Private Sub New()
        End Sub
        Private Shared DataArrival, SendError, ListArrival As Action(Of ExecuteArgz)
        Private Shared ReadOnly Gate As New Object

        Public Shared Custom Event OnEntityDataArrival As Action(Of ExecuteArgz)
            AddHandler(value As Action(Of ExecuteArgz))
                SyncLock Gate : DataArrival = CType([Delegate].Combine(DataArrival, value), Action(Of ExecuteArgz)) : End SyncLock
            End AddHandler
            RemoveHandler(value As Action(Of ExecuteArgz))
                SyncLock Gate : DataArrival = CType([Delegate].Remove(DataArrival, value), Action(Of ExecuteArgz)) : End SyncLock
            End RemoveHandler
            RaiseEvent(ea As ExecuteArgz)
                Fire(DataArrival, ea)
            End RaiseEvent
        End Event
        Public Shared Custom Event OnEntityDataArrivalEvent As Action(Of ExecuteArgz)
            AddHandler(value As Action(Of ExecuteArgz))
                AddHandler OnEntityDataArrival, value
            End AddHandler
            RemoveHandler(value As Action(Of ExecuteArgz))
                RemoveHandler OnEntityDataArrival, value
            End RemoveHandler
            RaiseEvent(ea As ExecuteArgz)
                RaiseEvent OnEntityDataArrival(ea)
            End RaiseEvent
        End Event

        Public Shared Custom Event OnSendError As Action(Of ExecuteArgz)
            AddHandler(value As Action(Of ExecuteArgz))
                SyncLock Gate : SendError = CType([Delegate].Combine(SendError, value), Action(Of ExecuteArgz)) : End SyncLock
            End AddHandler
            RemoveHandler(value As Action(Of ExecuteArgz))
                SyncLock Gate : SendError = CType([Delegate].Remove(SendError, value), Action(Of ExecuteArgz)) : End SyncLock
            End RemoveHandler
            RaiseEvent(ea As ExecuteArgz)
                Fire(SendError, ea)
            End RaiseEvent
        End Event
        Public Shared Custom Event OnSendErrorEvent As Action(Of ExecuteArgz)
            AddHandler(value As Action(Of ExecuteArgz))
                AddHandler OnSendError, value
            End AddHandler
            RemoveHandler(value As Action(Of ExecuteArgz))
                RemoveHandler OnSendError, value
            End RemoveHandler
            RaiseEvent(ea As ExecuteArgz)
                RaiseEvent OnSendError(ea)
            End RaiseEvent
        End Event

        Public Shared Custom Event OnEntityListArrival As Action(Of ExecuteArgz)
            AddHandler(value As Action(Of ExecuteArgz))
                SyncLock Gate : ListArrival = CType([Delegate].Combine(ListArrival, value), Action(Of ExecuteArgz)) : End SyncLock
            End AddHandler
            RemoveHandler(value As Action(Of ExecuteArgz))
                SyncLock Gate : ListArrival = CType([Delegate].Remove(ListArrival, value), Action(Of ExecuteArgz)) : End SyncLock
            End RemoveHandler
            RaiseEvent(ea As ExecuteArgz)
                Fire(ListArrival, ea)
            End RaiseEvent
        End Event
        Public Shared Custom Event OnEntityListArrivalEvent As Action(Of ExecuteArgz)
            AddHandler(value As Action(Of ExecuteArgz))
                AddHandler OnEntityListArrival, value
            End AddHandler
            RemoveHandler(value As Action(Of ExecuteArgz))
                RemoveHandler OnEntityListArrival, value
            End RemoveHandler
            RaiseEvent(ea As ExecuteArgz)
                RaiseEvent OnEntityListArrival(ea)
            End RaiseEvent
        End Event

        Public Shared Event OnRealtimeTransactionEvent As Action(Of ExecuteArgz)
        Public Shared Event OnIPCameraCapturedInJpegEvent As Action(Of ExecuteArgz)
        Public Shared Event OnDoorStatusChangedEvent As Action(Of Integer)
        Public Shared Event OnBytesDataArrival As Action(Of Byte(), Integer, CommandType)

        Friend Shared Sub RaiseData(ea As ExecuteArgz)
            RaiseEvent OnEntityDataArrival(ea)
        End Sub
        Friend Shared Sub RaiseError(ea As ExecuteArgz)
            RaiseEvent OnSendError(ea)
        End Sub
        Friend Shared Sub RaiseList(ea As ExecuteArgz)
            RaiseEvent OnEntityListArrival(ea)
        End Sub
        Friend Shared Sub RaiseRealtime(ea As ExecuteArgz)
            Fire(OnRealtimeTransactionEventEvent, ea)
        End Sub
        Friend Shared Sub RaiseCaptured(ea As ExecuteArgz)
            Fire(OnIPCameraCapturedInJpegEventEvent, ea)
        End Sub
        Friend Shared Sub RaiseDoorStatus(tid As Integer)
            Fire(OnDoorStatusChangedEventEvent, tid)
        End Sub
        Friend Shared Sub RaiseBytes(b As Byte(), tid As Integer, cmd As CommandType)
            Fire(OnBytesDataArrivalEvent, b, tid, cmd)
        End Sub

        ' Calls every handler; one handler's exception does not keep the others from their event.
        Friend Shared Sub Fire(d As [Delegate], ParamArray args() As Object)
            If d Is Nothing Then Return
            For Each h In d.GetInvocationList()
                Try
                    h.DynamicInvoke(args)
                Catch ex As Exception
                    Console.Error.WriteLine("SemacV14: event handler " & h.Method.Name & " failed: " & If(ex.InnerException, ex).Message)
                End Try
            Next
        End Sub
    End Class

    Public NotInheritable Class SendingQueue
        Private Sub New()
        End Sub
        ' Queues the command on its terminal's connection; the result comes back later as an event.
        Public Shared Sub Send(ea As ExecuteArgz)
            Dim s = Session.Find(ea.ChannelID)
            If s Is Nothing OrElse ea.Request Is Nothing OrElse Not s.Enqueue(ea) Then
                Dim r = ea.Reply(ea.ChannelID)
                r.ErrorMessage = If(ea.Request Is Nothing, "No request", "Terminal not connected")
                Threading.ThreadPool.QueueUserWorkItem(Sub() Events.RaiseError(r))
            End If
        End Sub
        ' Passes a raw frame to the terminal; its answer comes back through Events.OnBytesDataArrival.
        Public Shared Sub SendBytesData(data As Byte(), channelID As String)
            Dim s = Session.Find(channelID)
            If s Is Nothing Then Throw New InvalidOperationException("Terminal not connected")
            s.WriteLine("RAW " & BitConverter.ToString(data).Replace("-", ""))
        End Sub
    End Class

    Public NotInheritable Class CurrentService
        Private Sub New()
        End Sub
        Public Shared Event OnConnected As Action(Of TerminalEntity)
        Public Shared Event OnDisconnected As Action(Of TerminalEntity)
        Private Shared Listener As Net.Sockets.TcpListener

        Public Shared Sub StartListen(ip As String, port As Integer)
            Listen(New Net.Sockets.TcpListener(Net.IPAddress.Parse(ip), port))
        End Sub
        Public Shared Sub StartListen(port As Integer)
            Listen(New Net.Sockets.TcpListener(Net.IPAddress.Any, port))
        End Sub
        Private Shared Sub Listen(l As Net.Sockets.TcpListener)
            If Listener IsNot Nothing Then Listener.Stop()
            l.Start()
            Listener = l
            Dim t As New Threading.Thread(Sub()
                                              Try
                                                  Do
                                                      Dim c = l.AcceptTcpClient()
                                                      Dim s As New Session(c)
                                                      s.Start()
                                                  Loop
                                              Catch ex As Exception
                                              End Try
                                          End Sub) With {.IsBackground = True, .Name = "SemacV14 listener"}
            t.Start()
        End Sub
        ' Closes the connection; OnDisconnected follows from its reader thread.
        Public Shared Sub ShutDown(channelID As String)
            Dim s = Session.Find(channelID)
            If s IsNot Nothing Then s.Close()
        End Sub
        Public Shared Sub ShutDown(terminalID As Integer)
            Dim s = Session.FindTerminal(terminalID)
            If s IsNot Nothing Then s.Close()
        End Sub
        Friend Shared Sub RaiseConnected(t As TerminalEntity)
            Events.Fire(OnConnectedEvent, t)
        End Sub
        Friend Shared Sub RaiseDisconnected(t As TerminalEntity)
            Events.Fire(OnDisconnectedEvent, t)
        End Sub
    End Class
End Namespace
