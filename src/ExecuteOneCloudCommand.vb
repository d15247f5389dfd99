' Sends one command's bytes to a terminal over its channel and blocks until either a reply for the
' same terminal ID and command type arrives or a one-shot timer fires. SendAndReceive subscribes
' to the shared byte-arrival event, arms the timer, sends, then polls IsFinished every 50 ms.
' HandleByteData copies a matching reply into the container, and both it and the timer end in
' checktimeout, which disposes the timer, unsubscribes and sets IsFinished. The same container is
' returned either way, carrying success or an error message.
Imports SemacV14
Imports CloudServer.Entity
Imports Pool
Public Class ExecuteOneCloudCommand

    Public Event OnExecuteArgzArrival(ByVal Exec As SemacV14.Service.ExecuteArgz)
    Private CheckTimer As System.Threading.Timer
    Private Tid As Int32 = 0
    Private _En As TerminalDataContainer = Nothing
    Private CmdType As SemacV14.Define.CommandType = Nothing
    ''' <summary>
    ''' Keeps the terminal ID and command type apart because HandleByteData matches replies on
    ''' exactly these two values.
    ''' </summary>
    Public Sub New(ByVal En As TerminalDataContainer)
        MyBase.New()
        If En Is Nothing Then Throw New ArgumentNullException
        _En = En
        Tid = En.TerminalID
        CmdType = En.TerminalCommand
    End Sub
    Private IsFinished As Boolean = False
    Public Function SendAndReceive() As CloudServer.Entity.TerminalDataContainer
        Try
            ' Subscribing before sending means a reply that arrives quickly is not missed.
            AddHandler SemacV14.Service.Events.OnBytesDataArrival, AddressOf HandleByteData
            If Not IsNothing(CheckTimer) Then
                CheckTimer.Dispose()
                CheckTimer = Nothing
            End If
            '注意新增加抓拍功能后 业务时间调整 很多
            Select Case CmdType
                Case Define.CommandType.CMD_DOWNLOADFACEFARE, Define.CommandType.CMD_DOWNLOADLO, Define.CommandType.CMD_DOWNLOADRFCARD, Define.CommandType.CMD_UPLOADFACEFARE
                    ' A period of -1 makes the timer fire only once; the listed command types wait
                    ' PubDefine.CommandTimeout, and all others wait 720000 ms, which is 12
                    ' minutes.
                    CheckTimer = New System.Threading.Timer(New System.Threading.TimerCallback(AddressOf checktimeout), Nothing, PubDefine.CommandTimeout, -1)
                Case Else
                    CheckTimer = New System.Threading.Timer(New System.Threading.TimerCallback(AddressOf checktimeout), Nothing, 720000, -1)
            End Select

            SemacV14.Service.SendingQueue.SendBytesData(_En.BytesData, _En.ChannelID)
            ' Blocks the calling thread; the flag is set from the event thread or the timer
            ' thread.
            Do While IsFinished = False
                System.Threading.Thread.Sleep(50)
            Loop
        Catch ex As Exception
            _En.IsExecuteSuccess = False
            _En.ErrorMessage = ex.Message
        End Try
        Return _En
    End Function
    Private Sub HandleByteData(ByVal B() As Byte, ByVal TerminalID As Integer, ByVal CMD As SemacV14.Define.CommandType)
        If TerminalID = Tid AndAlso CMD = CmdType Then
            ' Sizes the buffer to the reply, so a 10-byte reply gives indices 0 to 9, before
            ' copying it in.
            ReDim _En.BytesData(B.Length - 1)
            Array.Copy(B, 0, _En.BytesData, 0, B.Length)
            _En.IsExecuteSuccess = True
            ' A non-Nothing argument tells checktimeout that the wait ended with a reply, so it
            ' cleans up without marking a timeout.
            checktimeout("OK")
            IsFinished = True
        End If
    End Sub
    Private Sub checktimeout(ByVal obj As Object)
        Try
            If Not IsNothing(CheckTimer) Then
                CheckTimer.Dispose()
                CheckTimer = Nothing
            End If
            RemoveHandler SemacV14.Service.Events.OnBytesDataArrival, AddressOf HandleByteData
            ' The timer was created with a Nothing state, so only a timer firing reaches this
            ' branch.
            If IsNothing(obj) Then
                _En.IsExecuteSuccess = False
                _En.ErrorMessage = "Timeout"
            End If
        Catch ex As Exception
            _En.IsExecuteSuccess = False
            _En.ErrorMessage = ex.Message
        End Try
        IsFinished = True
    End Sub
End Class
