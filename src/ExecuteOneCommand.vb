' Sends one command through SendingQueue and waits for the matching reply from the shared Events,
' or for a one-shot timeout of PubDefine.CommandTimeout milliseconds. Send reports the result
' through OnExecuteArgzArrival, while SendAndReceive blocks and returns it. CheckTimeOut is both
' the timer callback and the cleanup run on a match: it disposes the timer and detaches both event
' handlers.
Imports SemacV14
Imports SemacV14.Service
Imports Pool
Public Class ExecuteOneCommand
    Public Event OnExecuteArgzArrival(Exec As ExecuteArgz)
    Dim _Ea As ExecuteArgz
    Dim CheckTimer As Threading.Timer
    Dim Tid As Integer = 0
    Dim IsAsync As Boolean = True
    Dim IsFinished As Boolean = False
    Public Sub New(Exe As ExecuteArgz)
        If Exe Is Nothing Then
            Throw New ArgumentNullException
        End If
        _Ea = Exe
        ' Replies are matched by this terminal ID together with the request's command type.
        Tid = Exe.TerminalID

    End Sub
    Public Sub Send()
        IsAsync = True
        AddHandler Events.OnEntityDataArrivalEvent, AddressOf HanleReceiveEntity
        AddHandler Events.OnSendErrorEvent, AddressOf HanleReceiveEntity
        If Not IsNothing(CheckTimer) Then
            CheckTimer.Dispose()
            CheckTimer = Nothing
        End If
        ' The timer fires once, because its period is Infinite; its state argument is Nothing,
        ' which CheckTimeOut reads as a timeout.
        CheckTimer = New Threading.Timer(AddressOf CheckTimeOut, Nothing, PubDefine.CommandTimeout, Threading.Timeout.Infinite)
        SendingQueue.Send(_Ea)
    End Sub
    Public Function SendAndReceive() As ExecuteArgz
        IsAsync = False
        AddHandler Events.OnEntityDataArrivalEvent, AddressOf HanleReceiveEntity
        AddHandler Events.OnSendErrorEvent, AddressOf HanleReceiveEntity
        If Not IsNothing(CheckTimer) Then
            CheckTimer.Dispose()
            CheckTimer = Nothing
        End If
        CheckTimer = New Threading.Timer(AddressOf CheckTimeOut, Nothing, PubDefine.CommandTimeout, Threading.Timeout.Infinite)
        SendingQueue.Send(_Ea)
        ' The loop polls every 50 ms until HanleReceiveEntity or the timeout sets IsFinished, so
        ' the calling thread stays blocked for at most about CommandTimeout.
        While Not IsFinished
            Threading.Thread.Sleep(50)
        End While
        Return _Ea
    End Function
    Private Sub HanleReceiveEntity(Ea As ExecuteArgz)
        ' Send errors come through this same handler, so a matching error also ends the wait.
        If Ea.CommandType = _Ea.CommandType AndAlso Ea.TerminalID = Tid Then
            ' A non-Nothing argument makes CheckTimeOut only stop the timer and unhook the
            ' handlers, so no timeout result is built.
            CheckTimeOut("OK")
            If Not IsAsync Then
                _Ea = Ea
            Else
                RaiseEvent OnExecuteArgzArrival(Ea)

            End If
            IsFinished = True
        End If
    End Sub
    Private Sub CheckTimeOut(obj As Object)
        If Not IsNothing(CheckTimer) Then
            CheckTimer.Dispose()
            CheckTimer = Nothing
        End If
        RemoveHandler Events.OnEntityDataArrivalEvent, AddressOf HanleReceiveEntity
        RemoveHandler Events.OnSendErrorEvent, AddressOf HanleReceiveEntity
        If IsNothing(obj) Then
            ' The timeout result keeps the original request, with IsCompleted False and "TimeOut"
            ' as the error.
            Dim TimeoutEa As New ExecuteArgz("", _Ea.Request)
            TimeoutEa.IsCompleted = False
            TimeoutEa.ErrorMessage = "TimeOut"
            If Not IsAsync Then
                Me._Ea = TimeoutEa
                IsFinished = True
            Else
                RaiseEvent OnExecuteArgzArrival(TimeoutEa)
            End If
            IsFinished = True
        End If

    End Sub
End Class
