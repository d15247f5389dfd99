' Windows Forms control-center screen that lists terminals in a grid, sends device commands to the
' selected or all connected terminals, and keeps a rolling run log of the replies. Each command is
' built per grid row from the TerminalIDColumn and ChannelIDColumn cells, where an empty channel
' means the terminal is offline and is skipped. The command is then handed to ExecuteOneCommand,
' Executor.CreateForm or frm_AsyncExecuteCommand. Replies and connection changes come back through
' shared SemacV14 service events, which Load subscribes to and FormClosing unsubscribes from;
' their handlers build ListViewItem rows on whatever thread raises the event and marshal them with
' BeginInvoke into InvokeRunInfo. A GET_TERMINAL_INFO reply is also routed to the IEntity overload
' of InvokeRunInfo, which fills the detail panel that GetTerminalInfo asked for when the grid
' selection changed.
Imports Pool
Imports SemacV14
Imports SemacV14.Request
Imports SemacV14.Entity
Imports SemacV14.Service
Imports SemacV14.Define
Imports SemacV14.Request.RelayRemoteControlForDoorLockRequest
Imports SemacV14.Request.ChangeAlarmDefenseStateRequest

''' <summary>
''' Implements Pool.IForm through SetRight. All terminal data shown here is read from
''' TerminalListControl's grid rather than kept in fields of this class.
''' </summary>
Public Class frm_ControlCenter
    Implements Pool.IForm
    ''' <summary>
    ''' Delegate type for posting a finished run-log row to the UI thread. Because InvokeRunInfo is
    ''' overloaded, the delegate's signature decides which overload BeginInvoke runs; this one
    ''' selects the ListViewItem overload.
    ''' </summary>
    Private Delegate Sub AddRunInfoHandler(ByVal item As ListViewItem)
    ''' <summary>
    ''' Selects the IEntity overload of InvokeRunInfo, used only when a GET_TERMINAL_INFO reply must
    ''' fill the detail panel.
    ''' </summary>
    Private Delegate Sub AddEntityInfoHandler(ByVal En As IEntity)
    ''' <summary>
    ''' Source of every command target. Each row carries TerminalIDColumn and ChannelIDColumn, and
    ''' every method below treats a row with an empty channel cell as not connected. Its
    ''' OnSelectionChangedEvent drives GetTerminalInfo.
    ''' </summary>
    Private WithEvents TerminalListControl As New TerminalListControl
    ''' <summary>
    ''' Detail panel for the selected terminal. SetVaue(Nothing) clears it, and IsEmpty is checked
    ''' first so an already empty panel is not cleared again.
    ''' </summary>
    Private WithEvents TerminalInfoControl1 As New TerminalInfoControl
    ''' <summary>
    ''' Default layout: the detail panel fills the left pane of spl_Vertical, the terminal list
    ''' fills pnl_Terminal, and the run log fills its own container.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        TerminalInfoControl1.Dock = DockStyle.Fill
        Me.spl_Vertical.Panel1.Controls.Add(TerminalInfoControl1)
        Me.lst_RunInfo.Dock = DockStyle.Fill
        Me.pnl_Terminal.Dock = DockStyle.Fill
        TerminalListControl.Dock = DockStyle.Fill
        Me.pnl_Terminal.Controls.Add(TerminalListControl)
    End Sub
    ''' <summary>
    ''' Lays out only the run log and the terminal list; TerminalInfoControl1 is not added to any
    ''' container here. Load still calls SetVaue on it, and GetTerminalInfo still uses it unless
    ''' Panel1 is collapsed.
    ''' </summary>
    Public Sub New(ByVal IsLift As Boolean)
        InitializeComponent()
        Me.lst_RunInfo.Dock = DockStyle.Fill
        Me.pnl_Terminal.Dock = DockStyle.Fill
        TerminalListControl.Dock = DockStyle.Fill
        Me.pnl_Terminal.Controls.Add(TerminalListControl)
    End Sub
    ''' <summary>
    ''' Removes exactly the handlers that Load added. The SemacV14 events are reached through the
    ''' type name, so they are shared; left attached, they would keep the closed form reachable and
    ''' keep calling its handlers. Every AddHandler in Load needs a matching line here.
    ''' </summary>
    Private Sub frm_ControlCenter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RemoveHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleEntityData
        RemoveHandler SemacV14.Service.Events.OnIPCameraCapturedInJpegEvent, AddressOf HandleEntityData
        RemoveHandler SemacV14.Service.Events.OnSendErrorEvent, AddressOf HandleEntityData
        RemoveHandler CurrentService.OnConnected, AddressOf HandleConnected
        RemoveHandler CurrentService.OnDisconnected, AddressOf HandleDisconnected
        RemoveHandler SemacV14.Service.Events.OnEntityListArrivalEvent, AddressOf HandleEntityList
        RemoveHandler SemacV14.Service.Events.OnRealtimeTransactionEvent, AddressOf HandleRealtimeTransactionEntityList
        RemoveHandler TerminalListControl.OnSelectionChangedEvent, AddressOf GetTerminalInfo
    End Sub
    ''' <summary>
    ''' Clears the detail panel, then subscribes. OnIPCameraCapturedInJpegEvent and OnSendErrorEvent
    ''' reuse HandleEntityData, so their ExecuteArgz also appear as single result rows.
    ''' </summary>
    Private Sub frm_ControlCenter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TerminalInfoControl1.SetVaue(Nothing)
        AddHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleEntityData
        AddHandler SemacV14.Service.Events.OnIPCameraCapturedInJpegEvent, AddressOf HandleEntityData
        AddHandler SemacV14.Service.Events.OnSendErrorEvent, AddressOf HandleEntityData
        AddHandler CurrentService.OnConnected, AddressOf HandleConnected
        AddHandler CurrentService.OnDisconnected, AddressOf HandleDisconnected
        AddHandler SemacV14.Service.Events.OnEntityListArrivalEvent, AddressOf HandleEntityList
        AddHandler SemacV14.Service.Events.OnRealtimeTransactionEvent, AddressOf HandleRealtimeTransactionEntityList
        AddHandler TerminalListControl.OnSelectionChangedEvent, AddressOf GetTerminalInfo
    End Sub
    ''' <summary>
    ''' Runs on each selection change in the terminal list and only sends a request. The result
    ''' arrives later in HandleEntityData, which posts the returned entity to the IEntity overload
    ''' of InvokeRunInfo.
    ''' </summary>
    Public Sub GetTerminalInfo(ByVal Row As DataGridViewRow)
        ' Skips the round trip while the detail pane is hidden, since nothing would display the
        ' reply.
        If spl_Vertical.Panel1Collapsed Then
            Exit Sub
        End If
        ' When there is no row, or the row's channel is empty, the panel is cleared so details of
        ' the previously selected terminal don't stay on screen.
        If Not IsNothing(Row) Then
            If String.IsNullOrEmpty(Row.Cells("ChannelIDColumn").Value) Then
                If Not TerminalInfoControl1.IsEmpty Then
                    TerminalInfoControl1.SetVaue(Nothing)
                End If
            Else
                ' Sends a single GET_TERMINAL_INFO request straight to the row's channel, without
                ' a progress dialog.
                Dim Req As New CommonRequest(Row.Cells("TerminalIDColumn").Value, CommandType.GET_TERMINAL_INFO)
                Dim Ea As New ExecuteArgz(Row.Cells("ChannelIDColumn").Value, Req)
                Dim OneCmd As New ExecuteOneCommand(Ea)
                OneCmd.Send()
            End If
        Else
            If Not TerminalInfoControl1.IsEmpty Then
                TerminalInfoControl1.SetVaue(Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' For RECEIVE_REALTIME_DOOR_LOG, each entity becomes its own run-log row. For any other
    ''' command type, one summary row is posted and the loop ends after its first pass. Example: a
    ''' 3-entity list under another command type yields a single row reading "Success.Amount:3".
    ''' </summary>
    Public Sub HandleRealtimeTransactionEntityList(ByVal Ea As ExecuteArgz)
        Try
            ' A null list has nothing to show. BeginInvoke throws when the window handle doesn't
            ' exist, so events arriving before the handle is created are dropped here.
            If IsNothing(Ea.EntityList) Then Exit Sub
            If Not Me.IsHandleCreated Then Exit Sub

            ' For Each casts each element to DoorLogEntity. An element of another type raises
            ' InvalidCastException, which the outer Catch logs; rows already posted stay in the
            ' log.
            For Each En As DoorLogEntity In Ea.EntityList
                Dim CardNo As String = En.CardNo
                Dim ListViewItemObject As New ListViewItem(Now.ToString("T"))
                ListViewItemObject.SubItems.Add(Ea.CommandType.ToString)
                If Ea.CommandType = CommandType.RECEIVE_REALTIME_DOOR_LOG Then
                    ListViewItemObject.SubItems.Add(En.ToMyString)
                    Me.BeginInvoke(New AddRunInfoHandler(AddressOf InvokeRunInfo), New Object() {ListViewItemObject})
                Else
                    ListViewItemObject.SubItems.Add("Success.Amount:" & Ea.EntityList.Count.ToString)
                    Me.BeginInvoke(New AddRunInfoHandler(AddressOf InvokeRunInfo), New Object() {ListViewItemObject})
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            WriteLog("ControlCenter.HanderEntityList", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles batch results. Unlike the realtime handler, a null list is logged as a failure row
    ''' instead of being ignored.
    ''' </summary>
    Public Sub HandleEntityList(ByVal Ea As ExecuteArgz)
        Try
            If Not Me.IsHandleCreated Then Exit Sub

            ' Null means failure here. An empty but non-null list counts as success: it gives
            ' "Success.Amount:0" for other command types and no row at all for
            ' RECEIVE_REALTIME_DOOR_LOG.
            If IsNothing(Ea.EntityList) Then
                Dim ListViewItemObject As New ListViewItem(Now.ToString("T"))
                ListViewItemObject.SubItems.Add(Ea.CommandType.ToString)
                ListViewItemObject.SubItems.Add("Error.")
                Me.BeginInvoke(New AddRunInfoHandler(AddressOf InvokeRunInfo), New Object() {ListViewItemObject})
            Else
                If Ea.CommandType = CommandType.RECEIVE_REALTIME_DOOR_LOG Then
                    For Each En As DoorLogEntity In Ea.EntityList
                        Dim ListViewItemObject As New ListViewItem(Now.ToString("T"))
                        ListViewItemObject.SubItems.Add(Ea.CommandType.ToString)
                        ListViewItemObject.SubItems.Add(En.ToMyString)
                        Me.BeginInvoke(New AddRunInfoHandler(AddressOf InvokeRunInfo), New Object() {ListViewItemObject})
                    Next
                Else
                    Dim ListViewItemObject As New ListViewItem(Now.ToString("T"))
                    ListViewItemObject.SubItems.Add(Ea.CommandType.ToString)
                    ListViewItemObject.SubItems.Add("Success.Amount:" & Ea.EntityList.Count.ToString)
                    Me.BeginInvoke(New AddRunInfoHandler(AddressOf InvokeRunInfo), New Object() {ListViewItemObject})
                End If
            End If
        Catch ex As Exception
            WriteLog("ControlCenter.HanderEntityList", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Logs one command result per call and applies the side effects of a few command types. The
    ''' row is built in a nested Try so that a formatting failure still yields an error row; only
    ''' failures outside it, such as in BeginInvoke, go to WriteLog.
    ''' </summary>
    Public Sub HandleEntityData(ByVal Ea As ExecuteArgz)
        Try
            If Not Me.IsHandleCreated Then Exit Sub
            Dim ListViewItemObject As New ListViewItem(Now.ToString("T"))
            Try
                ListViewItemObject.SubItems.Add(Ea.CommandType.ToString)
                ' IsCompleted selects the success or the failure text. On success
                ' CallbackEntity.ToMyString is read, and if that throws, the inner Catch replaces
                ' the row.
                If Ea.IsCompleted Then
                    ListViewItemObject.SubItems.Add("Success." & Ea.CallbackEntity.ToMyString)
                    Select Case Ea.CommandType
                        ' A completed SHUT_DOWN_TERMINAL, which the reboot button sends, is
                        ' followed by CurrentService.ShutDown for the same terminal ID; a failed
                        ' one is only logged.
                        Case CommandType.SHUT_DOWN_TERMINAL
                            CurrentService.ShutDown(Ea.TerminalID)
                    End Select
                Else
                    ListViewItemObject.SubItems.Add("Fail。" & Ea.ErrorMessage)
                End If
            Catch ex As Exception
                ' Rebuilds the row as time, "Error" and the exception message, dropping any
                ' columns added before the failure.
                ListViewItemObject.SubItems.Clear()
                ListViewItemObject.SubItems.Add(Now.ToString("T"))
                ListViewItemObject.SubItems.Add("Error")
                ListViewItemObject.SubItems.Add(ex.Message)
            End Try
            Me.BeginInvoke(New AddRunInfoHandler(AddressOf InvokeRunInfo), New Object() {ListViewItemObject})

            ' This second dispatch runs whether the command succeeded or not. Because the delegate
            ' is AddEntityInfoHandler, BeginInvoke runs the IEntity overload of InvokeRunInfo, not
            ' the run-log one.
            Select Case Ea.CommandType
                Case CommandType.GET_TERMINAL_INFO
                    Me.BeginInvoke(New AddEntityInfoHandler(AddressOf InvokeRunInfo), New Object() {Ea.CallbackEntity})
            End Select

        Catch ex As Exception
            WriteLog("ControlCenter.HanderEntityData", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the UI thread through BeginInvoke. A null entity leaves the panel unchanged. An
    ''' entity that is not a TerminalEntity makes the conversion throw, and the error is logged.
    ''' </summary>
    Public Sub InvokeRunInfo(ByVal En As IEntity)
        Try
            If Not IsNothing(En) Then
                Dim TerminalEn As TerminalEntity = En
                TerminalInfoControl1.SetVaue(TerminalEn)
            End If
        Catch ex As Exception
            WriteLog("ControlCenter.InvokeRunInfo", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a row on the UI thread, newest first, keeping at most 1000 rows. Example: with 1000
    ''' rows present, inserting one at index 0 makes the count 1001, so the row at index 1000, the
    ''' oldest, is removed.
    ''' </summary>
    Public Sub InvokeRunInfo(ByVal Item As ListViewItem)
        Try
            ' Insert and trim happen under one lock, so the 1000-row check sees the count this
            ' insert produced.
            SyncLock Me
                lst_RunInfo.Items.Insert(0, Item)
                If lst_RunInfo.Items.Count > 1000 Then
                    lst_RunInfo.Items.RemoveAt(lst_RunInfo.Items.Count - 1)
                End If
            End SyncLock
        Catch ex As Exception
            WriteLog("ControlCenter.InvokeRunInfo", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Logs a terminal connection with the entity's text. The nested Try keeps a row even if
    ''' ToMyString throws or the entity is null.
    ''' </summary>
    Public Sub HandleConnected(ByVal En As TerminalEntity)
        Try
            If Not Me.IsHandleCreated Then Exit Sub
            Dim ListViewItemObject As New ListViewItem(Now.ToString("T"))
            Try
                ListViewItemObject.SubItems.Add("Connected")
                ListViewItemObject.SubItems.Add(En.ToMyString)
            Catch ex As Exception
                ListViewItemObject.SubItems.Clear()
                ListViewItemObject.SubItems.Add(Now.ToString("T"))
                ListViewItemObject.SubItems.Add("Error")
                ListViewItemObject.SubItems.Add(ex.Message)
            End Try
            Me.BeginInvoke(New AddRunInfoHandler(AddressOf InvokeRunInfo), New Object() {ListViewItemObject})
        Catch ex As Exception
            WriteLog("ControlCenter.HandleConnected", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of HandleConnected, with "Disconnected" in the type column.
    ''' </summary>
    Public Sub HandleDisconnected(ByVal En As TerminalEntity)
        Try
            If Not Me.IsHandleCreated Then Exit Sub
            Dim ListViewItemObject As New ListViewItem(Now.ToString("T"))
            Try
                ListViewItemObject.SubItems.Add("Disconnected")
                ListViewItemObject.SubItems.Add(En.ToMyString)
            Catch ex As Exception
                ListViewItemObject.SubItems.Clear()
                ListViewItemObject.SubItems.Add(Now.ToString("T"))
                ListViewItemObject.SubItems.Add("Error")
                ListViewItemObject.SubItems.Add(ex.Message)
            End Try
            Me.BeginInvoke(New AddRunInfoHandler(AddressOf InvokeRunInfo), New Object() {ListViewItemObject})
        Catch ex As Exception
            WriteLog("ControlCenter.HandleDisconnected", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The three door buttons differ only in the LockState they pass.
    ''' </summary>
    Private Sub btn_ForceOpenDoor_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ForceOpenDoor_All.Click
        RemoteOpenOrCloseAllDoor(LockState.ForceOpen)
    End Sub
    Private Sub btn_ForceCloseDoor_ALl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ForceCloseDoor_ALl.Click
        RemoteOpenOrCloseAllDoor(LockState.ForceClose)
    End Sub
    Private Sub btn_DoorBacktoNormalStatus_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DoorBacktoNormalStatus_All.Click
        RemoteOpenOrCloseAllDoor(LockState.BacktoNormal)
    End Sub
    ''' <summary>
    ''' Targets every connected row in the grid, not just the selection, and opens one Executor
    ''' dialog for the whole batch. Rows are scanned from last to first, so the batch is in reverse
    ''' grid order.
    ''' </summary>
    Public Sub RemoteOpenOrCloseAllDoor(ByVal ActionType As LockState)
        Try
            Dim Eas As New List(Of ExecuteArgz)
            ' The grid is read under the TerminalTable lock, the same object every row scan in
            ' this form locks.
            SyncLock TerminalTable
                For I As Integer = TerminalListControl.dgv1.Rows.Count - 1 To 0 Step -1
                    Dim Row As DataGridViewRow = TerminalListControl.dgv1.Rows(I)
                    If Not String.IsNullOrEmpty(Row.Cells("ChannelIDColumn").Value) Then
                        Dim Req As New RelayRemoteControlForDoorLockRequest(Row.Cells("TerminalIDColumn").Value, 255, ActionType)
                        Eas.Add(New ExecuteArgz(Row.Cells("ChannelIDColumn").Value, Req))
                    End If
                Next
            End SyncLock
            ' When no row has a channel, the user gets the not-connected message and nothing is
            ' sent.
            If Eas.Count = 0 Then
                MessageBox.Show("终端机未连接", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Executor.CreateForm(Eas, Nothing, "").ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The detail column takes the whole list width minus 200 pixels kept for the other columns, so
    ''' it follows every resize.
    ''' </summary>
    Private Sub lst_RunInfo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst_RunInfo.Resize
        DetailListViewColumn.Width = lst_RunInfo.Width - 200
    End Sub
    ''' <summary>
    ''' Each alarm button passes a fixed AlarmType and EnabledOrNot pair to ChangeAlarmDefenseState.
    ''' </summary>
    Private Sub btn_FireAlarmStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FireAlarmStart.Click
        ChangeAlarmDefenseState(AlarmType.Fire, EnabledOrNot.Enabled)
    End Sub
    Private Sub btn_FireAlarmStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FireAlarmStop.Click
        ChangeAlarmDefenseState(AlarmType.Fire, EnabledOrNot.Disabled)
    End Sub
    Private Sub btn_AlarmStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AlarmStop.Click
        ChangeAlarmDefenseState(AlarmType.Burgle, EnabledOrNot.Enabled)
    End Sub
    ''' <summary>
    ''' Unlike the other senders, this collects the selected terminal IDs without checking the
    ''' channel cell, so offline terminals are passed on too. Sending is left to
    ''' RemoteControlClass.ChangeAlarmDefenseState.
    ''' </summary>
    Public Sub ChangeAlarmDefenseState(ByVal AlarmType As AlarmType, ByVal EnableStatus As EnabledOrNot)
        If IsRowsSelected(TerminalListControl.dgv1) Then
            Try
                Dim TerminalList As New List(Of Integer)
                For I As Integer = TerminalListControl.dgv1.SelectedRows.Count - 1 To 0 Step -1
                    Dim Row As DataGridViewRow = TerminalListControl.dgv1.SelectedRows.Item(I)
                    TerminalList.Add(Row.Cells("TerminalIDColumn").Value)
                Next
                RemoteControlClass.ChangeAlarmDefenseState(TerminalList, AlarmType, EnableStatus)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub btn_SearchBF50BF20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SearchBF50BF20.Click
        SendCommandOnWindow(CommandType.SearchBF50BF20)
    End Sub
    Private Sub btn_GetBF50BF20Status_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GetBF50BF20Status.Click
        SendCommandOnWindow(CommandType.BF50BF20Status)
    End Sub
    ''' <summary>
    ''' Builds one CommonRequest per selected connected row and passes the batch to the list
    ''' overload. When IsRowsSelected returns False, nothing happens and no message is shown.
    ''' </summary>
    Public Sub SendCommandOnWindow(ByVal cmdType As CommandType)
        If IsRowsSelected(TerminalListControl.dgv1) Then
            Try
                Dim Eas As New List(Of ExecuteArgz)
                SyncLock TerminalTable
                    For I As Integer = TerminalListControl.dgv1.SelectedRows.Count - 1 To 0 Step -1
                        Dim Row As DataGridViewRow = TerminalListControl.dgv1.SelectedRows.Item(I)
                        If Not String.IsNullOrEmpty(Row.Cells("ChannelIDColumn").Value) Then
                            Dim Req As New CommonRequest(Row.Cells("TerminalIDColumn").Value, cmdType)
                            Dim Ea As New ExecuteArgz(Row.Cells("ChannelIDColumn").Value, Req)
                            Eas.Add(Ea)
                        End If
                    Next
                End SyncLock
                SendCommandOnWindow(Eas)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Shared last step for batch commands. An empty list means every selected row was offline and
    ''' produces the not-connected message; otherwise the batch goes to one modal Executor dialog,
    ''' and ShowDialog blocks this form until that dialog closes.
    ''' </summary>
    Public Sub SendCommandOnWindow(ByVal EaList As List(Of ExecuteArgz))
        If EaList.Count = 0 Then
            MessageBox.Show("终端机未连接", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Executor.CreateForm(EaList, Nothing, "").ShowDialog()
    End Sub
    ''' <summary>
    ''' Sends each selected connected terminal its request at once, one terminal after another,
    ''' logging a "Send request" row before each send. Replies come back through the event handlers.
    ''' The 50 ms pause per terminal runs on the calling thread while TerminalTable is locked, so 10
    ''' connected terminals hold the lock for at least 500 ms. Connected records whether any
    ''' terminal was sent to.
    ''' </summary>
    Public Sub SendCommonRequest(ByVal Types As CommandType)
        If IsRowsSelected(TerminalListControl.dgv1) Then
            Try
                Dim Connected As Boolean = False
                SyncLock TerminalTable
                    For I As Integer = TerminalListControl.dgv1.SelectedRows.Count - 1 To 0 Step -1
                        Dim Row As DataGridViewRow = TerminalListControl.dgv1.SelectedRows.Item(I)
                        If Not String.IsNullOrEmpty(Row.Cells("ChannelIDColumn").Value) Then
                            Dim Req As New CommonRequest(Row.Cells("TerminalIDColumn").Value, Types)
                            Dim Ea As New ExecuteArgz(Row.Cells("ChannelIDColumn").Value, Req)
                            Dim OneCmd As New ExecuteOneCommand(Ea)
                            Dim ListViewItemObject As New ListViewItem(Now.ToString("T"))
                            ListViewItemObject.SubItems.Add(Types.ToString)
                            ListViewItemObject.SubItems.Add("Send request")
                            InvokeRunInfo(ListViewItemObject)
                            OneCmd.Send()
                            Connected = True
                            Threading.Thread.Sleep(50)
                        End If
                    Next
                End SyncLock
                If Not Connected Then
                    Windows.Forms.MessageBox.Show("终端机未连接", Me.Text, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                Windows.Forms.MessageBox.Show(ex.Message, Me.Text, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' DOWNLOAD_DOOR_LOG and DOWNLOAD_DOOR_LOG_ALL go through ExecuteDownload and its asynchronous
    ''' dialog instead of Executor.
    ''' </summary>
    Private Sub btn_DownloadRecord_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GetRecord_All.Click
        ExecuteDownload(SemacV14.Define.CommandType.DOWNLOAD_DOOR_LOG)
    End Sub
    Private Sub btn_GetEntryLogAmount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GetEntryLogAmount.Click
        SendCommandOnWindow(CommandType.GET_DOOR_LOG_AMOUNT)
    End Sub
    Private Sub btn_GetAllNonRetreivedLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GetAllNonRetreivedLogs.Click
        ExecuteDownload(CommandType.DOWNLOAD_DOOR_LOG_ALL)
    End Sub
    ''' <summary>
    ''' Uses the same row filter as the other batch senders, but runs the batch in
    ''' frm_AsyncExecuteCommand so its timeout can be raised.
    ''' </summary>
    Public Sub ExecuteDownload(ByVal cmdType As SemacV14.Define.CommandType)
        If IsRowsSelected(TerminalListControl.dgv1) Then
            Try
                Dim Eas As New List(Of ExecuteArgz)
                SyncLock TerminalTable
                    For I As Integer = TerminalListControl.dgv1.SelectedRows.Count - 1 To 0 Step -1
                        Dim Row As DataGridViewRow = TerminalListControl.dgv1.SelectedRows.Item(I)
                        If Not String.IsNullOrEmpty(Row.Cells("ChannelIDColumn").Value) Then
                            Dim Req As New CommonRequest(Row.Cells("TerminalIDColumn").Value, cmdType)
                            Dim Ea As New ExecuteArgz(Row.Cells("ChannelIDColumn").Value, Req)
                            Eas.Add(Ea)
                        End If
                    Next
                End SyncLock
                If Eas.Count = 0 Then
                    MessageBox.Show("终端机未连接", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm As New frm_AsyncExecuteCommand(Eas)
                '数据量大，获取数据的时间也会变长，超出默认时长，因此设置3600秒(1个小时)
                Frm.TimeOutMiniSecond = 3600000
                Frm.ShowDialog()
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub btn_AutoDownloadRecordSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AutoDownloadRecordSetting.Click
        Dim Frm As New frm_ControlCenter_AutoDownloadLogSetting
        Frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' With no selection this returns silently. The confirmation counts every selected row, offline
    ''' ones included, while ExecuteCommand later sends only to rows that have a channel. Answering
    ''' No cancels before anything is built.
    ''' </summary>
    Private Sub btn_ClearRecordsFromTerminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearRecordsFromTerminal.Click
        Dim c As Integer = Me.TerminalListControl.dgv1.SelectedRows.Count
        If c = 0 Then Exit Sub
        Dim ms As String = "确定清空终端机上的记录?" & vbCrLf & vbCrLf & "机器数量:" & c.ToString
        Dim dr As DialogResult = MessageBox.Show(ms, "确认", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If dr = Windows.Forms.DialogResult.No Then Exit Sub
        ExecuteCommand(CommandType.CLEAR_ALL_DOOR_LOG)
    End Sub
    ''' <summary>
    ''' A reboot goes out as SHUT_DOWN_TERMINAL; when it completes, HandleEntityData also calls
    ''' CurrentService.ShutDown for that terminal.
    ''' </summary>
    Private Sub btn_RebootTerminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RebootTerminal.Click
        SendCommandOnWindow(CommandType.SHUT_DOWN_TERMINAL)
    End Sub
    ''' <summary>
    ''' Each request is stamped with Now at the moment its row is read, so terminals receive this
    ''' PC's local clock.
    ''' </summary>
    Private Sub btn_SyncDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SyncDateTime.Click
        If IsRowsSelected(TerminalListControl.dgv1) Then
            Try
                Dim Eas As New List(Of ExecuteArgz)
                SyncLock TerminalTable
                    For I As Integer = TerminalListControl.dgv1.SelectedRows.Count - 1 To 0 Step -1
                        Dim Row As DataGridViewRow = TerminalListControl.dgv1.SelectedRows.Item(I)
                        If Not String.IsNullOrEmpty(Row.Cells("ChannelIDColumn").Value) Then
                            Dim Req As New SetNewTimeAndDateRequest(Row.Cells("TerminalIDColumn").Value, Now)
                            Dim Ea As New ExecuteArgz(Row.Cells("ChannelIDColumn").Value, Req)
                            Eas.Add(Ea)
                        End If
                    Next
                End SyncLock
                SendCommandOnWindow(Eas)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Two toolbar buttons share this handler.
    ''' </summary>
    Private Sub btn_GetDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GetDateTime.Click, btn_GetTerminalDatetime.Click
        SendCommandOnWindow(CommandType.GET_TERMINAL_DATE_TIME)
    End Sub
    Private Sub btn_AutoSyncDateTimeSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AutoSyncDateTimeSetting.Click
        Dim Frm As New frm_ControlCenter_AutoSyncDateTimeSetting
        Frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Collects the IDs of selected connected rows from TerminalListControl.SelectedRows and opens
    ''' the password dialog with them. The dialog opens even when every selected row was offline and
    ''' the list is empty.
    ''' </summary>
    Private Sub btn_PasswordConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_PasswordSetting.Click
        If IsRowsSelected(TerminalListControl.dgv1) Then
            Dim TerminalList As New List(Of Integer)
            For Each Row As DataGridViewRow In TerminalListControl.SelectedRows
                If Not String.IsNullOrEmpty(Row.Cells("ChannelIDColumn").Value) Then
                    TerminalList.Add(Row.Cells("TerminalIDColumn").Value)
                End If
            Next
            Dim Frm As New frm_PasswordConfig(TerminalList)
            Frm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Passes the map from GetSelectedTerminal_OnlyOnline straight to the first-floor dialog.
    ''' </summary>
    Private Sub btn_Lift_SetFirstFloor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lift_SetFirstFloor.Click
        Dim dic As Dictionary(Of Integer, String) = Me.GetSelectedTerminal_OnlyOnline
        Dim Frm As New frm_Elevator_FirstFloor(dic)
        Frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' A Nothing result, from no selection or no online terminal, stops here.
    ''' </summary>
    Private Sub btn_Lift_SetLiftUserType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lift_SetLiftUserType.Click
        Dim dic As Dictionary(Of Integer, String) = Me.GetSelectedTerminal_OnlyOnline
        If Not IsNothing(dic) Then
            Dim Frm As New frm_Lift_SetUserlistType(dic)
            Frm.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Asks for a displayed floor number, converts it to a floor index that counts the lowest floor
    ''' as 1, and sends it to every selected online terminal.
    ''' </summary>
    Private Sub btn_Lift_RemoteCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lift_RemoteCall.Click
        Try
            Dim dic As Dictionary(Of Integer, String) = Me.GetSelectedTerminal_OnlyOnline
            If IsNothing(dic) Then Exit Sub
            ' Example ranges: StartFloorNumber 1 with MaxFloorNo 20 gives 1 to 20.
            ' StartFloorNumber -2 with MaxFloorNo 20 gives -2 to 18, or -2 to 17 when
            ' FloorNoDisplayZero is set.
            Dim fftn As Integer = Para.StartFloorNumber
            Dim bftn As Integer
            If fftn > 0 Then
                bftn = Para.MaxFloorNo + fftn - 1
            Else
                bftn = Para.MaxFloorNo - Math.Abs(fftn)
                If Para.FloorNoDisplayZero Then bftn = bftn - 1
            End If
            Dim Box As New InputBox(fftn.ToString, btn_Lift_RemoteCall.Text)
            Box.Description = "呼叫电梯到指定楼层(" & fftn & "~" & bftn.ToString & ")"
            If Box.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim Str As String = Box.Value
                ' If the user cancels, or Verify.IsPureNumberInRangeAndNotEmpty rejects Str
                ' against fftn to bftn, the method returns without sending.
                If Not Verify.IsPureNumberInRangeAndNotEmpty(Str, fftn, bftn) Then Exit Sub
                Dim FTN As Integer = Str
                ' Positive input: start 1 and input 5 give 5 - 1 + 1 = 5; start -2 and input 3
                ' give 3 + 2 = 5, after floors -2, -1, 1 and 2. Zero or negative input: start -2
                ' and input -2 give 2 - 2 + 1 = 1, and input -1 gives 2.
                If FTN > 0 Then
                    If fftn >= 0 Then
                        FTN = FTN - fftn + 1
                    Else
                        FTN = FTN - fftn
                    End If
                Else
                    FTN = Math.Abs(fftn) - Math.Abs(FTN) + 1
                End If

                Dim eas As New List(Of ExecuteArgz)
                ' Builds one request per terminal, with the dictionary key as the terminal ID and
                ' its value as the channel.
                For Each kv As KeyValuePair(Of Integer, String) In dic
                    Dim req As New RemotePulseOpenOneFloorRequest(kv.Key, FTN)
                    Dim ea As New ExecuteArgz(kv.Value, req)
                    eas.Add(ea)
                Next
                Executor.CreateForm(eas, Nothing, "").ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for confirmation only when rows are selected; ExecuteCommandForm then sends
    ''' Lift_ClearAllSetting to the online ones.
    ''' </summary>
    Private Sub btn_Lift_ClearSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lift_ClearSetting.Click
        If Me.TerminalListControl.SelectedRows.Count > 0 Then
            Dim dr As DialogResult = MessageBox.Show(btn_Lift_ClearSetting.Text & "?", btn_Elevator.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If dr = Windows.Forms.DialogResult.Yes Then
                ExecuteCommandForm(CommandType.Lift_ClearAllSetting)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Maps TerminalID to ChannelID for selected rows with a non-empty channel. Returns Nothing
    ''' when no row is selected, since Exit Function yields the default. Also returns Nothing when
    ''' none is online, after first showing the not-connected message. Dictionary.Add throws
    ''' ArgumentException if two selected rows share a terminal ID.
    ''' </summary>
    Private Function GetSelectedTerminal_OnlyOnline() As Dictionary(Of Integer, String)
        If Not IsRowsSelected(TerminalListControl.dgv1) Then Exit Function
        Dim dic As New Dictionary(Of Integer, String)
        SyncLock TerminalTable
            For Each Row As DataGridViewRow In TerminalListControl.dgv1.SelectedRows
                If Not String.IsNullOrEmpty(Row.Cells("ChannelIDColumn").Value) Then
                    dic.Add(Row.Cells("TerminalIDColumn").Value, Row.Cells("ChannelIDColumn").Value)
                End If
            Next
        End SyncLock
        If dic.Count = 0 Then
            MessageBox.Show("终端机未连接", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return Nothing
        End If
        Return dic
    End Function
    ''' <summary>
    ''' Dictionary-based counterpart of ExecuteCommand. It uses the same online filter, but the
    ''' not-connected message comes from GetSelectedTerminal_OnlyOnline.
    ''' </summary>
    Public Sub ExecuteCommandForm(ByVal cmd As CommandType)
        Try
            Dim dic As Dictionary(Of Integer, String) = Me.GetSelectedTerminal_OnlyOnline
            If IsNothing(dic) Then Exit Sub
            Dim eas As New List(Of ExecuteArgz)
            For Each kv As KeyValuePair(Of Integer, String) In dic
                Dim req As New SemacV14.Request.CommonRequest(kv.Key, cmd)
                Dim ea As New SemacV14.Service.ExecuteArgz(kv.Value, req)
                eas.Add(ea)
            Next
            Executor.CreateForm(eas, Nothing, "").ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Row-scan counterpart of ExecuteCommandForm, used by the clear-records button. Errors are
    ''' shown with the form title and an error icon.
    ''' </summary>
    Public Sub ExecuteCommand(ByVal cmd As SemacV14.Define.CommandType)
        If IsRowsSelected(TerminalListControl.dgv1) Then
            Try
                Dim Eas As New List(Of ExecuteArgz)
                SyncLock TerminalTable
                    For I As Integer = TerminalListControl.dgv1.SelectedRows.Count - 1 To 0 Step -1
                        Dim Row As DataGridViewRow = TerminalListControl.dgv1.SelectedRows.Item(I)
                        If Not String.IsNullOrEmpty(Row.Cells("ChannelIDColumn").Value) Then
                            Dim Req As New CommonRequest(Row.Cells("TerminalIDColumn").Value, cmd)
                            Eas.Add(New ExecuteArgz(Row.Cells("ChannelIDColumn").Value, Req))
                        End If
                    Next
                End SyncLock
                If Eas.Count = 0 Then
                    MessageBox.Show("终端机未连接", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Executor.CreateForm(Eas, Nothing, "").ShowDialog()
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' A user without Read gets a whole disabled form. A user with Read but without OperateTerminal
    ''' loses only ToolStrip1, so the list and log stay usable.
    ''' </summary>
    Public Sub SetRight(ByVal Smc As AppAccession) Implements Pool.IForm.SetRight
        If Not Smc.Read Then
            Me.Enabled = False
            Exit Sub
        End If
        If Not Smc.OperateTerminal Then
            Me.ToolStrip1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads the terminal list; the run log is left as it is.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Me.TerminalListControl.DoRefresh()
    End Sub
End Class
