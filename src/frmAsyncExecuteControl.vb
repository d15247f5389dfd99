' Runs one terminal's command list strictly one at a time inside a docked user control, showing a
' progress bar, a busy image or a final note. Adding the control to a parent sends the first
' command. Replies arrive through shared service events, filtered by terminal ID and expected
' command type, and each accepted reply sends the next. A per-command timer, an error reply or the
' end of the list unhooks everything, after which AsyncExecuteHelp raises OnExecuteFinished. A
' user-ID list reply is expanded into one user-data request per ID.
Imports SemacV14
Imports SemacV14.Service
Imports System.Threading

Public Class AsyncExecuteControl

    Private _TerminalID As Integer
    Private _CmdList As List(Of ExecuteArgz)
    Private _CmdType As Define.CommandType
    ''' <summary>
    ''' -1 means nothing has been sent, so replies arriving before the first send are ignored;
    ''' DoSend increments it before each send.
    ''' </summary>
    Private _CurrentIndex As Integer = -1
    Private CheckTimer As Threading.Timer
    ''' <summary>
    ''' In milliseconds, used as both due time and period of CheckTimer.
    ''' </summary>
    Private _intTimeout As Integer = Pool.PubDefine.CommandTimeout
    ''' <summary>
    ''' Collects user-data replies, or holds the list object from the latest list reply;
    ''' SetSaveProgress matches progress events against this exact reference.
    ''' </summary>
    Private _EntityList As New List(Of IEntity)

    Private Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        lbl_Note.Dock = DockStyle.Fill
        lbl_Note.Visible = False
        pro_Status.Dock = DockStyle.Fill
        pro_Status.Minimum = 0
        ' Dock Top lets several of these controls stack vertically in one parent.
        Me.Dock = DockStyle.Top

    End Sub
    Sub New(ByVal CommandList As List(Of ExecuteArgz), ByVal TerminalID As Integer)
        ' 此调用是设计器所必需的。
        Call Me.New()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        _CmdList = CommandList
        ' With an empty list _CmdType stays 0 and the maximum 0, so the first DoSend has nothing
        ' to send and finishes at once with the success note.
        If _CmdList.Count > 0 Then _CmdType = _CmdList(0).CommandType
        _TerminalID = TerminalID
        pro_Status.Maximum = _CmdList.Count
        lbl_Terminal.Text = "[" & TerminalID.ToString & "]:" & GetTerminalName(TerminalID)

        DoRelease()

        ' These are shared events, so they keep this instance reachable until DoRelease removes
        ' them; the stop event detaches the control without raising the finished event.
        AddHandler frm_AsyncExecuteCommand.OnStopWorkEvent, AddressOf DoRelease
        AddHandler SemacV14.Service.Events.OnEntityListArrival, AddressOf HandleEntityList
        AddHandler SemacV14.Service.Events.OnSendError, AddressOf HandleCommand
        AddHandler SemacV14.Service.Events.OnEntityDataArrival, AddressOf HandleCommand
        AddHandler Pool.StatusBar.OnValueChanged, AddressOf SetSaveProgress
    End Sub

    Public Sub DoSend(Optional ByVal result As String = "")
        _CurrentIndex += 1

        ' Download commands show the busy image instead of a count; otherwise the bar shows
        ' commands sent, e.g. index 0 of 3 shows 1. At the end, index+1 exceeds the maximum and
        ' SetProgress clamps it.
        If Para.DownloadCommandList.Contains(_CmdType) = True Then
            SetImageVisible(Nothing, Nothing)
        Else
            InvokeProgressValue(_CurrentIndex + 1, Nothing)
        End If

        If Not _CurrentIndex > _CmdList.Count - 1 Then
            '说明还要继续发数据
            _CmdType = _CmdList(_CurrentIndex).CommandType
            If IsNothing(CheckTimer) Then
                ' The timer is restarted for every command, so the timeout covers a single reply,
                ' not the whole batch. It is armed before the send, so that a reply finishing the
                ' row at once releases it.
                CheckTimer = New System.Threading.Timer(AddressOf CheckTimeOut, Nothing, _intTimeout, _intTimeout)
            Else
                CheckTimer.Change(_intTimeout, _intTimeout)
            End If
            Service.SendingQueue.Send(_CmdList(_CurrentIndex))
        Else
            ' A batch of type 8 commands reports how many were sent, replacing any result passed
            ' in.
            Select Case _CmdType
                Case 8
                    result = "Amount:" & _CmdList.Count.ToString
            End Select
            If String.IsNullOrEmpty(result) Then
                DoFinished("执行成功")
            Else
                DoFinished("执行成功." & result)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Receives both send errors and single-entity replies. Only the current command's type for
    ''' this terminal is handled, so nothing before the first send. An incomplete result ends the
    ''' batch with its error message.
    ''' </summary>
    Public Sub HandleCommand(ByVal exec As ExecuteArgz)
        Try
            If exec.TerminalID <> _TerminalID Then Exit Sub
            ' Matching uses the command at _CurrentIndex, so a reply to another command of this
            ' terminal is dropped.
            If _CurrentIndex < 0 OrElse exec.CommandType <> _CmdList(_CurrentIndex).CommandType Then Exit Sub
            Select Case exec.IsCompleted
                Case False
                    DoFinished("Error:" & exec.ErrorMessage)
                Case True
                    Select Case exec.CommandType
                        ' A type 6 reply carries a RetrievingUserIDListEntity. The batch is
                        ' replaced by one GetUserDataRequest per card ID and the index reset to
                        ' -1, so the DoSend below sends item 0. With three IDs the maximum becomes
                        ' 3; with none, DoSend finishes at once with Amount:0.
                        Case 6
                            _CmdList.Clear()
                            _CurrentIndex = -1
                            _CmdType = 8
                            Dim channelID As String = GetChannelID(_TerminalID)
                            If String.IsNullOrEmpty(channelID) Then Throw New Exception("Not Connected!")
                            Dim entity As SemacV14.Entity.RetrievingUserIDListEntity = exec.CallbackEntity
                            For Each iCardID As UInt32 In entity.Items
                                Dim userRequest As New Request.GetUserDataRequest(_TerminalID, iCardID)
                                Dim eaz As New ExecuteArgz(channelID, userRequest)
                                _CmdList.Add(eaz)
                            Next
                            SetProgressMaxValue(_CmdList.Count.ToString, Nothing)
                            _EntityList.Clear()

                        Case 8
                            _EntityList.Add(exec.CallbackEntity)

                    End Select
                    ' The reply text only reaches the note when this was the last command and the
                    ' type is not 8.
                    DoSend(exec.CallbackEntity.ToMyString)
            End Select

        Catch ex As Exception
            DoFinished("Error:" & ex.Message)
        End Try
    End Sub
    Public Sub HandleEntityList(ByVal Ea As ExecuteArgz)
        '这里的报警信息返回的是一个列表
        Try
            If Ea.TerminalID <> _TerminalID Then Exit Sub
            ' List replies are matched against _CmdType, not the indexed command; the handle check
            ' is needed because progress updates use BeginInvoke.
            If Ea.CommandType <> _CmdType Then Exit Sub
            If Me.IsHandleCreated = False Then Exit Sub
            If IsNothing(Ea.EntityList) = True Then Exit Sub
            ' Replacing the field with the received list lets SetSaveProgress accept progress
            ' events whose source is this list.
            _EntityList = Ea.EntityList
            Select Case Ea.CommandType
                Case Define.CommandType.DownloadRawLogs _
                    , Define.CommandType.RetrievingDoorLog _
                    , Define.CommandType.RetrievingLimitedLogsWithSnapshot _
                    , Define.CommandType.DownloadLogsWithSnapshot
                    SetProgressMaxValue(_EntityList.Count.ToString, Nothing)
                    '保存考勤信息
                    WelsarexEventCenter.UpdateLogInfo(_EntityList)
                    '保存开门记录
                    DBStore.SaveDoorLog(Ea)

                    WriteLog("Download Logs From Terminal", "Success." & "TerminalID:" & _TerminalID.ToString & ",Amount:" & _EntityList.Count)

                    ' Logs are deleted from the terminal only after both saves returned; if a save
                    ' throws, the catch ends the batch and no delete is sent.
                    Select Case _CmdType
                        Case Define.CommandType.DownloadLogsWithSnapshot
                            If _EntityList.Count > 0 Then
                                Dim channelID As String = GetChannelID(_TerminalID)
                                If Not String.IsNullOrEmpty(channelID) Then
                                    '删除记录
                                    Dim deleteRequest As New Request.CommonRequest(_TerminalID, Define.CommandType.DeleteAllLogs)
                                    Dim eaz As New ExecuteArgz(channelID, deleteRequest)
                                    ' The delete goes through its own ExecuteOneCommand outside
                                    ' _CmdList, so it does not move the progress or hold up the
                                    ' batch.
                                    Dim cmdobj As New ExecuteOneCommand(eaz)
                                    cmdobj.Send()
                                End If
                            End If
                    End Select

            End Select
            DoSend("Amount:" & Ea.EntityList.Count.ToString)

        Catch ex As Exception
            DoFinished("Error:" & ex.Message)
        End Try

    End Sub
    Public Sub DoFinished(ByVal str As String)
        InvokeNoteString(str, Nothing)
        DoRelease()
        InvokeFinished(Nothing, Nothing)
        ' Logs the first command's type; an emptied list writes no log.
        If _CmdList.Count > 0 Then
            WriteLog("Execute Command", "Finished." & "Command:" & _CmdList(0).CommandType.ToString & ",TerminalID:" & _TerminalID.ToString & "," & str)
        End If
    End Sub

    Public Sub InvokeFinished(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.InvokeRequired Then
            ' Calls from other threads, such as the timer's, are marshalled with BeginInvoke, so
            ' the finished event raised here runs on the UI thread.
            Me.BeginInvoke(New EventHandler(AddressOf InvokeFinished), New Object() {Nothing, Nothing})
        Else
            Call AsyncExecuteHelp.Raise_ExecuteFinished(_TerminalID)
        End If
    End Sub
    Public Sub InvokeNoteString(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf InvokeNoteString), New Object() {sender.ToString, Nothing})
        Else
            SetNoteString(sender.ToString)
        End If
    End Sub
    Public Sub SetNoteString(ByVal str As String)
        Try
            lbl_Note.Text = str
            lbl_Note.Visible = True
            pro_Status.Visible = False
            pic_Image.Visible = False
        Catch ex As Exception

        End Try

    End Sub
    Public Sub InvokeProgressValue(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.InvokeRequired Then
            ' The value crosses threads as a string and CInt converts it back.
            Me.BeginInvoke(New EventHandler(AddressOf InvokeProgressValue), New Object() {sender.ToString, Nothing})
        Else
            SetProgress(CInt(sender))
        End If
    End Sub
    Public Sub SetSaveProgress(ByVal Value As Integer, ByVal srcObject As Object)
        ' Reference comparison: only StatusBar progress raised for this control's current list
        ' moves the bar.
        If srcObject Is _EntityList Then
            InvokeProgressValue(Value, Nothing)
        End If
    End Sub
    Public Sub SetProgress(ByVal value As Integer)
        Try
            ' Clamps to the maximum: with Maximum 3, a value of 4 sets 3, which happens after the
            ' last command.
            If pro_Status.Maximum >= value Then
                pro_Status.Value = value
            Else
                pro_Status.Value = pro_Status.Maximum
            End If
            If pro_Status.Visible = False Then
                pro_Status.Visible = True
                lbl_Note.Visible = False
                pic_Image.Visible = False
            End If
        Catch ex As Exception

        End Try


    End Sub
    Public Sub SetImageVisible(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf SetImageVisible), New Object() {Nothing, Nothing})
        Else
            pic_Image.Visible = True
            pro_Status.Visible = False
            lbl_Note.Visible = False
        End If
    End Sub
    Public Sub SetProgressMaxValue(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHandler(AddressOf SetProgressMaxValue), New Object() {sender, Nothing})
        Else
            Dim str As String = sender.ToString
            ' Non-numeric input leaves the maximum unchanged.
            If IsNumeric(str) Then pro_Status.Maximum = CInt(str)
        End If
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread once the current command has waited _intTimeout ms; since the
    ''' handlers are then removed, a late reply is ignored.
    ''' </summary>
    Public Sub CheckTimeOut(ByVal obj As Object)
        InvokeNoteString("Error:Request timeout!", Nothing)
        DoRelease()
        InvokeFinished(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Can run repeatedly: the timer reference is cleared after disposal, and removing an
    ''' unattached handler has no effect.
    ''' </summary>
    Public Sub DoRelease()
        If Not IsNothing(CheckTimer) Then
            CheckTimer.Dispose()
            CheckTimer = Nothing
        End If
        RemoveHandler SemacV14.Service.Events.OnEntityListArrival, AddressOf HandleEntityList
        RemoveHandler SemacV14.Service.Events.OnEntityDataArrival, AddressOf HandleCommand
        RemoveHandler SemacV14.Service.Events.OnSendError, AddressOf HandleCommand
        RemoveHandler frm_AsyncExecuteCommand.OnStopWorkEvent, AddressOf DoRelease
        RemoveHandler Pool.StatusBar.OnValueChanged, AddressOf SetSaveProgress
    End Sub

    Private Sub AsyncExecuteControl_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        If Not IsNothing(Me.Parent) Then
            ' The handle must exist before sending, since replies and the timer reach the UI
            ' through InvokeRequired and BeginInvoke.
            If Not IsHandleCreated Then CreateHandle()
            DoSend()
        Else
            DoRelease()
        End If
    End Sub
    ''' <summary>
    ''' Read only when the timer is armed, so a change applies from the next command sent.
    ''' </summary>
    Public Property TimeoutMinisecond() As Integer
        Get
            Return _intTimeout
        End Get
        Set(ByVal value As Integer)
            _intTimeout = value
        End Set
    End Property
End Class

''' <summary>
''' Shared relay through which a control reports, by terminal ID, that its batch ended.
''' </summary>
Friend Class AsyncExecuteHelp

    Public Shared Event OnExecuteFinished(ByVal TerminalID As Integer)

    Public Shared Sub Raise_ExecuteFinished(ByVal Tid As Integer)
        RaiseEvent OnExecuteFinished(Tid)
    End Sub
End Class
