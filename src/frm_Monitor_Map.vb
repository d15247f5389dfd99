' Shows floor-plan maps stored in the database, places a LightControl door icon on each map at its
' stored point scaled to the picture box, and reacts to realtime door events by blinking icons,
' popping TipBox messages and playing an alarm sound. LoadData fills the map tree and
' MapDoorTable, which maps a terminal and door index to a map ID. Selecting a node runs iniMap,
' which rebuilds the icons and reattaches the tips kept for that map. ApplyConfig fills the
' event-code lists that ProcessInOutEvent filters on, and all UI updates from events are queued
' with BeginInvoke.
Imports Pool

Public Class frm_Monitor_Map
    Implements IForm

    Public Enum InvokeType
        Blink
        PopString
    End Enum

    Public Enum ShowCapturedImageMode
        None
        IllegalEvent
        All
    End Enum

    Public Enum TipAction
        Add
        Delete
    End Enum

    ''' <summary>
    ''' Each signature matches one Play overload or InvokeTreenode, so the delegate type passed to
    ''' BeginInvoke decides which overload runs.
    ''' </summary>
    Public Delegate Sub OpenTreenodeHandler(ByVal node As TreeNode, ByVal Ea As SemacV14.Service.ExecuteArgz, ByVal StartIndex As Integer)
    Public Delegate Sub PlayAutoClosePopStringHandler(ByVal control As LightControl, ByVal Des As String)
    Public Delegate Sub PlayBlinkHandler(ByVal control As LightControl)
    Public Delegate Sub PlayManualClosePopStringHandler(ByVal MapID As String, ByVal control As LightControl, ByVal Des As String)

    ''' <summary>
    ''' Shared by every instance: map IDs shown in single-map windows, added by OpenMap and removed
    ''' by CloseMap. A full window never switches itself to a map listed here.
    ''' </summary>
    Private Shared OpenedMapIDList As New List(Of String)  '当前打开了的电子地图列表

    Private mapTable As DataTable  '当前已有的电子地图
    Private mapPointTable As DataTable  '电子地图上的灯
    ''' <summary>
    ''' Picture box size divided by image size. For example, a 1600-pixel-wide image in an 800-pixel
    ''' box gives 0.5, so a point stored at X=400 is drawn at 200.
    ''' </summary>
    Private scaleWidth As Double = 1  '窗体变大时，按照比例调整控件位置
    Private scaleHeight As Double = 1
    ''' <summary>
    ''' These four lists hold event codes read by ApplyConfig and are compared with
    ''' log.EventAlarmCodeInt32 in ProcessInOutEvent.
    ''' </summary>
    Private lstActivatedEvent As New List(Of Integer)  '联动事件
    Private lstAlarmEvent As New List(Of Integer)  '报警事件
    Private lstCapturedImageEvent As New List(Of Integer)  '联动更新图片抓拍内容的事件
    Private lstManualInOutEvent As New List(Of Integer)  '需要手工关闭弹出窗口的进出门事件
    Private DoorIconSize As Drawing.Size  '门图标的大小  默认是24 X 24
    Private intCapturedImageMode As ShowCapturedImageMode = ShowCapturedImageMode.None  '抓拍信息模式
    Private blnShowInOutDetail As Boolean = False  '是否弹出进出门详细信息
    Private MaxCapturedImageAmount As Integer = 0  '每个控制内的最大图片的数量
    ''' <summary>
    ''' Set by SetRight. iniMap reads it only when it creates icons, so a change affects only icons
    ''' built afterwards.
    ''' </summary>
    Private IsRemoteControl As Boolean = True  '操作权限

    Private CurrentMapID As String = String.Empty  '当前显示的地图的ID
    ''' <summary>
    ''' Rebuilt by LoadData and keyed on TerminalID plus DoorIndex, so each door resolves to one
    ''' map. A door placed twice makes Rows.Add throw into LoadData's handler, and the rows after it
    ''' are not added.
    ''' </summary>
    Private MapDoorTable As New DataTable  '电子地图上的门表

    ''' <summary>
    ''' Manual-close tips still open for each map ID, oldest first. OperateTipBox caps each list at
    ''' MaxTipCount, and every access in this form holds a SyncLock on this dictionary.
    ''' </summary>
    Private MaxTipDictionary As New Dictionary(Of String, List(Of TipBox))  '每个地图当前显示的Tip。格式：地图ID : 提示内容
    Private ReadOnly MaxTipCount As Integer = 20  '每个地图当前显示的Tip数量的上限

    Private DoorTable As New DataTable

    ''' <summary>
    ''' The handlers are on shared or type-level events, so they must be detached or the closed form
    ''' would keep receiving calls. A collapsed tree marks a single-map window, which releases its
    ''' map ID here.
    ''' </summary>
    Private Sub frm_Monitor_Map_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RemoveHandler frm_Monitor_Map_Add.OnRefreshEvent, AddressOf LoadData
        RemoveHandler WelsarexEventCenter.OnRealtimeTransaction, AddressOf HandleInOutEvent
        RemoveHandler SemacV14.Service.Events.OnDoorStatusChangedEvent, AddressOf handleApplyDoorStatus
        RemoveHandler TipBox.OnClosedEvent, AddressOf RemoveTip
        RemoveHandler SemacV14.Service.CurrentService.OnDisconnected, AddressOf HandleOnTerminalDisconnected
        If SplitContainer1.Panel1Collapsed Then CloseMap()
    End Sub

    Public Sub New()
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

        SplitContainer1.Dock = DockStyle.Fill
        Tree_MapName.Dock = DockStyle.Fill
        Pic_MainMap.Dock = DockStyle.Fill
        Icon = PubDefine.ApplicationIcon

        Try
            ' Loaded only once, here. LoadData and iniMap read it but never reload it.
            DoorTable = DBStore.LoadDoor(String.Empty)
            Dim cols() As String = {"MapID", "TerminalID", "DoorIndex"}
            For Each col As String In cols
                Dim c As New System.Data.DataColumn
                c.ColumnName = col
                MapDoorTable.Columns.Add(c)
            Next
            ' The composite key lets ProcessInOutEvent find an event's map with Rows.Find on
            ' terminal and door number.
            MapDoorTable.PrimaryKey = New DataColumn() {MapDoorTable.Columns("TerminalID"), MapDoorTable.Columns("DoorIndex")}

            ' Runs before LoadData so that DoorIconSize and the event lists are set before any map
            ' is built.
            ApplyConfig()
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Single-map window: the full constructor has already loaded the data, then the tree is
    ''' hidden, the requested map replaces whatever was selected, and its ID is registered as open.
    ''' </summary>
    Private Sub New(ByVal MapID As String)
        Me.New()

        SplitContainer1.Panel1Collapsed = True
        iniMap(MapID)
        OpenMap()
    End Sub

    ''' <summary>
    ''' Removing before adding keeps exactly one subscription per event even if Load runs again.
    ''' RemoveHandler on a handler that is not attached does nothing.
    ''' </summary>
    Private Sub frm_Monitor_Map_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RemoveHandler frm_Monitor_Map_Add.OnRefreshEvent, AddressOf LoadData
        RemoveHandler WelsarexEventCenter.OnRealtimeTransaction, AddressOf HandleInOutEvent
        RemoveHandler SemacV14.Service.Events.OnDoorStatusChangedEvent, AddressOf handleApplyDoorStatus
        RemoveHandler TipBox.OnClosedEvent, AddressOf RemoveTip
        AddHandler frm_Monitor_Map_Add.OnRefreshEvent, AddressOf LoadData
        AddHandler WelsarexEventCenter.OnRealtimeTransaction, AddressOf HandleInOutEvent
        AddHandler SemacV14.Service.Events.OnDoorStatusChangedEvent, AddressOf handleApplyDoorStatus
        AddHandler TipBox.OnClosedEvent, AddressOf RemoveTip
        RemoveHandler SemacV14.Service.CurrentService.OnDisconnected, AddressOf HandleOnTerminalDisconnected
        AddHandler SemacV14.Service.CurrentService.OnDisconnected, AddressOf HandleOnTerminalDisconnected
    End Sub

    Sub LoadData()
        ' Lets pending window messages run before the tree and picture are cleared.
        Application.DoEvents()

        Tree_MapName.Nodes.Clear()
        Pic_MainMap.Image = Nothing

        Try
            mapTable = DBStore.LoadMap("")
            mapPointTable = DBStore.LoadMapPoint("")

            If Not IsNothing(mapTable) Then
                For i As Integer = 0 To mapTable.Rows.Count - 1
                    With mapTable.Rows(i)
                        ' The node key is the map ID. AfterSelect, Modify, Delete and the
                        ' automatic map switch all read it back through node.Name.
                        Tree_MapName.Nodes.Add(CStr(.Item("MapID")), CStr(.Item("Name")))
                        ' Nodes(i) matches row i because the tree was cleared above and nodes are
                        ' added in row order.
                        Tree_MapName.Nodes(i).ToolTipText = CStr(.Item("Note"))
                        ' Existing lists are kept, so manual tips that are still open survive a
                        ' refresh.
                        If Not MaxTipDictionary.ContainsKey(CStr(.Item("MapID"))) Then
                            MaxTipDictionary.Add(CStr(.Item("MapID")), New List(Of TipBox))
                        End If
                    End With
                Next
            End If

            '装入每个地图的硬件数据
            MapDoorTable.Rows.Clear()
            ' Map points are read again and joined to DoorTable by DoorID. Each point is compared
            ' with every door, and only matching pairs produce a MapDoorTable row.
            Using dt As DataTable = DBStore.LoadMapPoint("")
                For Each dr As DataRow In dt.Rows
                    For Each Door As DataRow In DoorTable.Rows
                        If dr.Item("DoorID") = Door.Item("DoorID") Then
                            Dim PointDoor As DataRow = MapDoorTable.NewRow
                            PointDoor.Item("MapID") = dr.Item("MapID")
                            PointDoor.Item("TerminalID") = Door.Item("TerminalID")
                            PointDoor.Item("DoorIndex") = Door.Item("DoorIndex")
                            MapDoorTable.Rows.Add(PointDoor)
                        End If
                    Next
                Next
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Tree_MapName.ExpandAll()
        ' Selecting raises AfterSelect and then iniMap, so every reload of a full window shows the
        ' first map, including after an edit or delete. A single-map window reloads its own map.
        If SplitContainer1.Panel1Collapsed Then
            iniMap(CurrentMapID)
        ElseIf Tree_MapName.Nodes.Count > 0 Then
            Tree_MapName.SelectedNode = Tree_MapName.Nodes(0)
        End If
    End Sub

    ''' <summary>
    ''' Reads the MonitorMap settings through Pool.Func. It runs at construction and again after the
    ''' settings dialog returns OK. A value that CInt cannot parse jumps to the catch, so the
    ''' settings after it keep their earlier values.
    ''' </summary>
    Sub ApplyConfig()
        Try
            Dim str As String = String.Empty
            Dim temp As List(Of String)

            '门图标的大小
            Select Case Pool.Func.GetNodeValue("MonitorMap/DoorIconSizeMode")
                ' Modes 0 to 3 give 16, 24, 32 and 48 pixel icons; any other value falls back to
                ' 24.
                Case "0"
                    DoorIconSize = New Drawing.Size(16, 16)
                Case "1"
                    DoorIconSize = New Drawing.Size(24, 24)
                Case "2"
                    DoorIconSize = New Drawing.Size(32, 32)
                Case "3"
                    DoorIconSize = New Drawing.Size(48, 48)
                Case Else
                    DoorIconSize = New Drawing.Size(24, 24)
            End Select

            '重新设置图标的大小
            Dim oControl As Control
            ' Icons already on the map are resized in place, so a new size shows without
            ' rebuilding the map.
            For Each oControl In Pic_MainMap.Controls
                If TypeOf oControl Is LightControl Then
                    DirectCast(oControl, LightControl).pic_Image.Size = DoorIconSize
                End If
            Next
            '是否显示进出门的详细信息
            blnShowInOutDetail = IIf(Pool.Func.GetNodeValue("MonitorMap/ShowInOutDetail") = "1", True, False)
            '抓拍相关
            Select Case Pool.Func.GetNodeValue("MonitorMap/ShowCapturedImageMode")
                Case "2"
                    intCapturedImageMode = ShowCapturedImageMode.All
                Case "1"
                    intCapturedImageMode = ShowCapturedImageMode.IllegalEvent
                Case Else
                    intCapturedImageMode = ShowCapturedImageMode.None
            End Select
            If intCapturedImageMode <> ShowCapturedImageMode.None Then
                If pnl_CapturedImage.Visible = False Then pnl_CapturedImage.Visible = True
                pnl_CapturedImage.Dock = DockStyle.Right
                '设置图片面板大小
                str = Pool.Func.GetNodeValue("MonitorMap/CapturedImageSize")
                Dim intWidth As Integer
                ' The size setting is an index: "1" gives (1+1)*160 = 320 pixels, the same as the
                ' empty default, and "2" gives 480.
                Select Case str
                    Case "", String.Empty
                        intWidth = 320
                    Case Else
                        intWidth = (CInt(str) + 1) * 160
                End Select
                pnl_CapturedImage.Width = intWidth
                '图片显示数量
                str = Pool.Func.GetNodeValue("MonitorMap/CapturedImageAmount")
                Select Case str
                    Case "", String.Empty
                        MaxCapturedImageAmount = 10
                    Case Else
                        MaxCapturedImageAmount = CInt(str)
                End Select
                '联动更新抓拍内容的事件
                lstCapturedImageEvent.Clear()
                ' Each child value must be numeric because it is parsed with CInt.
                temp = Pool.Func.GetNodeChildrenValues("MonitorMap/CapturedImageEvent")
                For i As Integer = 0 To temp.Count - 1
                    lstCapturedImageEvent.Add(CInt(temp.Item(i)))
                Next
            Else
                ' With capture off, the panel is hidden but lstCapturedImageEvent keeps its
                ' earlier contents.
                pnl_CapturedImage.Visible = False
            End If

            '联动事件
            lstActivatedEvent.Clear()
            ' Only codes in this list are handled at all, and the alarm and manual lists are
            ' checked only inside it.
            temp = Pool.Func.GetNodeChildrenValues("MonitorMap/ActivatedEvent")
            For i As Integer = 0 To temp.Count - 1
                lstActivatedEvent.Add(CInt(temp.Item(i)))
            Next

            '报警事件
            lstAlarmEvent.Clear()
            temp = Nothing
            temp = Pool.Func.GetNodeChildrenValues("MonitorMap/AlarmEvent")
            For i As Integer = 0 To temp.Count - 1
                lstAlarmEvent.Add(CInt(temp.Item(i)))
            Next

            '需要手工关闭弹出窗口的进出门事件
            lstManualInOutEvent.Clear()
            temp = Pool.Func.GetNodeChildrenValues("MonitorMap/ImportantInOutEvent")
            For i As Integer = 0 To temp.Count - 1
                lstManualInOutEvent.Add(CInt(temp.Item(i)))
            Next

            '图标动画模式
            Select Case Pool.Func.GetNodeValue("MonitorMap/DoorIconAnimationType")
                Case "2"
                    LightControl.AnimationType = LightControl.AnimationStyle.HighColor
                Case "1"
                    LightControl.AnimationType = LightControl.AnimationStyle.BigAndSmall
                Case Else
                    LightControl.AnimationType = LightControl.AnimationStyle.Blink
            End Select
            '锁定时长
            LightControl.SetLatchedTime()
            '弹出窗口 弹出时长
            TipBox.SetInterval()
        Catch ex As Exception
            MessageBox.Show(ex.ToString, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A new batch is always processed from its first entry. Only a replay after a map switch
    ''' starts later.
    ''' </summary>
    Private Sub HandleInOutEvent(ByVal Ea As SemacV14.Service.ExecuteArgz)
        ProcessInOutEvent(Ea, 0)
    End Sub

    ''' <summary>
    ''' Walks the batch from StartIndex. The handle check is there because BeginInvoke needs a
    ''' window handle, so events that arrive before the form is shown are dropped. Each entry is
    ''' cast to DoorLogEntity, and a failed cast or any other exception ends the whole batch through
    ''' the catch.
    ''' </summary>
    Private Sub ProcessInOutEvent(ByVal Ea As SemacV14.Service.ExecuteArgz, ByVal StartIndex As Integer)
        If Not IsNothing(Ea.EntityList) AndAlso Me.IsHandleCreated Then
            Try
                Dim objs As Generic.List(Of SemacV14.IEntity) = Ea.EntityList
                For Index As Integer = StartIndex To objs.Count - 1
                    Dim log As SemacV14.Entity.DoorLogEntity = CType(objs(Index), SemacV14.Entity.DoorLogEntity)
                    '需要控制的事件
                    If lstActivatedEvent.Contains(log.EventAlarmCodeInt32) Then
                        ' The key is built from the terminal ID and the door number as an Integer.
                        ' A door that is on no map leaves MapID empty.
                        Dim dr As DataRow = MapDoorTable.Rows.Find(New Object() {log.TerminalID, CInt(log.DoorNo)})
                        Dim MapID As String = String.Empty
                        If Not IsNothing(dr) Then
                            MapID = dr.Item("MapID")

                            '如果电子地图未折叠，并且设置为弹出详细信息，并且事件是手工出入门事件，则切换地图。
                            If Not SplitContainer1.Panel1Collapsed AndAlso _
                               blnShowInOutDetail AndAlso _
                               lstManualInOutEvent.Contains(log.EventAlarmCodeInt32) AndAlso _
                               MapID <> CurrentMapID AndAlso _
                               Not OpenedMapIDList.Contains(MapID) Then
                                ' A switch needs all five conditions: tree visible, details
                                ' enabled, a manual-close event code, a map other than the current
                                ' one, and that map not open in a single-map window.
                                For Each oNode As TreeNode In Tree_MapName.Nodes
                                    If oNode.Name = MapID Then
                                        ' The switch runs later on the UI thread. InvokeTreenode
                                        ' selects the node, AfterSelect rebuilds the map, and then
                                        ' the batch is replayed from this entry. Return ends this
                                        ' pass; entries before this one are not handled again.
                                        Me.BeginInvoke(New OpenTreenodeHandler(AddressOf InvokeTreenode), New Object() {oNode, Ea, Index})
                                        Return
                                    End If
                                Next
                            End If
                        End If

                        '该地图已打开，或者已切换到了该地图
                        If MapID = CurrentMapID Then
                            ' The first icon matching the terminal and door index handles the
                            ' event. Exit For means a door placed twice on the same map lights
                            ' only once.
                            For Each oControl As Control In Pic_MainMap.Controls
                                If TypeOf oControl Is LightControl Then
                                    Dim oLight As LightControl = DirectCast(oControl, LightControl)
                                    If oLight.TerminalID = log.TerminalID AndAlso _
                                       oLight.DoorIndex = log.DoorNo Then
                                        '闪烁
                                        Me.BeginInvoke(New PlayBlinkHandler(AddressOf Play), New Object() {oLight})
                                        '弹出信息窗口
                                        If blnShowInOutDetail Then
                                            Dim AlarmDes As New System.Text.StringBuilder
                                            AlarmDes.Append("时间:" & log.EntryDate.ToString)
                                            AlarmDes.Append(vbCrLf & "姓名:")
                                            AlarmDes.Append(log.UserName)
                                            AlarmDes.Append(vbCrLf & "部门:")
                                            AlarmDes.Append(log.Department)
                                            ' A user ID of 0 is shown as a blank field.
                                            AlarmDes.Append(vbCrLf & "用户编号:" & IIf(log.UserID = 0, String.Empty, log.UserID.ToString()))
                                            AlarmDes.Append(vbCrLf & "事件描述:" & log.EventAlarmCode)

                                            '手工出入门将在GUI上一直显示，直到手工关闭
                                            If lstManualInOutEvent.Contains(log.EventAlarmCodeInt32) Then
                                                Me.BeginInvoke(New PlayManualClosePopStringHandler(AddressOf Play), New Object() {MapID, oLight, AlarmDes.ToString()})
                                            Else  '自动关闭时间
                                                Me.BeginInvoke(New PlayAutoClosePopStringHandler(AddressOf Play), New Object() {oLight, AlarmDes.ToString()})
                                            End If
                                        End If
                                        Exit For
                                    End If
                                End If
                            Next

                            ' The sound plays only for events on the current map whose code is in
                            ' both the activated and alarm lists.
                            If lstAlarmEvent.Contains(log.EventAlarmCodeInt32) Then
                                ' The path is relative to the startup folder. Background mode
                                ' returns at once, and a missing file throws into the catch below,
                                ' which skips the rest of the batch.
                                My.Computer.Audio.Play(Application.StartupPath & "\ResourceFile\alarm.wav", AudioPlayMode.Background)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Failures are only logged; the caller never sees them.
                Pool.Func.WriteLog("MonitorMap.HandleInOutEvent", ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs when a terminal disconnects and sets a new image on each icon of the current map that
    ''' belongs to that terminal.
    ''' </summary>
    Private Sub HandleOnTerminalDisconnected(ByVal En As SemacV14.Entity.TerminalEntity)
        Try
            For Each oControl As Control In Pic_MainMap.Controls
                If TypeOf oControl Is LightControl Then
                    With DirectCast(oControl, LightControl)
                        If .TerminalID = En.TerminalID AndAlso _
                           .TerminalID = En.TerminalID Then
                            .SetImage(CType(1, SemacV14.Entity.DoorStatusEntity.BF50AliveType), CType(1, SemacV14.Entity.DoorStatusEntity.AliveStatus))
                        End If
                    End With
                End If
            Next
        Catch ex As Exception
            Pool.Func.WriteLog("Monitor_Map.ApplyDoorStatus", ex.Message)
        End Try
    End Sub

    '点亮图标
    Sub Play(ByVal ctr As LightControl)
        If ctr.IsDisposed Then Return
        ctr.Blink()
    End Sub

    '弹出容器，注意，文字闪烁和弹出容器的处理并不一样。
    Sub Play(ByVal ctr As LightControl, ByVal Des As String)
        If ctr.IsDisposed Then Return
        Dim tip As New TipBox
        Pic_MainMap.Controls.Add(tip)
        tip.BringToFront()
        tip.Pop(Des, Text, ctr)
    End Sub

    '弹出容器，并维持一段时间，用于手工处理
    Sub Play(ByVal MapID As String, ByVal ctr As LightControl, ByVal Des As String)
        Dim tip As New TipBox
        Pic_MainMap.Controls.Add(tip)
        tip.BringToFront()
        OperateTipBox(MapID, tip, TipAction.Add)
        tip.Pop(Des, Text, ctr, False)
    End Sub

    ''' <summary>
    ''' Setting SelectedNode raises AfterSelect, and AfterSelect runs iniMap, so CurrentMapID is the
    ''' new map before the replay. The entry that asked for the switch then passes the MapID =
    ''' CurrentMapID test.
    ''' </summary>
    Sub InvokeTreenode(ByVal node As TreeNode, ByVal Ea As SemacV14.Service.ExecuteArgz, ByVal StartIndex As Integer)
        Tree_MapName.SelectedNode = node
        ProcessInOutEvent(Ea, StartIndex)  '重新执行
    End Sub

    ''' <summary>
    ''' Returns True only for TipBoxes held in the list of any map, so that iniMap detaches them
    ''' instead of disposing them.
    ''' </summary>
    Private Function IsTrackedTip(ByVal ctr As Control) As Boolean
        If Not TypeOf ctr Is TipBox Then Return False
        SyncLock MaxTipDictionary
            For Each lst As List(Of TipBox) In MaxTipDictionary.Values
                If lst.Contains(DirectCast(ctr, TipBox)) Then Return True
            Next
        End SyncLock
        Return False
    End Function

    Private Sub Tree_MapName_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tree_MapName.AfterSelect
        Dim nd As TreeNode = Tree_MapName.SelectedNode
        If Not IsNothing(nd) Then iniMap(nd.Name)
    End Sub

    ''' <summary>
    ''' CurrentMapID is set first so that events queued during the rebuild match the new map.
    ''' </summary>
    Sub iniMap(ByVal MapID As String)
        CurrentMapID = MapID

        ' The controls are copied to a list because disposing them while enumerating Controls
        ' would change the collection. Clear then detaches them, and only untracked controls
        ' (icons and auto-close tips) are disposed.
        Dim oldControls As New List(Of Control)
        For Each oControl As Control In Pic_MainMap.Controls
            oldControls.Add(oControl)
        Next
        Pic_MainMap.Controls.Clear()
        For Each oControl As Control In oldControls
            If Not IsTrackedTip(oControl) Then oControl.Dispose()
        Next

        Try
            For Each dr As DataRow In mapTable.Rows
                If dr.Item("MapID") = MapID Then
                    ' The Photo bytes are wrapped in a MemoryStream that is left open, because
                    ' Image.FromStream needs its stream for as long as the image is used.
                    Pic_MainMap.Image = Image.FromStream(New System.IO.MemoryStream(dr.Item("Photo"), False))
                    ' Lets pending messages run before the box size is read for the scale.
                    Application.DoEvents()
                    If Not IsNothing(Pic_MainMap.Image) Then
                        scaleWidth = Pic_MainMap.Width / Pic_MainMap.Image.Width
                        scaleHeight = Pic_MainMap.Height / Pic_MainMap.Image.Height
                    Else
                        scaleWidth = 1
                        scaleHeight = 1
                    End If

                    For Each drLight As DataRow In mapPointTable.Rows
                        ' Each point row of this map becomes one icon. OriginalX and OriginalY
                        ' keep the unscaled image coordinates that Resize and Modify work from.
                        If drLight.Item("MapID") = MapID Then
                            Dim oLight As New LightControl(IIf(IsRemoteControl, LightControl.EditMode.RemoteControl, LightControl.EditMode.None), SemacV14.Entity.DoorStatusEntity.BF50AliveType.Normal)
                            oLight.DoorID = drLight.Item("DoorID")
                            oLight.OriginalX = drLight.Item("X")
                            oLight.OriginalY = drLight.Item("Y")
                            oLight.X = (oLight.OriginalX * scaleWidth)
                            oLight.Y = (oLight.OriginalY * scaleHeight)
                            oLight.Location = New System.Drawing.Point(oLight.X, oLight.Y)
                            oLight.pic_Image.Size = DoorIconSize '必须指定大小
                            ' Copies the terminal ID and door index that event matching relies on.
                            ' A point whose DoorID is not in DoorTable gets neither, so no event
                            ' reaches that icon.
                            For Each drDoor As DataRow In DoorTable.Rows
                                If drDoor("DoorID") = oLight.DoorID Then
                                    oLight.DoorName = drDoor("DoorName")
                                    oLight.TerminalID = drDoor("TerminalID")
                                    oLight.DoorIndex = drDoor("DoorIndex")
                                    Exit For
                                End If
                            Next
                            Pic_MainMap.Controls.Add(oLight)
                        End If
                    Next

                    ' Tracked tips are reattached after the icons so that they sit above them.
                    ApplyCurrentPageDoorStatus() '初始化门状态
                    ApplyTipBox(MapID) '初始化提示框
                    ' Only the first row with this MapID is used.
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub ApplyCurrentPageDoorStatus()
    End Sub


    Sub handleApplyDoorStatus(ByVal TerminalID As Integer)
        Try
            If Me.IsHandleCreated Then
                ' The terminal ID is passed in as the sender argument of the EventHandler.
                BeginInvoke(New EventHandler(AddressOf ApplyDoorStatus), New Object() {TerminalID, Nothing})
            End If
        Catch ex As Exception
            Pool.Func.WriteLog("Monitor_Map.HandleApplyDoorStatus", ex.Message)
        End Try
    End Sub

    Sub ApplyDoorStatus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Recomputes the scale and moves every icon from its original point. For example, a
    ''' 1600-pixel-wide image in a box shrunk to 400 gives 0.25, so X=400 becomes 100. Tips are not
    ''' moved.
    ''' </summary>
    Private Sub Pic_MainMap_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Pic_MainMap.Resize
        If Not IsNothing(Pic_MainMap.Image) Then
            scaleWidth = Pic_MainMap.Width / Pic_MainMap.Image.Width
            scaleHeight = Pic_MainMap.Height / Pic_MainMap.Image.Height
        Else
            scaleWidth = 1D
            scaleHeight = 1D
        End If

        For Each oControl As Control In Pic_MainMap.Controls
            If TypeOf oControl Is LightControl Then
                Dim oLight As LightControl = DirectCast(oControl, LightControl)
                oLight.X = (oLight.OriginalX * scaleWidth)
                oLight.Y = (oLight.OriginalY * scaleHeight)
                oLight.Location = New System.Drawing.Point(oLight.X, oLight.Y)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Nothing is reloaded here; the OnRefreshEvent subscription made in Load calls LoadData.
    ''' </summary>
    Private Sub btn_Add_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Add.Click, btn_Add_Tool.Click
        Using frmAdd As New frm_Monitor_Map_Add(Nothing)
            frmAdd.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Builds edit-mode copies at the unscaled original positions, so the edit form works in image
    ''' coordinates. The icons on this map are not changed.
    ''' </summary>
    Private Sub btn_Modify_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Modify_Tool.Click, btn_Modify.Click
        Dim nd As System.Windows.Forms.TreeNode = Tree_MapName.SelectedNode
        If IsNothing(nd) Then
            MessageBox.Show("请选择记录", Me.Text)
            Exit Sub
        End If

        Dim oCollection As New List(Of LightControl)
        For Each obj As Control In Me.Pic_MainMap.Controls
            If TypeOf obj Is LightControl Then
                Dim oControl As LightControl = CType(obj, LightControl)
                Dim objLight As New LightControl(LightControl.EditMode.Edit, SemacV14.Entity.DoorStatusEntity.BF50AliveType.Normal)
                objLight.DoorID = oControl.DoorID
                objLight.Cursor = Cursors.Default
                objLight.X = oControl.OriginalX
                objLight.Y = oControl.OriginalY  '原始位置
                objLight.Location = New System.Drawing.Point(objLight.X, objLight.Y)
                objLight.DoorName = oControl.DoorName
                objLight.pic_Image.Size = oControl.pic_Image.Size
                oCollection.Add(objLight)
            End If
        Next
        Using frmModify As New frm_Monitor_Map_Add(oCollection)
            frmModify.IsAdd = False
            frmModify.txt_Name.Text = nd.Text
            frmModify.txt_Note.Text = nd.ToolTipText
            frmModify.MapID = nd.Name
            ' The current Image reference is handed to the edit form.
            frmModify.pic_Image.Image = Pic_MainMap.Image
            frmModify.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' After the delete, LoadData rebuilds the tree and selects the first map.
    ''' </summary>
    Private Sub btn_Delete_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Delete_Tool.Click, btn_Delete.Click
        Dim nd As System.Windows.Forms.TreeNode = Tree_MapName.SelectedNode
        If IsNothing(nd) Then
            MessageBox.Show("请选择记录", Me.Text)
            Exit Sub
        End If
        If MessageBox.Show("确定删除?", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        Try
            DBStore.DeleteMap(nd.Name)
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_Refresh_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Refresh_Tool.Click, btn_Refresh.Click
        LoadData()
    End Sub

    ''' <summary>
    ''' Settings are re-read only when the dialog returns OK.
    ''' </summary>
    Private Sub btn_Setting_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Setting_Tool.Click, btn_Setting.Click
        Using frmsetting As New frm_Monitor_Map_Setting

            If frmsetting.ShowDialog() = DialogResult.OK Then
                ApplyConfig()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The menu items mirror the toolbar buttons, whose Enabled state SetRight sets.
    ''' </summary>
    Private Sub ContextMenuStrip_TreeMap_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip_TreeMap.Opening
        btn_Add.Enabled = btn_Add_Tool.Enabled
        btn_Modify.Enabled = btn_Modify_Tool.Enabled
        btn_Delete.Enabled = btn_Delete_Tool.Enabled
        btn_Setting.Enabled = btn_Setting_Tool.Enabled
        btn_Refresh.Enabled = btn_Refresh_Tool.Enabled
    End Sub

    ''' <summary>
    ''' Removes the map shown at close time. Together with OpenMap, this keeps at most one entry per
    ''' map ID.
    ''' </summary>
    Private Sub CloseMap()
        If OpenedMapIDList.Contains(CurrentMapID) Then
            OpenedMapIDList.Remove(CurrentMapID)
        End If
    End Sub

    Private Sub OpenMap()
        If Not OpenedMapIDList.Contains(CurrentMapID) Then
            OpenedMapIDList.Add(CurrentMapID)
        End If
    End Sub

    ''' <summary>
    ''' Subscribed to a type-level event, so every open map form is called for every tip that
    ''' closes. Each form removes the tip only if its own dictionary holds it. Nested SyncLock on
    ''' the same object in OperateTipBox is allowed because the lock is re-entrant.
    ''' </summary>
    Public Sub RemoveTip(ByVal ctr As TipBox)
        SyncLock MaxTipDictionary
            For Each kpv As KeyValuePair(Of String, List(Of TipBox)) In MaxTipDictionary
                If kpv.Value.Contains(ctr) Then  '删除
                    OperateTipBox(kpv.Key, ctr, TipAction.Delete)
                    Exit For
                End If
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Add appends the tip. When the count passes MaxTipCount, item 0, the oldest, is removed and
    ''' closed; for example, the 21st tip closes the first. A map ID missing from the dictionary
    ''' leaves the tip untracked. Delete removes only from that map's list.
    ''' </summary>
    Public Sub OperateTipBox(ByVal MapID As String, ByVal ctr As TipBox, ByVal Action As TipAction)
        Try
            SyncLock MaxTipDictionary
                Select Case Action
                    Case TipAction.Add
                        '把控制添加到集合中。
                        If MaxTipDictionary.ContainsKey(MapID) Then
                            MaxTipDictionary.Item(MapID).Add(ctr)

                            '如果到达了上限，则删除最旧的一个
                            If MaxTipDictionary.Item(MapID).Count > MaxTipCount Then
                                Dim OldestTip As TipBox = MaxTipDictionary.Item(MapID).Item(0)
                                MaxTipDictionary.Item(MapID).Remove(OldestTip)
                                OldestTip.Close()
                            End If
                        End If
                    Case TipAction.Delete
                        If MaxTipDictionary.ContainsKey(MapID) Then
                            MaxTipDictionary.Item(MapID).Remove(ctr)
                        End If
                End Select
            End SyncLock
        Catch ex As Exception
            Pool.Func.WriteLog("MonitorMap.OperateTipBox", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reattaches the map's tips in the order they arrived. Calling BringToFront on each in turn
    ''' leaves the newest on top.
    ''' </summary>
    Public Sub ApplyTipBox(ByVal MapID As String)
        Try
            Dim ct As TipBox
            SyncLock MaxTipDictionary
                If MaxTipDictionary.ContainsKey(MapID) Then
                    For Each ct In MaxTipDictionary.Item(MapID)
                        '添加到界面上，并显示
                        Pic_MainMap.Controls.Add(ct)
                        ct.BringToFront()
                    Next
                End If
            End SyncLock
        Catch ex As Exception
            Pool.Func.WriteLog("MonitorMap.ApplyTipBox", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Without read rights the whole form is disabled. Without write rights the toolbar and context
    ''' menu are disabled. The terminal right decides which edit mode iniMap gives to new icons.
    ''' </summary>
    Sub SetRight(ByVal Smc As Pool.AppAccession) Implements Pool.IForm.SetRight
        If Not Smc.Read Then
            Enabled = False
            Exit Sub
        End If

        If Not Smc.WriteDatabase Then
            btn_Add_Tool.Enabled = False
            btn_Modify_Tool.Enabled = False
            btn_Delete_Tool.Enabled = False
            btn_Setting_Tool.Enabled = False
            ContextMenuStrip_TreeMap.Enabled = False
        End If

        If Not Smc.OperateTerminal Then
            IsRemoteControl = False
        Else
            IsRemoteControl = True
        End If
    End Sub
End Class
