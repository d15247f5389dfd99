''' <summary>
''' A form for managing access-control terminals and their doors, which sit under departments in a
''' tree. It stores them in the database and reads and writes their settings on the device. Picking
''' a terminal node starts a chain: ReadTerminal sends one GetSystemParameterRequest for
''' cmdList(CurrentIndex), and HandleGetInfoObject takes each reply, queues DisplayTerminalPara on
''' the form's thread and calls ReadTerminal again until the list runs out. Picking a door node
''' sends one GetDoorSettingRequest, and its reply fills the door tab through DisplayDoorPara. The
''' update buttons first save the record, then send settings through an Executor dialog on the
''' channel in CurrentChID. SetRight clears CanDB and CanTerminal, and those flags keep buttons off
''' across later selections.
''' </summary>
Public Class frm_TerminalAndDoor
    Implements Pool.IForm
    ''' <summary>
    ''' Cleared by SetRight when the account may not write the database. TreeView1_AfterSelect
    ''' re-enables the add, save and delete buttons on every selection only through this flag, so
    ''' the restriction survives tree navigation.
    ''' </summary>
    Private CanDB As Boolean = True
    ''' <summary>
    ''' Cleared by SetRight when the account may not operate terminals. In the shown code it is read
    ''' only by DisplayDoorPara, to decide whether btnUpdateDoor turns on after a door read.
    ''' </summary>
    Private CanTerminal As Boolean = True
    ''' <summary>
    ''' Tree of departments, terminals and doors. It is built in the constructor and filled in the
    ''' Load handler.
    ''' </summary>
    Private DepCtr As DepartmentTreeControl = Nothing
    ''' <summary>
    ''' Reset on every selection. With no node selected, this and CurrentDid both get the same new
    ''' GUID string.
    ''' </summary>
    Private CurrentDep As String = String.Empty
    ''' <summary>
    ''' Department key written into terminals created or saved from this form.
    ''' </summary>
    Private CurrentDid As String = String.Empty
    ''' <summary>
    ''' It is 0 at department level, the terminal node's Name at terminal level, and the parent
    ''' node's Name at door level. It becomes the TerminalID of doors added or saved here.
    ''' </summary>
    Private CurrentTerminalID As Integer = 0

    ''' <summary>
    ''' Ordered system parameters for the terminal read chain. ini adds ten entries, and requests go
    ''' out in this order. btnUpdateTerminal walks the same list but writes only three of them.
    ''' </summary>
    Private cmdList As New List(Of SemacV14.Request.ConfigureSystemParameterRequest.ParameterType)
    ''' <summary>
    ''' Position of the next parameter ReadTerminal will request. It is reset to 0 when a terminal
    ''' node is selected. Once it reaches cmdList.Count, the chain stops.
    ''' </summary>
    Private CurrentIndex As Integer = 0
    ''' <summary>
    ''' Terminal number put into every device request. It is taken from the database record, not
    ''' from the text box.
    ''' </summary>
    Private CurrentTid As Integer = 0
    ''' <summary>
    ''' Channel used to reach the device, from Terminal.GetChannelID. Empty means no channel, so no
    ''' device read is started. OnSuccess empties it again after shutting the channel down.
    ''' </summary>
    Private CurrentChID As String = String.Empty
    ''' <summary>
    ''' Door number on the terminal, sent with both the door read and the door write. It is set only
    ''' when a door node is selected.
    ''' </summary>
    Private CurrentDoorIndex As Integer = 1


    ''' <summary>
    ''' TimeZoneID values, in the order their items were added to each time-zone combo, so item i of
    ''' such a combo stands for Zonelst(i). Example: rows with IDs 3, 5 and 9 give Zonelst {3,5,9}.
    ''' A device value of 5 then selects index 1, and writing index 1 back sends 5.
    ''' </summary>
    Private Zonelst As New List(Of Integer)
    ''' <summary>
    ''' Builds the terminal-type tree, wires its AfterSelect to TreeView1_AfterSelect and fills the
    ''' fixed lists through ini. Tree data is loaded later, in the Load handler.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        DepCtr = New DepartmentTreeControl(Para.TypeOfDepartment.Terminal, True)
        With DepCtr
            .Dock = DockStyle.Fill
            .Editable = True
        End With
        AddHandler DepCtr.AfterSelect, AddressOf TreeView1_AfterSelect
        pnlLeft.Controls.Add(DepCtr)
        ' The label is shown only when a selected terminal has no channel.
        lblTerminalMessage.Visible = False
        ini()
    End Sub
    ''' <summary>
    ''' Fills the combo lists and cmdList, and is called from the constructor. Only the two
    ''' anti-duress and anti-pass-back lists are cleared first. cmdList, Zonelst and the other
    ''' combos are appended to, so a second call would add a second copy of each entry.
    ''' </summary>
    Public Sub ini()
        cbo_AntiDuress.Items.Clear()
        ' Index 0 is disabled and 1 is enabled. DisplayTerminalPara puts the device value straight
        ' into SelectedIndex, and btnUpdateTerminal sends SelectedIndex back, so this order has to
        ' match the device's values.
        cbo_AntiDuress.Items.Add("禁用")
        cbo_AntiDuress.Items.Add("启用")
        cbo_AntiPassBack.Items.Clear()
        cbo_AntiPassBack.Items.Add("禁用")
        cbo_AntiPassBack.Items.Add("启用")

        ' These ten Add calls set the order in which ReadTerminal requests the parameters.
        cmdList.Add(SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SemacIPAddress)
        cmdList.Add(SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SemacSubnetMask)
        cmdList.Add(SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SemacGateway)
        cmdList.Add(SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SemacDNS)
        cmdList.Add(SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SoftwareIPAddress)
        cmdList.Add(SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.WebManagementPort)
        cmdList.Add(SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.ListenPort)
        cmdList.Add(SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.AntiPassBack)
        cmdList.Add(SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.AntiDuress)
        cmdList.Add(SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.NextSemacIP)

        ' Lets pending window messages run before the database query blocks the thread.
        Application.DoEvents()
        ' For each TimeZone row, the text "[ID]:Name" is added to every ComboBox on TabDoor that
        ' is not in the exclusion list below. Example: ID 2 named Day becomes "[2]:Day".
        Using dtZone As DataTable = Pool.DBCommon.GetDatatable("select * from TimeZone")
            For Each itm As DataRow In dtZone.Rows
                Dim sItem As String = "[" & itm("TimeZoneID") & "]:" & itm("Name")
                ' TabDoor.Controls holds only the tab's direct children, so a combo placed inside
                ' another container on the tab gets no time-zone items.
                For Each con As Control In TabDoor.Controls
                    ' The test is on the exact type name, so a class derived from ComboBox does
                    ' not match.
                    If con.GetType().Name = "ComboBox" Then
                        Select Case con.Name
                            ' These combos hold fixed option lists rather than time zones. The
                            ' ones not filled in this method keep whatever items they were given
                            ' elsewhere.
                            Case "cbo_AccessLogRecord",
                                "cbo_DoorSensorMode",
                                "cbo_MultipleBadgeTimeZoneIndex_Type",
                                "cbo_MultipleBadgeAndPersonalPasswordTimeZoneIndex_Type",
                                "cbo_MultipleBadgeAndAdminPasswordTimeZoneIndex_Type",
                                "cbo_LockReleaseTimeZoneIndex_AfterFirstCardNeeded",
                                "cbo_RemoteGrantNeeded",
                                "cbo_DualInterlockingChecking",
                                "cmbDoorIndex",
                                "cmbDoorType"
                            Case Else
                                DirectCast(con, ComboBox).Items.Add(sItem)
                        End Select
                    End If
                Next
                ' One ID is added per row, in step with the combo items above, so index i matches
                ' in every time-zone combo only if each one started empty.
                Zonelst.Add(itm("TimeZoneID"))
            Next
        End Using
        ' The device's door sensor mode is used directly as SelectedIndex, so this order (0, 1, 2)
        ' must follow the device's values.
        cbo_DoorSensorMode.Items.Add("N/A")
        cbo_DoorSensorMode.Items.Add("一般模式(开/关)")
        cbo_DoorSensorMode.Items.Add("线路检测(短路/开路)")

        ' Index 0 ignores, 1 records and 2 is TA. The index is read from and sent to the device as
        ' it is.
        cbo_AccessLogRecord.Items.Add("忽略")
        cbo_AccessLogRecord.Items.Add("记录")
        cbo_AccessLogRecord.Items.Add("TA")
        ' Index 0 is double and 1 is triple. btnUpdateDoor sends this index as the second value of
        ' the matching DoorPara.
        cbo_MultipleBadgeTimeZoneIndex_Type.Items.Add("双重")
        cbo_MultipleBadgeTimeZoneIndex_Type.Items.Add("三重")

        cbo_MultipleBadgeAndAdminPasswordTimeZoneIndex_Type.Items.Add("双重")
        cbo_MultipleBadgeAndAdminPasswordTimeZoneIndex_Type.Items.Add("三重")


        cbo_MultipleBadgeAndPersonalPasswordTimeZoneIndex_Type.Items.Add("双重")
        cbo_MultipleBadgeAndPersonalPasswordTimeZoneIndex_Type.Items.Add("三重")


        ' Index 0 means not needed and 1 means needed. It travels as the second value of the
        ' LockReleaseTimeZoneIndex entry.
        cbo_LockReleaseTimeZoneIndex_AfterFirstCardNeeded.Items.Add("不需要")
        cbo_LockReleaseTimeZoneIndex_AfterFirstCardNeeded.Items.Add("需要")


        ' Index 0 is off and 1 is on. The device value is applied as SelectedIndex and sent back
        ' the same way.
        cbo_DualInterlockingChecking.Items.Add("关")
        cbo_DualInterlockingChecking.Items.Add("开")


        cbo_RemoteGrantNeeded.Items.Add("关")
        cbo_RemoteGrantNeeded.Items.Add("开")


    End Sub
    ''' <summary>
    ''' DoEvents lets the form paint before the tree is loaded.
    ''' </summary>
    Private Sub frm_HouseAndOwner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()
        DepCtr.LoadData()
    End Sub
    ''' <summary>
    ''' The arrival event belongs to the service, not to this form. Removing the handler here stops
    ''' replies from reaching a form that has been disposed.
    ''' </summary>
    Private Sub frm_TerminalAndDoor_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        RemoveHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleGetInfoObject
    End Sub
    ''' <summary>
    ''' Clears both tabs and turns off the edit buttons, then fills the tab for the selected level.
    ''' The level comes from DepCtr.SelectedNodeLevel, while Node supplies the IDs.
    ''' </summary>
    Private Sub TreeView1_AfterSelect( _
         ByVal Node As System.Windows.Forms.TreeNode)
        Try
            ' A fresh GUID string serves as a department key that matches no existing department.
            If IsNothing(Node) Then
                CurrentDep = Guid.NewGuid.ToString
                CurrentDid = CurrentDep
            Else
                CurrentDep = DepCtr.GetSelectedDepartmentString
                CurrentDid = DepCtr.GetSelectedDid()
            End If
            ' Every button is turned off first, and each level re-enables only its own buttons,
            ' gated by CanDB. The device update buttons are not changed here.
            btnAddTerminal.Enabled = False
            btnAddDoor.Enabled = False
            btnSaveTerminal.Enabled = False
            btnDeleteTerminal.Enabled = False
            btnDeleteDoor.Enabled = False
            btnSaveDoor.Enabled = False
            lblTerminalMessage.Visible = False
            lblDoorMessage.Visible = False
            ClearDoor()
            ClearTerminal()
            Select Case DepCtr.SelectedNodeLevel()
                ' Department level: only adding a terminal is possible, and the terminal context
                ' is reset to 0.
                Case Para.DepartmentLevel.Department
                    CurrentTerminalID = 0
                    btnAddTerminal.Enabled = CanDB
                Case Para.DepartmentLevel.Level2
                    btnAddTerminal.Enabled = False
                    ' The terminal node's Name holds the terminal ID as text. A non-numeric Name
                    ' throws, and the Catch below shows the error.
                    CurrentTerminalID = Node.Name
                    Dim obj As DBData.Terminal = DBStore.GetOneTerminalByTID(CInt(Node.Name))
                    txtTerminalID.Text = obj.TerminalID
                    txtTerminalName.Text = obj.TerminalName
                    txtTerminalNote.Text = obj.Note
                    btnSaveTerminal.Enabled = CanDB
                    btnAddDoor.Enabled = CanDB
                    btnDeleteTerminal.Enabled = CanDB

                    TabControl1.SelectedTab = TabTerminal
                    ' The read chain restarts at cmdList(0) for this terminal.
                    CurrentIndex = 0
                    ' An empty result means the device can't be reached. Only the message label is
                    ' shown, and the parameter fields stay cleared.
                    CurrentChID = Terminal.GetChannelID(obj.TerminalID)
                    CurrentTid = obj.TerminalID
                    If Not String.IsNullOrEmpty(CurrentChID) Then
                        ' Removing before adding leaves exactly one subscription. A second one
                        ' would handle each reply twice and advance CurrentIndex twice per reply.
                        ' Removing a handler that is not attached does nothing.
                        RemoveHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleGetInfoObject
                        AddHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleGetInfoObject
                        ReadTerminal()
                    Else
                        lblTerminalMessage.Visible = True
                    End If
                Case Para.DepartmentLevel.Level3
                    btnAddTerminal.Enabled = False

                    ' A door node's Name holds the DoorID.
                    Dim Obj As DBData.Door = DBStore.GetOneDoorByDoorID(CInt(Node.Name))
                    txtDoorID.Text = Obj.DoorID
                    txtDoorName.Text = Obj.DoorName
                    txtIPIN.Text = Obj.CameraIN
                    txtIPOut.Text = Obj.CameraOut
                    ' The door type is applied as SelectedIndex, so cmbDoorType's item order must
                    ' follow the Para.TypeOfDoor values.
                    cmbDoorIndex.Text = Obj.DoorIndex
                    cmbDoorType.SelectedIndex = Obj.DoorType
                    If Obj.DefaultCamera = DBData.Door.DefaultCameraType.OutCamera Then
                        radOut.Checked = True
                    Else
                        radIN.Checked = True
                    End If
                    CurrentDoorIndex = Obj.DoorIndex
                    ' The parent of a door node is its terminal node, whose Name is the terminal
                    ' ID.
                    CurrentTerminalID = Node.Parent.Name
                    ' Device requests use the terminal ID stored in the door record, while saves
                    ' use CurrentTerminalID from the tree.
                    CurrentTid = Obj.TerminalID
                    btnSaveDoor.Enabled = CanDB
                    btnDeleteDoor.Enabled = CanDB
                    TabControl1.SelectedTab = TabDoor
                    CurrentChID = Terminal.GetChannelID(Obj.TerminalID)
                    If Not String.IsNullOrEmpty(CurrentChID) Then
                        RemoveHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleGetInfoObject
                        AddHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleGetInfoObject
                        ' A single request. Its reply is handled in HandleGetInfoObject, which
                        ' then unsubscribes.
                        ReadDoor()
                    Else
                        lblDoorMessage.Visible = True
                    End If
            End Select
        Catch ex As Exception
            ' A failure, such as a missing record or a non-numeric node Name, is only shown.
            ' Buttons that were switched off above stay off.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for a terminal number, rejects one that already exists, and saves a terminal under the
    ''' current department. It then adds a child node with Name = ID and Tag 2, and reloads
    ''' terminals from the database.
    ''' </summary>
    Private Sub btnAddTerminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTerminal.Click
        Try
            Dim TBNumber As New Pool.InputBox(String.Empty, btnAddTerminal.Text, "请输入控制器编号")
            If TBNumber.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim str As String = TBNumber.Value.Trim
                If String.IsNullOrEmpty(str) Then Exit Sub
                ' "12" becomes 12. Text such as "12a" makes CInt throw, and the Catch shows the
                ' message.
                Dim id As Integer = CInt(str)
                If DBStore.IsExistTerminalID(id) Then
                    MessageBox.Show(str & " 已存在")
                    Exit Sub
                End If
                ' With no department selected, the exception goes to the Catch below, so nothing
                ' is saved.
                If String.IsNullOrEmpty(DepCtr.GetSelectedDepartmentString) Then
                    Throw New ArgumentNullException
                End If
                Dim NewTerminal As New DBData.Terminal
                ' The new terminal's name starts out as its number text. It can be changed later
                ' through btnSaveTerminal.
                NewTerminal.TerminalName = str
                NewTerminal.TerminalID = id
                NewTerminal.Department = CurrentDid
                DBStore.AddTerminal(NewTerminal)
                Dim treeNode As New TreeNode()
                treeNode.Text = str
                treeNode.Name = id.ToString
                ' Tag 2 marks a terminal node. Door nodes get CInt(Para.DepartmentLevel.Level3).
                treeNode.Tag = 2
                DepCtr.SelectedNode.Nodes.Add(treeNode)
                DepCtr.SelectedNode.Expand()
                Terminal.LoadTerminalFromDB()
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a door with index 1 to 4 under the selected terminal. The door's name and index are
    ''' both that number, and its type is UserWay.
    ''' </summary>
    Private Sub btnAddUserDoor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDoor.Click
        Try
            Dim TBNumber As New Pool.InputBox(String.Empty, btnAddDoor.Text, "请输入通道编号(范围:1至4)")
            If TBNumber.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim str As String = TBNumber.Value.Trim
                If String.IsNullOrEmpty(str) Then Exit Sub
                ' Input outside 1 to 4, such as "0" or "5", or non-numeric input, exits without a
                ' message.
                If Not Pool.Verify.IsPureNumberInRangeAndNotEmpty(str, 1, 4) Then Exit Sub
                Dim id As Integer = CInt(str)
                Dim NewDoor As New DBData.Door()

                ' DoorID starts at 0. The new node's Name is read from NewDoor.DoorID after
                ' AddDoor returns, so it holds whatever ID the record has at that point.
                NewDoor.DoorID = 0
                NewDoor.DoorName = id
                NewDoor.TerminalID = CurrentTerminalID
                NewDoor.DoorIndex = id
                NewDoor.DoorType = Para.TypeOfDoor.UserWay
                DBStore.AddDoor(NewDoor)
                Dim treeNode As New TreeNode()
                treeNode.Text = str
                treeNode.Name = NewDoor.DoorID
                treeNode.Tag = CInt(Para.DepartmentLevel.Level3)
                DepCtr.SelectedNode.Nodes.Add(treeNode)
                DepCtr.SelectedNode.Expand()
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Saves terminal fields to the database only, with no device traffic. The record is built from
    ''' the text boxes, and its Department is always CurrentDid.
    ''' </summary>
    Private Sub btnSaveTerminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTerminal.Click
        If Not Pool.Verify.IsPureNumberAndNotEmptyInTextBox(txtTerminalID) Then Exit Sub
        If Not Pool.Verify.IsNotEmptyInTextBox(txtTerminalName) Then Exit Sub
        Try
            Dim Obj As New DBData.Terminal
            Obj.Department = CurrentDid
            ' The text passes the numeric check above before it is converted into TerminalID.
            Obj.TerminalID = txtTerminalID.Text.Trim
            Obj.TerminalName = txtTerminalName.Text.Trim
            Obj.Note = txtTerminalNote.Text.Trim

            DBStore.ModifyTerminal(Obj)
            Terminal.LoadTerminalFromDB()
            ' Keeps the tree label in step with the saved name.
            DepCtr.SelectedNode.Text = Obj.TerminalName
            MessageBox.Show("保存成功")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Only text boxes are cleared. The anti-pass-back and anti-duress combos keep their previous
    ''' selection until a new reply replaces it.
    ''' </summary>
    Private Sub ClearTerminal()
        txtTerminalID.Text = String.Empty
        txtTerminalName.Text = String.Empty
        txtTerminalNote.Text = String.Empty
        txt_WebManagementPort.Text = String.Empty
        txt_SoftIPAddress.Text = String.Empty
        txt_SemacSubnetMask.Text = String.Empty
        txt_SemacIPAddress.Text = String.Empty
        txt_SemacGateway.Text = String.Empty
        txt_SemacDNS.Text = String.Empty
        txt_NextSemacIP.Text = String.Empty
        txt_ListenPort.Text = String.Empty
        txt_AntiPassBack_Time.Text = String.Empty
        txt_AntiDuress_Password.Text = String.Empty
    End Sub
    ''' <summary>
    ''' Only these four text boxes are cleared. The door combos and numeric inputs keep the previous
    ''' door's values until DisplayDoorPara overwrites them, which happens only after a successful
    ''' read.
    ''' </summary>
    Private Sub ClearDoor()
        txtDoorID.Text = String.Empty
        txtDoorName.Text = String.Empty
        txtIPIN.Text = String.Empty
        txtIPOut.Text = String.Empty
    End Sub
    ''' <summary>
    ''' Saves door fields to the database only. If cmbDoorIndex has no selected item,
    ''' SelectedItem.ToString throws and the Catch reports it.
    ''' </summary>
    Private Sub btnSaveDoor_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveDoor.Click
        If Not Pool.Verify.IsPureNumberAndNotEmptyInTextBox(txtDoorID) Then Exit Sub
        If Not Pool.Verify.IsNotEmptyInTextBox(txtDoorName) Then Exit Sub
        Try
            Dim obj As New DBData.Door
            obj.DoorID = CInt(txtDoorID.Text)
            obj.TerminalID = CurrentTerminalID
            obj.DoorName = txtDoorName.Text.Trim
            obj.DoorIndex = CInt(cmbDoorIndex.SelectedItem.ToString)
            ' With no type selected, SelectedIndex is -1 and is cast into the enum as it is.
            obj.DoorType = CType(cmbDoorType.SelectedIndex, Para.TypeOfDoor)
            obj.CameraOut = txtIPOut.Text.Trim
            obj.CameraIN = txtIPIN.Text.Trim
            obj.Note = String.Empty
            If radOut.Checked Then
                obj.DefaultCamera = DBData.Door.DefaultCameraType.OutCamera
            Else
                obj.DefaultCamera = DBData.Door.DefaultCameraType.InCamera
            End If

            ' DBStore.IsExistDoorExceptMe decides whether another record conflicts. On a conflict
            ' nothing is saved, and focus moves to the index combo.
            If DBStore.IsExistDoorExceptMe(obj) Then
                MessageBox.Show("记录已存在，请选择不同的索引号。")
                cmbDoorIndex.Focus()
                Exit Sub
            End If
            DBStore.ModifyDoor(obj)
            DepCtr.SelectedNode.Text = obj.DoorName
            MessageBox.Show("保存成功")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' One step of the terminal read chain. When CurrentIndex has passed the end of cmdList, it
    ''' unsubscribes and stops. Otherwise it sends the request for the next parameter. Example: with
    ''' ten entries, the eleventh call (CurrentIndex 10) ends the chain.
    ''' </summary>
    Private Sub ReadTerminal()
        If cmdList.Count <= CurrentIndex Then
            RemoveHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleGetInfoObject
            SetTerminalButtonEnable()
            Exit Sub
        End If
        Dim Obj As SemacV14.Request.ConfigureSystemParameterRequest.ParameterType = cmdList(CurrentIndex)
        ' The index advances before the send, so the next call from HandleGetInfoObject requests
        ' the following parameter.
        CurrentIndex += 1
        Dim request As New SemacV14.Request.GetSystemParameterRequest(CurrentTid, Obj)
        SemacV14.Service.SendingQueue.Send(New SemacV14.Service.ExecuteArgz(CurrentChID, request))
    End Sub
    ''' <summary>
    ''' Requests all settings of one door, identified by CurrentTid and CurrentDoorIndex, in a
    ''' single request.
    ''' </summary>
    Private Sub ReadDoor()
        Dim request As New SemacV14.Request.GetDoorSettingRequest(CurrentTid, CurrentDoorIndex)
        SemacV14.Service.SendingQueue.Send(New SemacV14.Service.ExecuteArgz(CurrentChID, request))
    End Sub
    ''' <summary>
    ''' Replies of any other command type are ignored. Control updates go through BeginInvoke, so
    ''' they run on the form's thread.
    ''' </summary>
    Private Sub HandleGetInfoObject(ByVal Ea As SemacV14.Service.ExecuteArgz)
        Select Case Ea.CommandType
            Case SemacV14.Define.CommandType.GetSystemParameter
                ' ExecuteArgz travels as the sender argument, which DisplayTerminalPara casts
                ' back. The next request is sent at once, so the display of this reply can run
                ' after that request has left.
                Me.BeginInvoke(New EventHandler(AddressOf DisplayTerminalPara), New Object() {Ea, Nothing})
                ReadTerminal()
            Case SemacV14.Define.CommandType.GetDoorSetting
                ' The door read is a single shot, so the subscription ends with its first reply.
                RemoveHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleGetInfoObject
                Me.BeginInvoke(New Para.ExecuteArgzHandler(AddressOf DisplayDoorPara), New Object() {Ea})
        End Select
    End Sub

    ''' <summary>
    ''' Each reply carries one parameter, and SEMACParameter selects which control it fills. If the
    ''' callback entity is Nothing, nothing changes. An entity of another type makes DirectCast
    ''' throw.
    ''' </summary>
    Public Sub DisplayTerminalPara(sender As Object, e As EventArgs)
        Dim Node As SemacV14.Entity.GetSystemParameterEntity = DirectCast(DirectCast(sender, SemacV14.Service.ExecuteArgz).CallbackEntity, SemacV14.Entity.GetSystemParameterEntity)
        If Not IsNothing(Node) Then
            Select Case Node.SEMACParameter
                Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SemacIPAddress
                    txt_SemacIPAddress.Text = Node.SemacIPAddress
                Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SemacSubnetMask
                    txt_SemacSubnetMask.Text = Node.SemacSubnetMask
                Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SemacGateway
                    txt_SemacGateway.Text = Node.SemacGateway
                Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SemacDNS
                    txt_SemacDNS.Text = Node.SemacDNS
                Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SoftwareIPAddress
                    txt_SoftIPAddress.Text = Node.SoftwareIPAddress
                Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.ListenPort
                    txt_ListenPort.Text = Node.ListenPort
                Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.AntiPassBack
                    ' The device value becomes the index: 0 is disabled and 1 is enabled, in the
                    ' order set in ini. The tolerance time fills the text box next to it.
                    cbo_AntiPassBack.SelectedIndex = Node.AntiPassBack
                    txt_AntiPassBack_Time.Text = Node.AntiPassBackToleranceTime
                Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.AntiDuress
                    cbo_AntiDuress.SelectedIndex = Node.AntiDuress
                    txt_AntiDuress_Password.Text = Node.AntiDuressPassword
                Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.NextSemacIP
                    txt_NextSemacIP.Text = Node.NextSemacIP
                Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.WebManagementPort
                    txt_WebManagementPort.Text = Node.WebManagementPort
                ' Parameter types without a case here leave the form unchanged.
                Case Else
            End Select
        End If
    End Sub
    Private Sub SetTerminalButtonEnable()

    End Sub
    ''' <summary>
    ''' Saves the terminal to the database, as btnSaveTerminal does, and then, if a channel is
    ''' available, writes settings to the device. Only AntiDuress, AntiPassBack and NextSemacIP are
    ''' queued, followed by SystemBoot. An Executor dialog runs the queue, and OnSuccess then closes
    ''' the channel.
    ''' </summary>
    Private Sub btnUpdateTerminal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateTerminal.Click
        Try
            If Not Pool.Verify.IsPureNumberAndNotEmptyInTextBox(txtTerminalID) Then Exit Sub
            If Not Pool.Verify.IsNotEmptyInTextBox(txtTerminalName) Then Exit Sub
            Dim Obj As New DBData.Terminal
            Obj.Department = CurrentDid
            Obj.TerminalID = txtTerminalID.Text.Trim
            Obj.TerminalName = txtTerminalName.Text.Trim
            Obj.Note = txtTerminalNote.Text.Trim

            DBStore.ModifyTerminal(Obj)
            Terminal.LoadTerminalFromDB()
            DepCtr.SelectedNode.Text = Obj.TerminalName


            ' With no channel held, the two-argument GetChannelID is asked for one. When it
            ' returns False, the update ends after the database save and reports success.
            If String.IsNullOrEmpty(CurrentChID) Then
                If Not Terminal.GetChannelID(CurrentChID, CurrentTid) Then
                    MessageBox.Show("保存成功")
                    Exit Sub
                End If
            End If

            Dim SendingQueue As New List(Of SemacV14.Service.ExecuteArgz)
            For Each Para As SemacV14.Request.ConfigureSystemParameterRequest.ParameterType In cmdList
                Dim Request As New SemacV14.Request.ConfigureSystemParameterRequest(CurrentTid, CType(Para, SemacV14.Request.ConfigureSystemParameterRequest.ParameterType))
                Select Case Para
                    Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.AntiDuress
                        ' Sent as "index|text". Example: enabled with password 1234 gives
                        ' "1|1234". With nothing selected the index part is -1.
                        Request.Value = cbo_AntiDuress.SelectedIndex & "|" & txt_AntiDuress_Password.Text.Trim
                    Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.AntiPassBack
                        Request.Value = cbo_AntiPassBack.SelectedIndex & "|" & txt_AntiPassBack_Time.Text.Trim
                    Case SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.NextSemacIP
                        Request.Value = txt_NextSemacIP.Text.Trim
                    ' Every other parameter in cmdList is skipped, so the network values shown on
                    ' the tab are never written by this button.
                    Case Else
                        Continue For

                End Select
                Dim ExecuteArgz As New SemacV14.Service.ExecuteArgz(CurrentChID, Request)
                SendingQueue.Add(ExecuteArgz)
            Next
            ' SystemBoot is queued last, after the parameter writes.
            Dim RqBoot As New SemacV14.Request.ConfigureSystemParameterRequest(CurrentTid, SemacV14.Request.ConfigureSystemParameterRequest.ParameterType.SystemBoot)
            Dim RequestBoot As New SemacV14.Service.ExecuteArgz(CurrentChID, RqBoot)
            SendingQueue.Add(RequestBoot)
            ' The Executor form runs the queue modally. OnSuccess is passed as its success
            ' callback.
            Dim SendHandler As New Executor.OnSuccessHandler(AddressOf OnSuccess)
            Dim frm As Form = Executor.CreateForm(SendingQueue, SendHandler)
            frm.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Shuts the channel down and forgets it. A later update from this form then has to get a new
    ''' channel through GetChannelID.
    ''' </summary>
    Private Sub OnSuccess()
        SemacV14.Service.CurrentService.ShutDown(CurrentChID)
        CurrentChID = String.Empty
    End Sub
    ''' <summary>
    ''' On a completed read, each time-zone ID from the device is turned into a combo index by
    ''' searching Zonelst, and an ID not found leaves that combo unchanged. The other values go
    ''' straight into SelectedIndex or Value. A value out of range throws, and controls after that
    ''' point keep their previous values. A failed read shows only the error message.
    ''' </summary>
    Public Sub DisplayDoorPara(Ea As SemacV14.Service.ExecuteArgz)
        Try
            Dim Obj As SemacV14.Entity.GetDoorSettingEntity = Ea.CallbackEntity
            If Ea.IsCompleted Then
                ' Example: with Zonelst {3,5,9}, an ExitButtonTimeZoneIndex of 9 matches at i = 2
                ' and selects the third item.
                For i As Integer = 0 To Zonelst.Count - 1
                    If Obj.FirstSpecifiedCardINTimeZoneIndex = Zonelst(i) Then cbo_FirstSpecifiedCardINTimeZoneIndex.SelectedIndex = i
                    If Obj.MultipleBadgeAndAdminPasswordTimeZoneIndex = Zonelst(i) Then cbo_MultipleBadgeAndAdminPasswordTimeZoneIndex.SelectedIndex = i
                    If Obj.MultipleBadgeAndPersonalPasswordTimeZoneIndex = Zonelst(i) Then cbo_MultipleBadgeAndPersonalPasswordTimeZoneIndex.SelectedIndex = i
                    If Obj.MultipleBadgeTimeZoneIndex = Zonelst(i) Then cbo_MultipleBadgeTimeZoneIndex.SelectedIndex = i
                    If Obj.CardAndAdminPasswordTimeZoneIndex = Zonelst(i) Then cbo_CardAndAdminPasswordTimeZoneIndex.SelectedIndex = i
                    If Obj.AdminPasswordTimeZoneIndex = Zonelst(i) Then cbo_AdminPasswordTimeZoneIndex.SelectedIndex = i
                    If Obj.CardAndPersonalPasswordTimeZoneIndex = Zonelst(i) Then cbo_CardAndPersonalPasswordTimeZoneIndex.SelectedIndex = i
                    If Obj.CommonPasswordTimeZoneIndex = Zonelst(i) Then cbo_CommonPasswordTimeZoneIndex.SelectedIndex = i
                    If Obj.CardOnlyTimeZoneIndex = Zonelst(i) Then cbo_CardOnlyTimeZoneIndex.SelectedIndex = i
                    If Obj.CardOrCommonPasswordTimeZoneIndex = Zonelst(i) Then cbo_CardOrCommonPasswordTimeZoneIndex.SelectedIndex = i
                    If Obj.LockReleaseTimeZoneIndex = Zonelst(i) Then cbo_LockReleaseTimeZoneIndex.SelectedIndex = i
                    If Obj.ExitButtonTimeZoneIndex = Zonelst(i) Then cbo_ExitButtonTimeZoneIndex.SelectedIndex = i
                Next
                ' The device flag is the index directly: 0 is double and 1 is triple.
                cbo_MultipleBadgeTimeZoneIndex_Type.SelectedIndex = Obj.MultipleBadgeTimeZoneIndex_DoubleTriple
                cbo_MultipleBadgeAndPersonalPasswordTimeZoneIndex_Type.SelectedIndex = Obj.MultipleBadgeAndPersonalPasswordTimeZoneIndex_DoubleTriple
                cbo_MultipleBadgeAndAdminPasswordTimeZoneIndex_Type.SelectedIndex = Obj.MultipleBadgeAndAdminPasswordTimeZoneIndex_DoubleTriple
                cbo_LockReleaseTimeZoneIndex_AfterFirstCardNeeded.SelectedIndex = Obj.LockReleaseTimeZoneIndex_AfterFirstCardNeeded
                ' Assigning a NumericUpDown a Value outside its Minimum and Maximum throws
                ' ArgumentOutOfRangeException, which the Catch below reports.
                nup_AntiPassBackINLevel.Value = Obj.AntiPassBackINLevel
                nup_AntiPassBackOutLevel.Value = Obj.AntiPassBackOutLevel
                cbo_DualInterlockingChecking.SelectedIndex = Obj.DualInterlockingChecking
                cbo_RemoteGrantNeeded.SelectedIndex = Obj.RemoteGrantNeeded
                nup_LockReleaseTime.Value = Obj.LockReleaseTime
                nup_DoorOpenDelayTime.Value = Obj.DoorOpenDelayTime
                cbo_AccessLogRecord.SelectedIndex = Obj.AccessLogRecord
                cbo_DoorSensorMode.SelectedIndex = Obj.DoorSensorMode
                ' The device update button is enabled only after a successful read, and only with
                ' terminal and database rights.
                btnUpdateDoor.Enabled = CanTerminal AndAlso CanDB
            Else
                MessageBox.Show(Ea.ErrorMessage, "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the door record as btnSaveDoor does, then sends the door's full setting to the device.
    ''' If no channel is held or can be obtained, it stops after the database save.
    ''' </summary>
    Private Sub btnUpdateDoor_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdateDoor.Click
        Try
            If Not Pool.Verify.IsPureNumberAndNotEmptyInTextBox(txtDoorID) Then Exit Sub
            If Not Pool.Verify.IsNotEmptyInTextBox(txtDoorName) Then Exit Sub
            Dim Obj As New DBData.Door
            With Obj
                .DoorID = CInt(txtDoorID.Text)
                .TerminalID = CurrentTerminalID
                .DoorName = txtDoorName.Text.Trim
                .DoorIndex = CInt(cmbDoorIndex.SelectedItem.ToString)
                .DoorType = CType(cmbDoorType.SelectedIndex, Para.TypeOfDoor)
                .CameraOut = txtIPOut.Text.Trim
                .CameraIN = txtIPIN.Text.Trim
                .Note = String.Empty
                If radOut.Checked Then
                    .DefaultCamera = DBData.Door.DefaultCameraType.OutCamera
                Else
                    .DefaultCamera = DBData.Door.DefaultCameraType.InCamera
                End If

            End With
            If DBStore.IsExistDoorExceptMe(Obj) Then
                MessageBox.Show("记录已存在。请选择不同的通道编号")
                cmbDoorIndex.Focus()
                Exit Sub
            End If
            DBStore.ModifyDoor(Obj)
            DepCtr.SelectedNode.Text = Obj.DoorName


            If String.IsNullOrEmpty(CurrentChID) Then
                If Not Terminal.GetChannelID(CurrentChID, CurrentTid) Then
                    MessageBox.Show("保存成功")
                    Exit Sub
                End If
            End If
            ' Each DoorPara holds a parameter type, a main value and a second value. The second
            ' value carries the double/triple flag, the after-first-card flag or the out level,
            ' and is 0 everywhere else.
            Dim Paralst As New List(Of SemacV14.Request.DoorSettingRequest.DoorPara)
            ' The time-zone ID is read back through Zonelst at the combo's SelectedIndex. With no
            ' selection the index is -1, the list access throws, and the Catch reports it before
            ' anything is sent.
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.FirstSpecifiedCardINTimeZoneIndex _
                                                                              , Zonelst(cbo_FirstSpecifiedCardINTimeZoneIndex.SelectedIndex) _
                                                                               , 0))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.MultipleBadgeAndAdminPasswordTimeZoneIndex _
                                                                              , Zonelst(cbo_MultipleBadgeAndAdminPasswordTimeZoneIndex.SelectedIndex) _
                                                                               , cbo_MultipleBadgeAndAdminPasswordTimeZoneIndex_Type.SelectedIndex))

            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.MultipleBadgeAndPersonalPasswordTimeZoneIndex _
                                                                              , Zonelst(cbo_MultipleBadgeAndPersonalPasswordTimeZoneIndex.SelectedIndex) _
                                                                               , cbo_MultipleBadgeAndPersonalPasswordTimeZoneIndex_Type.SelectedIndex))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.MultipleBadgeTimeZoneIndex _
                                                                              , Zonelst(cbo_MultipleBadgeTimeZoneIndex.SelectedIndex) _
                                                                               , cbo_MultipleBadgeTimeZoneIndex_Type.SelectedIndex))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.CardAndAdminPasswordTimeZoneIndex _
                                                                              , Zonelst(cbo_CardAndAdminPasswordTimeZoneIndex.SelectedIndex) _
                                                                               , 0))

            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.AdminPasswordTimeZoneIndex _
                                                                              , Zonelst(cbo_AdminPasswordTimeZoneIndex.SelectedIndex) _
                                                                               , 0))


            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.CardAndPersonalPasswordTimeZoneIndex _
                                                                              , Zonelst(cbo_CardAndPersonalPasswordTimeZoneIndex.SelectedIndex) _
                                                                               , 0))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.CommonPasswordTimeZoneIndex _
                                                                              , Zonelst(cbo_CommonPasswordTimeZoneIndex.SelectedIndex) _
                                                                               , 0))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.CardOnlyTimeZoneIndex _
                                                                              , Zonelst(cbo_CardOnlyTimeZoneIndex.SelectedIndex) _
                                                                               , 0))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.CardOrCommonPasswordTimeZoneIndex _
                                                                              , Zonelst(cbo_CardOrCommonPasswordTimeZoneIndex.SelectedIndex) _
                                                                               , 0))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.LockReleaseTimeZoneIndex _
                                                                              , Zonelst(cbo_LockReleaseTimeZoneIndex.SelectedIndex) _
                                                                               , cbo_LockReleaseTimeZoneIndex_AfterFirstCardNeeded.SelectedIndex))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.ExitButtonTimeZoneIndex _
                                                                              , Zonelst(cbo_ExitButtonTimeZoneIndex.SelectedIndex) _
                                                                               , 0))
            ' Both levels travel in one entry: the in level as the main value and the out level as
            ' the second.
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.AntiPassBackLevel _
                                                                              , Convert.ToInt32(nup_AntiPassBackINLevel.Value) _
                                                                               , Convert.ToInt32(nup_AntiPassBackOutLevel.Value)))

            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.DualInterlockingChecking _
                                                                              , cbo_DualInterlockingChecking.SelectedIndex _
                                                                               , 0))

            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.RemoteGrantNeeded _
                                                                              , cbo_RemoteGrantNeeded.SelectedIndex _
                                                                               , 0))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.LockReleaseTime _
                                                                              , Convert.ToInt32(nup_LockReleaseTime.Value) _
                                                                               , 0))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.DoorOpenDelayTime _
                                                                              , Convert.ToInt32(nup_DoorOpenDelayTime.Value) _
                                                                               , 0))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.AccessLogRecord _
                                                                              , cbo_AccessLogRecord.SelectedIndex _
                                                                               , 0))
            Paralst.Add(New SemacV14.Request.DoorSettingRequest.DoorPara(SemacV14.Request.DoorSettingRequest.ParameterType.DoorSensorMode _
                                                                              , cbo_DoorSensorMode.SelectedIndex _
                                                                               , 0))

            ' One request carries all nineteen entries. It targets CurrentDoorIndex, which was set
            ' when the node was selected, not the index just saved from cmbDoorIndex.
            Dim Request As New SemacV14.Request.DoorSettingRequest(CurrentTid, CurrentDoorIndex, Paralst)
            Dim SendingQueue As New List(Of SemacV14.Service.ExecuteArgz)
            SendingQueue.Add(New SemacV14.Service.ExecuteArgz(CurrentChID, Request))

            ' No success handler is passed, so, unlike the terminal update, the channel stays open
            ' afterward.
            Executor.CreateForm(SendingQueue).ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Without read rights, the whole form area is disabled and the checks stop. Without database
    ''' write rights, every edit button goes off and CanDB is cleared, so later selections keep them
    ''' off. Without terminal rights, both device update buttons go off and CanTerminal is cleared,
    ''' which keeps btnUpdateDoor off after door reads.
    ''' </summary>
    Public Sub SetRight(Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        If Not Acc.Read Then
            pnlLeft.Enabled = False
            pnlTop.Enabled = False
            TabControl1.Enabled = False
            Exit Sub
        End If
        If Not Acc.WriteDatabase Then
            btnAddDoor.Enabled = False
            btnAddTerminal.Enabled = False
            btnSaveDoor.Enabled = False
            btnSaveTerminal.Enabled = False
            btnUpdateTerminal.Enabled = False
            btnUpdateDoor.Enabled = False
            btnDeleteTerminal.Enabled = False
            btnDeleteDoor.Enabled = False

            CanDB = False
        End If
        ' Refers to the same parameter as Acc, because VB names are case-insensitive.
        If Not acc.OperateTerminal Then
            btnUpdateDoor.Enabled = False
            btnUpdateTerminal.Enabled = False
            CanTerminal = False
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, deletes using the selected node's Did, removes the same ID through
    ''' Terminal.RemoveFromDB and then drops the node from its parent. The Department value is
    ''' filled in but only Did is passed on.
    ''' </summary>
    Private Sub btnDeleteTerminal_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteTerminal.Click
        If (MessageBox.Show("确定删除选定的控制器?", btnDeleteTerminal.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
            Try
                Dim Obj As New DBData.CommonDepartment
                Obj.Department = DepCtr.GetSelectedDepartmentString
                Obj.Did = DepCtr.GetSelectedDid
                DBStore.DeleteTerminal(Obj.Did)
                Terminal.RemoveFromDB(New List(Of Integer) From {Obj.Did})
                DepCtr.SelectedNode.Parent.Nodes.Remove(DepCtr.SelectedNode)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, deletes using the selected node's Did and drops the node from its
    ''' parent. A failure leaves the tree unchanged and shows the message.
    ''' </summary>
    Private Sub btnDeleteDoor_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteDoor.Click
        If (MessageBox.Show("确定删除选定的通道?", btnDeleteDoor.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
            Try
                Dim Obj As New DBData.CommonDepartment
                Obj.Department = DepCtr.GetSelectedDepartmentString
                Obj.Did = DepCtr.GetSelectedDid
                DBStore.DeleteDoor(Obj.Did)
                DepCtr.SelectedNode.Parent.Nodes.Remove(DepCtr.SelectedNode)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text)
            End Try
        End If
    End Sub
End Class
