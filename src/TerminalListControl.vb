' Shows the shared Terminal list in a DataGridView and keeps it current as terminals connect,
' reconnect and disconnect. On load the grid is bound to the table from Terminal.Copy, optionally
' narrowed by the Filter value, and the control subscribes to Terminal's shared events. The
' handlers marshal to the UI thread and edit the bound DataTable in place rather than rebinding.
' An empty ChannelID marks a terminal as offline, and OnLineAmount counts rows with a channel,
' adjusted by ReCount on each transition. Subscriptions are dropped when the handle is missing or
' the parent goes away.
Imports SemacV14.Entity

Public Class TerminalListControl
    Public Event OnSelectionChangedEvent(ByVal Datagridviewrow As DataGridViewRow)
    Public Event CellDoubleClickEvent(ByVal sender As Object, ByVal e As EventArgs)
    Private _Filter As Para.TerminalDisplayType = Para.TerminalDisplayType.None
    ''' <summary>
    ''' Number of bound rows with a non-empty channel; ReBindTerminal sets it in full, then ReCount
    ''' moves it by one per connect or disconnect.
    ''' </summary>
    Private OnLineAmount As Integer = 0
    Private OriginalColor As Color = Color.White
    Public Sub New()
        ' 此调用是设计器所必需的。 
        InitializeComponent()
        ' Records the grid's default row back color as set by the designer.
        OriginalColor = dgv1.RowsDefaultCellStyle.BackColor
        ' 在 InitializeComponent() 调用之后添加任何初始化。 
    End Sub

    ''' <summary>
    ''' Takes effect on the next ReBindTerminal and in OnNewConnected; setting it does not rebind
    ''' the grid, so set it before the control loads.
    ''' </summary>
    Public WriteOnly Property Filter() As Para.TerminalDisplayType
        Set(ByVal value As Para.TerminalDisplayType)
            _Filter = value
        End Set
    End Property

    Private Sub TerminalListControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.DesignMode Then
            dgv1.AutoGenerateColumns = False
            Me.ReBindTerminal()
            ' Removing first means a second Load does not leave doubled subscriptions;
            ' RemoveHandler matches on the same target and method, and a handler that was never
            ' added is ignored.
            UnRegister()
            AddHandler Terminal.OnRefresh, AddressOf Me.ReBindTerminal
            AddHandler Terminal.OnNewConnected, AddressOf OnNewConnected
            AddHandler Terminal.OnDisconnected, AddressOf OnDisconnected
            AddHandler Terminal.OnOldTerminalConnected, AddressOf OnOldConnected
        End If
    End Sub


    Private Sub UnRegister()
        RemoveHandler Terminal.OnRefresh, AddressOf Me.ReBindTerminal
        RemoveHandler Terminal.OnNewConnected, AddressOf OnNewConnected
        RemoveHandler Terminal.OnDisconnected, AddressOf OnDisconnected
        RemoveHandler Terminal.OnOldTerminalConnected, AddressOf OnOldConnected
    End Sub

    Public Sub ReBindTerminal()
        Try
            ' Calls from a worker thread are queued to the UI thread and this call returns; the
            ' queued call reruns the whole method there.
            If Me.InvokeRequired Then Me.BeginInvoke(New Para.EmptyHandler(AddressOf ReBindTerminal)) : Exit Sub
            dgv1.DataSource = Nothing
            Dim _table As DataTable
            Select Case _Filter
                Case Para.TerminalDisplayType.None
                    dgv1.DataSource = Terminal.Copy
                Case Para.TerminalDisplayType.Elevator
                    _table = Terminal.Copy
                    ' Walks backwards so RemoveAt does not shift rows still to be checked: with
                    ' five rows, removing row 3 leaves rows 0 to 2 unchanged for the next steps.
                    ' Only rows whose ModelName contains "S3" remain.
                    For i As Integer = _table.Rows.Count - 1 To 0 Step -1
                        If Not _table.Rows(i).Item("ModelName").ToString.Contains("S3") Then _table.Rows.RemoveAt(i)
                    Next
                    dgv1.DataSource = _table
            End Select
            ' Recounts from scratch: with three rows of which two have a channel ID, OnLineAmount
            ' becomes 2.
            Dim _int As Integer = 0
            For i As Integer = 0 To dgv1.RowCount - 1
                If Not String.IsNullOrEmpty(CStr(dgv1.Rows(i).Cells("channelidcolumn").Value)) Then _int += 1
            Next
            OnLineAmount = _int
        Catch ex As Exception
            Pool.Func.WriteLog("TerminalListControl.ReBindTerminal", ex.ToString)
        End Try
    End Sub

    Private Delegate Sub TerminalConnectHandler(ByVal En As SemacV14.Entity.TerminalEntity)
    Private Delegate Sub TerminalDisconnectHandler(ByVal TerminalID As Integer)
    Private Sub OnNewConnected(ByVal Ter As SemacV14.Entity.TerminalEntity)
        ' BeginInvoke needs a window handle; without one the control stops listening instead of
        ' handling the event.
        If Not Me.IsHandleCreated Then UnRegister() : Exit Sub
        Try
            If Me.InvokeRequired Then Me.BeginInvoke(New TerminalConnectHandler(AddressOf OnNewConnected), Ter) : Exit Sub
            Dim _dtSource As DataTable = CType(dgv1.DataSource, DataTable)
            If IsNothing(_dtSource) Then Return
            ' Applies the same model filter as ReBindTerminal, so a new terminal only appears
            ' where a rebind would show it; the concatenation turns a Nothing ModelName into an
            ' empty string.
            If _Filter = Para.TerminalDisplayType.Elevator AndAlso Not ("" & Ter.ModelName).Contains("S3") Then Return
            Dim NewRow As DataRow = _dtSource.NewRow
            NewRow("ChannelID") = Ter.ChannelID
            NewRow("Status") = Ter.Status
            NewRow("TerminalID") = Ter.TerminalID
            NewRow("Name") = Ter.Name
            NewRow("Protocol") = Ter.ProtocolType.ToString
            NewRow("IPAddress") = Ter.IPAddress
            NewRow("MacAddress") = Ter.MacAddress
            NewRow("SerialNo") = Ter.SerialNo
            NewRow("ModelName") = Ter.ModelName
            NewRow("FirmwareVersion") = Ter.FirmwareVersion
            NewRow("Note") = Ter.Note
            NewRow("ModelID") = Ter.ModelID
            _dtSource.Rows.Add(NewRow)
            ReCount(True, Ter.TerminalID)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OnOldConnected(ByVal Ter As SemacV14.Entity.TerminalEntity)
        If Not Me.IsHandleCreated Then UnRegister() : Exit Sub
        Try
            If Me.InvokeRequired Then Me.BeginInvoke(New TerminalConnectHandler(AddressOf OnOldConnected), Ter) : Exit Sub
            Dim _dtSource As DataTable = CType(dgv1.DataSource, DataTable)
            If IsNothing(_dtSource) Then Return
            Dim _wasOff As Boolean = False
            For i As Integer = 0 To _dtSource.Rows.Count - 1
                With _dtSource.Rows(i)
                    ' IDs are compared as text, and the loop stops at the first match.
                    If .Item("TerminalID").ToString = Ter.TerminalID.ToString Then
                        ' Read before ChannelID is overwritten, so the count only rises when the
                        ' row was offline; a terminal already online that reports again leaves
                        ' OnLineAmount as it is.
                        _wasOff = String.IsNullOrEmpty(.Item("ChannelID").ToString)
                        .Item("ChannelID") = Ter.ChannelID.ToString
                        .Item("Status") = Ter.Status
                        .Item("Protocol") = Ter.ProtocolType.ToString
                        .Item("MacAddress") = Ter.MacAddress
                        .Item("IPAddress") = Ter.IPAddress
                        .Item("SerialNo") = Ter.SerialNo
                        .Item("ModelName") = Ter.ModelName
                        .Item("FirmwareVersion") = Ter.FirmwareVersion
                        .Item("ModelID") = Ter.ModelID
                        DBStore.doorchannel(Ter.TerminalID, Ter.ChannelID) '门设备登入时更新Channel到数据表
                        Exit For
                    End If
                End With
            Next
            If _wasOff Then ReCount(True, Ter.TerminalID)
        Catch ex As Exception
            Pool.Func.WriteLog("TerminalListControl.OnOldConnected", ex.ToString)
        End Try
    End Sub

    Private Sub OnDisconnected(ByVal TerminalID As Integer)
        If Not Me.IsHandleCreated Then UnRegister() : Exit Sub
        Try
            If Me.InvokeRequired Then Me.BeginInvoke(New TerminalDisconnectHandler(AddressOf OnDisconnected), TerminalID) : Exit Sub
            Dim _dtSource As DataTable = CType(dgv1.DataSource, DataTable)
            If IsNothing(_dtSource) Then Return
            Dim _int As Integer = 0
            Dim _found As Boolean = False
            For i As Integer = _dtSource.Rows.Count - 1 To 0 Step -1
                If _dtSource.Rows(i).Item("TerminalID") = TerminalID Then
                    ' Clearing ChannelID is what ReBindTerminal and OnOldConnected read as
                    ' offline.
                    _dtSource.Rows(i).Item("ChannelID") = String.Empty
                    _dtSource.Rows(i).Item("Status") = strOffLine
                    _int = CInt(_dtSource.Rows(i).Item("TerminalID"))
                    _found = True
                    Exit For
                End If
            Next
            ' Only a row actually found lowers the count; an unknown ID leaves it unchanged.
            If _found Then ReCount(False, _int)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub ReCount(ByVal IsOnline As Boolean, ByVal Tid As Integer)
        ' Serializes the increment and decrement on this instance.
        SyncLock Me
            Try
                If IsOnline Then
                    OnLineAmount += 1
                Else
                    OnLineAmount -= 1
                End If
            Catch ex As Exception
            End Try
        End SyncLock
    End Sub

    Private Shared strOffLine As String = "离线"
    Private Shared strOnLine As String = "在线"

    Private Sub dgv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv1.DoubleClick
        RaiseEvent CellDoubleClickEvent(sender, e)
    End Sub

    Private Sub dgv1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv1.SelectionChanged
        Try
            If dgv1.SelectedRows.Count > 0 Then RaiseEvent OnSelectionChangedEvent(dgv1.SelectedRows(0))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Having a handler keeps the grid from showing its default error dialog for bad cell values.
    ''' </summary>
    Private Sub dgv1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgv1.DataError
    End Sub

    Private Sub TerminalListControl_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' Once the control leaves its parent, or the parent is disposed, the shared Terminal
        ' events would otherwise keep calling it.
        If IsNothing(Me.Parent) OrElse Me.Parent.IsDisposed Then UnRegister()
    End Sub

    Public Sub DoRefresh()
        ' The grid is not touched here; it rebuilds when Terminal raises OnRefresh, which
        ' ReBindTerminal is subscribed to.
        Terminal.LoadTerminalFromDB()
    End Sub

    Public ReadOnly Property CurrentRow() As DataGridViewRow
        Get
            ' Requires a selected row; with none, Item(0) throws.
            Return dgv1.SelectedRows.Item(0)
        End Get
    End Property

    Public ReadOnly Property SelectedRows() As DataGridViewSelectedRowCollection
        Get
            Return dgv1.SelectedRows
        End Get
    End Property

End Class
