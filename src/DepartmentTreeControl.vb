Imports Solledex.DBData
Public Class DepartmentTreeControl
    ''' <summary>
    ''' The department type passed in is stored in Ty and picks the DBStore method family for every
    ''' load, add, rename and delete. Editable is forced to False, so the edit buttons start hidden
    ''' until a caller sets it. When isNew is True, the context menu is attached to the tree and the
    ''' top button panel is shown; otherwise the panel is hidden.
    ''' </summary>
    Sub New(ByVal T As Para.TypeOfDepartment, ByVal isNew As Boolean)
        Me.InitializeComponent()
        Ty = T
        Me.Editable = False
        If isNew Then
            Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
            Me.Panel_topBtn.Visible = True
        Else
            Me.Panel_topBtn.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Raised by TreeView1_AfterSelect with the newly selected node, just before the button states
    ''' are recalculated.
    ''' </summary>
    Public Event AfterSelect(Node As TreeNode)
    ''' <summary>
    ''' Backing field for Editable; LoadbtnEnabled changes nothing while this is False.
    ''' </summary>
    Private CanEdit As Boolean = False
    ''' <summary>
    ''' Only the constructor assigns this, so a control instance stays bound to one department type
    ''' for its lifetime.
    ''' </summary>
    Private Ty As Para.TypeOfDepartment = Para.TypeOfDepartment.Owner
    ''' <summary>
    ''' Read at the end of LoadData. True expands the whole tree and selects the first child of the
    ''' root; False expands only the root.
    ''' </summary>
    Public DefaultExpandAll As Boolean = True
    ''' <summary>
    ''' Each action has a paired toolbar button and menu item, and both are set together from the
    ''' selected node's level. Top allows add only, so the root cannot be renamed or deleted.
    ''' Department allows everything. Any other level, including the -1 returned when nothing is
    ''' selected, allows delete only.
    ''' </summary>
    Public Sub LoadbtnEnabled()
        If CanEdit Then
            Dim l As Para.DepartmentLevel = SelectedNodeLevel()
            Select Case l
                Case Para.DepartmentLevel.Top
                    btnAddDep.Enabled = True
                    btnNew.Enabled = True
                    btnModifyDep.Enabled = False
                    btnEdit.Enabled = False
                    btnDeleteDep.Enabled = False
                    btnDelete.Enabled = False
                Case Para.DepartmentLevel.Department
                    btnAddDep.Enabled = True
                    btnNew.Enabled = True
                    btnModifyDep.Enabled = True
                    btnEdit.Enabled = True
                    btnDeleteDep.Enabled = True
                    btnDelete.Enabled = True
                Case Else
                    btnAddDep.Enabled = False
                    btnNew.Enabled = False
                    btnModifyDep.Enabled = False
                    btnEdit.Enabled = False
                    btnDeleteDep.Enabled = True
                    btnDelete.Enabled = True
            End Select
        End If
    End Sub
    Public Sub LoadData()
        ' Clearing first lets the refresh button call this repeatedly without duplicating nodes.
        Me.TreeView1.Nodes.Clear()
        Dim Company As String = Pool.Func.GetNodeValue("Option/Company")
        ' When the configured name is missing, a fixed default name is used for the root.
        If String.IsNullOrEmpty(Company) Then
            Company = "某某小区"
        End If
        Dim Top As New TreeNode
        Top.Text = Company
        ' The root's Tag is read back through SelectedNodeLevel like any other node's, and its
        ' Name is what GetSelectedDid returns when the root is selected.
        Top.Name = "top"
        Top.Tag = "65535" 'UInt16.MaxValue
        Me.TreeView1.Nodes.Add(Top)
        ' Lets pending window messages, including the repaint of the new root, be processed before
        ' the possibly slow database load.
        Application.DoEvents()

        Try
            Dim dtbl As DataTable = Nothing
            ' A Ty value with no case here leaves dtbl as Nothing, and the method returns with
            ' only the root in the tree.
            Select Case Ty
                Case Para.TypeOfDepartment.Owner
                    dtbl = DBStore.LoadOwnerDepartment
                Case Para.TypeOfDepartment.Device
                    dtbl = DBStore.LoadDevicesDepartment
                Case Para.TypeOfDepartment.Guanggao
                    dtbl = DBStore.LoadGuanggaoDepartment
                Case Para.TypeOfDepartment.Company
                    dtbl = DBStore.LoadCompanyDepartment
                Case Para.TypeOfDepartment.Car
                    dtbl = DBStore.LoadCarDepartment
                Case Para.TypeOfDepartment.Terminal
                    dtbl = DBStore.LoadTerminalDepartment
            End Select
            If IsNothing(dtbl) Then
                Return
            End If
            ' First pass: a path without a backslash is a top-level department, so it is added
            ' directly under the root. The row is then removed so the second pass sees only nested
            ' paths. Looping backwards keeps the remaining indexes valid while RemoveAt shifts
            ' later rows, and it also means top-level nodes appear in reverse table order.
            If dtbl.Rows.Count > 0 Then
                Dim i As Integer
                For i = dtbl.Rows.Count - 1 To 0 Step -1
                    Dim dr As DataRow = dtbl.Rows(i)
                    Dim s As String = dr("Department")
                    If s.IndexOf("\") < 0 Then
                        Dim tnd As New TreeNode
                        tnd.Text = s
                        tnd.Name = dr("Did")
                        tnd.Tag = dr("DType")
                        Me.TreeView1.Nodes(0).Nodes.Add(tnd)
                        dtbl.Rows.RemoveAt(i)
                    End If
                Next
                ' Second pass: each remaining path is split on backslashes. The first segment must
                ' match an existing top-level node by text. Otherwise the row is skipped, so
                ' nested rows whose top-level row is absent never appear.
                For i = dtbl.Rows.Count - 1 To 0 Step -1
                    Dim dr As DataRow = dtbl.Rows(i)
                    If dr("Department") Is System.DBNull.Value Then
                        Continue For
                    End If
                    Dim Department As String = dr("Department")
                    If String.IsNullOrEmpty(Department) Then
                        Continue For
                    End If
                    Dim D() As String = Department.Split("\")
                    Dim FirstName As String = D(0)
                    Dim Node2Bind As TreeNode = Nothing
                    For Each n As TreeNode In Me.TreeView1.Nodes(0).Nodes
                        If n.Text = FirstName Then
                            Node2Bind = n
                            Exit For
                        End If
                    Next
                    If IsNothing(Node2Bind) Then
                        Continue For
                    End If
                    ' This loop walks the rest of the segments, reusing a child with the same text
                    ' or creating one. For example, with path "A\B\C", A present and no B: k=1
                    ' creates B with this row's Did and DType and then descends into it, and k=2
                    ' creates C. If a row for "A\B" is processed afterwards, B is found as already
                    ' added, and that row's own Did and DType are not applied.
                    For k As Integer = 1 To D.Length - 1
                        Dim tmpStr As String = D(k)
                        Dim HasBeenAdded As Boolean = False
                        For Each n As TreeNode In Node2Bind.Nodes
                            If n.Text = tmpStr Then
                                HasBeenAdded = True
                                Node2Bind = n
                                Exit For
                            End If
                        Next
                        If Not HasBeenAdded Then
                            Dim tnd As New TreeNode
                            tnd.Text = tmpStr
                            tnd.Name = dr("Did")
                            tnd.Tag = dr("DType")
                            Node2Bind.Nodes.Add(tnd)
                            ' Descends into the node just added by looking it up by text. On the
                            ' last segment there is nothing deeper, so no descent is needed.
                            If k < D.Length - 1 Then
                                For Each n As TreeNode In Node2Bind.Nodes
                                    If n.Text = tmpStr Then
                                        Node2Bind = n
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Next
                Next
            End If
            If Me.DefaultExpandAll Then
                Me.TreeView1.ExpandAll()
                If Me.TreeView1.Nodes(0).Nodes.Count > 0 Then
                    Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0).Nodes(0)
                End If
            Else
                Me.TreeView1.Nodes(0).Expand()
            End If

        Catch ex As Exception
            ' The full exception text is shown, and the tree keeps whatever nodes were added
            ' before the failure.
            MessageBox.Show(ex.ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Assigning through this property changes the TreeView selection, which raises AfterSelect and
    ''' so refreshes the buttons and this control's own AfterSelect event.
    ''' </summary>
    Public Property SelectedNode As TreeNode
        Get
            Return Me.TreeView1.SelectedNode
        End Get
        Set(value As TreeNode)
            Me.TreeView1.SelectedNode = value
        End Set
    End Property
    Public ReadOnly Property Nodes As TreeNodeCollection
        Get
            Return Me.TreeView1.Nodes
        End Get
    End Property
    ''' <summary>
    ''' Builds the selected node's path in the same backslash-joined form that LoadData parses. The
    ''' path runs from the first level below the root down to the selection, so with root &gt; A
    ''' &gt; B &gt; C and C selected it returns "A\B\C". It returns empty when nothing or the root
    ''' is selected. The walk stops at the parent whose Level is 0, and runs at most 100 steps.
    ''' </summary>
    Public Function GetSelectedDepartmentString() As String
        If IsNothing(Me.TreeView1.SelectedNode) Then
            Return String.Empty
        End If
        If Me.TreeView1.SelectedNode.Level = 0 Then
            Return String.Empty
        End If
        Dim Text As String
        Dim Node As TreeNode = Me.TreeView1.SelectedNode
        Text = Node.Text
        For i As Integer = 1 To 100
            Dim n As TreeNode = Node.Parent
            If n.Level = 0 Then
                Exit For
            End If
            Text = n.Text & "\" & Text
            Node = n
        Next
        Return Text
    End Function
    ''' <summary>
    ''' The Did was stored in Name by LoadData or the add paths.
    ''' </summary>
    Public Function GetSelectedDid() As String
        If IsNothing(Me.TreeView1.SelectedNode) Then
            Return String.Empty
        End If
        Return Me.TreeView1.SelectedNode.Name
    End Function
    ''' <summary>
    ''' Same path building as GetSelectedDepartmentString, but starting from the parent. With root
    ''' &gt; A &gt; B &gt; C and C selected it returns "A\B". It returns empty for the root or a
    ''' first-level node. The rename handler uses it to form the new path.
    ''' </summary>
    Public Function GetSelectedParentDepartmentString() As String
        If IsNothing(Me.TreeView1.SelectedNode) Then
            Return String.Empty
        End If
        Dim l As Integer = Me.TreeView1.SelectedNode.Level
        If l <= 1 Then
            Return String.Empty
        End If
        Dim Text As String
        Dim Node As TreeNode = Me.TreeView1.SelectedNode.Parent
        Text = Node.Text
        For i As Integer = 1 To 100
            Dim n As TreeNode = Node.Parent
            If n.Level = 0 Then
                Exit For
            End If
            Text = n.Text & "\" & Text
            Node = n
        Next
        Return Text
    End Function
    Public Sub ExpandAll()
        Me.TreeView1.ExpandAll()
    End Sub
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        RaiseEvent AfterSelect(e.Node)
        Me.LoadbtnEnabled()
    End Sub
    ''' <summary>
    ''' The setter shows or hides the toolbar buttons and the separator, and enables or disables the
    ''' paired menu items. Once this is True, LoadbtnEnabled narrows the Enabled states to suit the
    ''' selected level.
    ''' </summary>
    Public Property Editable As Boolean
        Get
            Return CanEdit
        End Get
        Set(value As Boolean)
            CanEdit = value
            btnAddDep.Visible = value
            btnNew.Enabled = value
            btnModifyDep.Visible = value
            btnEdit.Enabled = value
            btnDeleteDep.Visible = value
            btnDelete.Enabled = value
            ToolStripSeparator1.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' The node's Tag is converted to a DepartmentLevel through its string form, which works
    ''' whether LoadData stored a database value or the add paths stored an Integer.
    ''' </summary>
    Public Function SelectedNodeLevel() As Para.DepartmentLevel
        If IsNothing(Me.TreeView1.SelectedNode) Then
            Return -1
        Else
            Return Me.TreeView1.SelectedNode.Tag.ToString
        End If
    End Function
    ''' <summary>
    ''' Adds a child under the selection and returns the new Did. It throws instead of showing
    ''' message boxes, and the caller chooses the level. Checks run in order: a selection must
    ''' exist, then Value must be non-empty, must contain no backslash or apostrophe, and must not
    ''' match any direct child's text.
    ''' </summary>
    Public Function AddChild(ByVal Value As String, ByVal DType As Para.DepartmentLevel) As String
        Dim Node As TreeNode = Me.GetSelectedNode
        If IsNothing(Node) Then
            Throw New ArgumentNullException()
        End If
        If String.IsNullOrEmpty(Value) Then
            Throw New Exception("Not empty")
        End If
        ' A backslash is the path separator in the stored Department string, so LoadData would
        ' split such a name into extra levels.
        If Value.IndexOf("\") >= 0 Then
            Throw New Exception("""\""是保留字符")
        End If
        If Value.IndexOf("'") >= 0 Then
            Throw New Exception("""'""是保留字符")
        End If
        ' Uniqueness is checked only among direct children, because LoadData merges siblings that
        ' share text.
        For Each nd As TreeNode In Node.Nodes
            If nd.Text = Value Then
                Throw New Exception(Value & " 已存在")
            End If
        Next

        Dim Data As New CommonDepartment
        Dim s As String = Me.GetSelectedDepartmentString
        ' An empty path means the root is selected, so the new department is stored as top-level.
        If String.IsNullOrEmpty(s) Then
            Data.Department = Value
        Else
            Data.Department = s & "\" & Value
        End If
        Data.DType = DType

        Dim Did As String = String.Empty
        ' For a type with no case, nothing is stored and no node is added.
        Select Case Ty
            Case Para.TypeOfDepartment.Owner
                Did = DBStore.AddOwnerDepartment(Data)
            Case Para.TypeOfDepartment.Device
                Did = DBStore.AddDevicesDepartment(Data)
            Case Para.TypeOfDepartment.Guanggao
                Did = DBStore.AddGuanggaoDepartment(Data)
            Case Para.TypeOfDepartment.Company
                Did = DBStore.AddCompanyDepartment(Data)
            Case Para.TypeOfDepartment.Car
                Did = DBStore.AddCarDepartment(Data)
            Case Para.TypeOfDepartment.Terminal
                Did = DBStore.AddTerminalDepartment(Data)
            Case Else
                Return String.Empty
        End Select


        ' The node is built the same way LoadData builds one (Name holds the Did, Tag holds the
        ' level), so the selection, delete and checked-list code treat it alike.
        Dim tnd As New TreeNode
        tnd.Text = Value
        tnd.Name = Did
        tnd.Tag = CInt(DType)
        Node.Nodes.Add(tnd)
        Node.Expand()
        AddChild = Did
    End Function
    ''' <summary>
    ''' Interactive version of AddChild, shared by the toolbar button and the menu item. The input
    ''' is trimmed, problems are reported in message boxes, and the level is always Department.
    ''' </summary>
    Private Sub btnAddDep_Click(sender As Object, e As EventArgs) Handles btnAddDep.Click, btnNew.Click
        Dim node As TreeNode = Me.GetSelectedNode
        If Not IsNothing(node) Then
            Try
                Dim Box As New Pool.InputBox("", "新增", "输入新的名称(例如：某某小区、某某楼或楼栋的编号)")
                If Box.ShowDialog = DialogResult.OK Then
                    Dim v As String = Box.Value.Trim
                    If String.IsNullOrEmpty(v) Then Return
                    If v.IndexOf("\") >= 0 Then
                        MessageBox.Show("""\""是保留字符", Me.Text)
                        Return
                    End If
                    If v.IndexOf("'") >= 0 Then
                        MessageBox.Show("""'""是保留字符", Me.Text)
                        Return
                    End If
                    For Each nd As TreeNode In node.Nodes
                        If nd.Text = v Then
                            MessageBox.Show(v & " 已存在", Me.Text)
                            Return
                        End If
                    Next
                    Dim Data As New CommonDepartment
                    Dim s As String = Me.GetSelectedDepartmentString
                    If String.IsNullOrEmpty(s) Then
                        Data.Department = v
                    Else
                        Data.Department = s & "\" & v
                    End If
                    Data.DType = Para.DepartmentLevel.Department
                    Dim Did As String = String.Empty
                    Select Case Ty
                        Case Para.TypeOfDepartment.Owner
                            Did = DBStore.AddOwnerDepartment(Data)
                        Case Para.TypeOfDepartment.Device
                            Did = DBStore.AddDevicesDepartment(Data)
                        Case Para.TypeOfDepartment.Guanggao
                            Did = DBStore.AddGuanggaoDepartment(Data)
                        Case Para.TypeOfDepartment.Company
                            Did = DBStore.AddCompanyDepartment(Data)
                        Case Para.TypeOfDepartment.Car
                            Did = DBStore.AddCarDepartment(Data)
                        Case Para.TypeOfDepartment.Terminal
                            Did = DBStore.AddTerminalDepartment(Data)
                        Case Else
                            Return
                    End Select

                    ' The node is added only after the store call returns, so a store exception
                    ' leaves the tree unchanged.
                    Dim tnd As New TreeNode
                    tnd.Text = v
                    tnd.Name = Did
                    tnd.Tag = CInt(Data.DType)
                    node.Nodes.Add(tnd)
                    node.Expand()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Renames the selected node, shared by the toolbar button and the menu item. An empty input or
    ''' an unchanged name returns without touching the store. The duplicate check runs against the
    ''' node's siblings.
    ''' </summary>
    Private Sub btnModifyDep_Click(sender As Object, e As EventArgs) Handles btnModifyDep.Click, btnEdit.Click
        Dim node As TreeNode = Me.GetSelectedNode
        If Not IsNothing(node) Then
            If node.Level = 0 Then Return
            Try
                Dim Box As New Pool.InputBox(node.Text, "修改", "输入新的名称")
                If Box.ShowDialog = DialogResult.OK Then
                    Dim v As String = Box.Value.Trim
                    If String.IsNullOrEmpty(v) Then Return
                    If node.Text = v Then Return
                    If v.IndexOf("\") >= 0 Then
                        MessageBox.Show("""\""是保留字符", Me.Text)
                        Return
                    End If
                    If v.IndexOf("'") >= 0 Then
                        MessageBox.Show("""'""是保留字符", Me.Text)
                        Return
                    End If
                    If node.Level > 0 Then
                        For Each nd As TreeNode In node.Parent.Nodes
                            If nd.Text = v Then
                                MessageBox.Show(v & " 已存在", Me.Text)
                                Return
                            End If
                        Next
                    End If

                    ' The old path is read here, before node.Text changes at the end. Reading it
                    ' afterwards would return the new path. It is passed to the update call
                    ' alongside the data carrying the new path.
                    Dim s As String = Me.GetSelectedDepartmentString
                    Dim Data As New CommonDepartment
                    Dim sp As String = Me.GetSelectedParentDepartmentString
                    If Not String.IsNullOrEmpty(sp) Then
                        Data.Department = sp & "\" & v
                    Else
                        Data.Department = v
                    End If
                    ' The level sent is always Department, whatever level the node actually has.
                    Data.DType = Para.DepartmentLevel.Department
                    Data.Did = node.Name

                    Select Case Ty
                        Case Para.TypeOfDepartment.Owner
                            DBStore.UpdateOwnerDepartment(Data, s)
                        Case Para.TypeOfDepartment.Device
                            DBStore.UpdateDevicesDepartment(Data, s)
                        Case Para.TypeOfDepartment.Guanggao
                            DBStore.UpdateGuanggaoDepartment(Data, s)
                        Case Para.TypeOfDepartment.Company
                            DBStore.UpdateCompanyDepartment(Data, s)
                        Case Para.TypeOfDepartment.Car
                            DBStore.UpdateCarDepartment(Data, s)
                        Case Para.TypeOfDepartment.Terminal
                            DBStore.UpdateTerminalDepartment(Data, s)
                    End Select

                    ' Only this node's text changes. Descendant paths are built from node texts,
                    ' so they reflect the new name without further tree changes.
                    node.Text = v
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text)
            End Try
        End If
    End Sub
    Private Sub btnDeleteDep_Click(sender As Object, e As EventArgs) Handles btnDeleteDep.Click, btnDelete.Click
        Dim node As TreeNode = Me.GetSelectedNode
        If Not IsNothing(node) Then
            If node.Level = 0 Then Return
            ' The confirmation names the node and adds a type-specific warning that related
            ' records under it are deleted too.
            Dim s As String = "确定删除" & node.Text & "及其子级吗?" & vbCrLf & vbCrLf
            Select Case Ty
                Case Para.TypeOfDepartment.Owner
                    s &= "注意:其下所有业主相关资料将一同删除!"
                Case Para.TypeOfDepartment.Device
                    s &= "注意:其下所有设备相关资料将一同删除!"
                Case Para.TypeOfDepartment.Guanggao
                    s &= "注意:其下所有广告位相关资料将一同删除!"
                Case Para.TypeOfDepartment.Company
                    s &= "注意:其下所有商铺相关资料将一同删除!"
                Case Para.TypeOfDepartment.Car
                    s &= "注意:其下所有停车位相关资料将一同删除!"
                Case Para.TypeOfDepartment.Terminal
                    s &= "注意:其下所有终端机及通道将一同删除!"
            End Select
            If MessageBox.Show(s, "删除", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                Return
            End If
            Try
                Dim Data As New CommonDepartment
                Data.Department = Me.GetSelectedDepartmentString
                Data.Did = Me.GetSelectedDid()
                ' For the Terminal type the action depends on the level. Department deletes the
                ' department record, and Level1 returns without deleting anything, leaving the
                ' node in place. Level2 deletes the terminal and also calls Terminal.RemoveFromDB
                ' with the Did converted to Integer, while Level3 deletes the door. Any other
                ' level makes no store call, but the node is still removed below.
                Select Case Ty
                    Case Para.TypeOfDepartment.Owner
                        DBStore.DeleteOwnerDepartment(Data)
                    Case Para.TypeOfDepartment.Device
                        DBStore.DeleteDevicesDepartment(Data)
                    Case Para.TypeOfDepartment.Guanggao
                        DBStore.DeleteGuanggaoDepartment(Data)
                    Case Para.TypeOfDepartment.Company
                        DBStore.DeleteCompanyDepartment(Data)
                    Case Para.TypeOfDepartment.Car
                        DBStore.DeleteCarDepartment(Data)
                    Case Para.TypeOfDepartment.Terminal
                        Dim l As Para.DepartmentLevel = SelectedNodeLevel()
                        Select Case l
                            Case Para.DepartmentLevel.Department
                                DBStore.DeleteTerminalDepartment(Data)
                            Case Para.DepartmentLevel.Level1
                                Return
                            Case Para.DepartmentLevel.Level2
                                DBStore.DeleteTerminal(Data.Did)
                                Terminal.RemoveFromDB(New List(Of Integer) From {Data.Did})
                            Case Para.DepartmentLevel.Level3
                                DBStore.DeleteDoor(Data.Did)
                        End Select
                End Select

                ' The root was excluded earlier, so Parent exists. Removal happens only if the
                ' store call did not throw.
                Me.SelectedNode.Parent.Nodes.Remove(Me.SelectedNode)
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text)
            End Try
        End If
    End Sub
    Private Sub btnDepRefresh_Click(sender As Object, e As EventArgs) Handles btnRefreshDep.Click
        Me.LoadData()
    End Sub
    ''' <summary>
    ''' Shows a prompt when nothing is selected and returns Nothing, which every caller treats as
    ''' "do nothing".
    ''' </summary>
    Private Function GetSelectedNode() As TreeNode
        If IsNothing(Me.SelectedNode) Then
            MessageBox.Show("请选择节点")
            Return Nothing
        End If
        Return Me.SelectedNode
    End Function
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Recalculates the menu item states for the current selection just before the menu
        ' appears.
        Me.LoadbtnEnabled()
    End Sub
    Public Property CheckBoxs As Boolean
        Get
            Return Me.TreeView1.CheckBoxes
        End Get
        Set(value As Boolean)
            Me.TreeView1.CheckBoxes = value
        End Set
    End Property
    Public Property BorderType As BorderStyle
        Get
            Return Me.TreeView1.BorderStyle
        End Get
        Set(value As BorderStyle)
            Me.TreeView1.BorderStyle = value
        End Set
    End Property
    ''' <summary>
    ''' While this is False, AfterCheck events raised by clearing ancestors skip the handler, so an
    ''' ancestor's other children are not unchecked.
    ''' </summary>
    Private IsAuto As Boolean = True
    ''' <summary>
    ''' A node's checked state is pushed to its direct children while IsAuto is True. Each child's
    ''' own AfterCheck then repeats this, so the whole subtree follows. Unchecking also clears every
    ''' ancestor with the guard off. Checking a node never checks its ancestors.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCheck
        If IsAuto Then
            Dim tmp As Boolean = e.Node.Checked
            For Each nd As TreeNode In e.Node.Nodes
                nd.Checked = tmp
            Next
            IsAuto = False
            If Not tmp Then
                Dim n As TreeNode = e.Node.Parent
                Do While Not IsNothing(n)
                    n.Checked = False
                    n = n.Parent
                Loop
            End If
            IsAuto = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the Names of checked nodes as UInt64, or an empty list when checkboxes are off. A
    ''' top-level node whose Tag is "0" is never added itself; its descendants are searched through
    ''' CheckNode instead. Any other top-level node is added if checked.
    ''' </summary>
    Public Function GetCheckedValueList() As List(Of UInt64)
        Dim lst As New List(Of UInt64)
        If Not Me.CheckBoxs Then
            Return lst
        End If
        For Each n As TreeNode In Me.TreeView1.Nodes(0).Nodes
            If n.Tag = "0" Then
                CheckNode(n, lst)
            Else
                If n.Checked Then
                    lst.Add(n.Name)
                End If
            End If
        Next
        Return lst
    End Function
    ''' <summary>
    ''' A node tagged "0" is descended into, and any other node is added if checked, with its
    ''' children ignored. For example, with A tagged "0" &gt; B checked &gt; C, only B's Name is
    ''' added, and C is never visited.
    ''' </summary>
    Private Sub CheckNode(Nd As TreeNode, Lst As List(Of UInt64))
        If Nd.Tag = "0" Then
            For Each n As TreeNode In Nd.Nodes
                CheckNode(n, Lst)
            Next
        Else
            If Nd.Checked Then
                Lst.Add(Nd.Name)
            End If
        End If
    End Sub
End Class
