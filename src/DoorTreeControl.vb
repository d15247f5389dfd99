' A user control around TreeView1 that shows terminals and doors for one door type under a single
' root node, and lets the user check doors. LoadData builds the tree from backslash-separated
' department paths. Door nodes carry Tag "3" and their door ID in Name, and SetValue and GetValue
' translate between checked door nodes and the shared DoorList. The AfterCheck handler pushes
' check state down to children and clears ancestors, using IsAuto to keep its own changes from
' re-running it. UploadPersonToTerminal turns the checked doors into device requests, runs them in
' an executor dialog, and then saves the door list. LoadData must run first, because every other
' tree walk indexes Nodes.Item(0).
Imports System.Collections.Generic
Imports System.Data
Imports Pool
Imports SemacV14
Imports SemacV14.Service

Public Class DoorTreeControl
    Event AfterSelect(ByVal Node As TreeNode)
    Dim CanEdit As Boolean = False           ' 是否可以编辑
    ''' <summary>
    ''' Shared by SetValue and GetValue. GetValue clears and refills this same instance, so a list
    ''' once passed to SetValue is emptied and rewritten by the next GetValue.
    ''' </summary>
    Dim DoorList As List(Of Integer)
    Dim DoorType As TypeOfDoor = TypeOfDoor.UserWay
    ''' <summary>
    ''' Loaded once, on the first GetCheckedTerminalAndDoor call, and then reused to map door IDs to
    ''' door indices.
    ''' </summary>
    Dim DoorTbl As DataTable = Nothing
    ''' <summary>
    ''' Rebuilt on every GetCheckedTerminalAndDoor call and filled by ReadNode. It maps a terminal
    ''' ID to the indices of its checked doors.
    ''' </summary>
    Dim Dic As Dictionary(Of Integer, List(Of Integer)) = Nothing
    ''' <summary>
    ''' Set to False while the AfterCheck handler changes ancestor nodes, so those changes do not
    ''' cascade back down to siblings.
    ''' </summary>
    Dim IsAuto As Boolean = True
    Public Property SubTitle As String = "所有通道" ' 根节点的文字
    Public Sub New(ByVal T As TypeOfDoor)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        DoorType = T
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree. The root gets Tag "-1", which SelectedNodeLevel later returns as
    ''' the level when the root is selected.
    ''' </summary>
    Public Sub LoadData()
        Me.TreeView1.Nodes.Clear()
        Dim tn As New TreeNode
        tn.Text = SubTitle
        tn.Name = "top"
        tn.Tag = "-1"
        Me.TreeView1.Nodes.Add(tn)
        ' Lets the root node paint before the database query runs.
        Application.DoEvents()


        Try
            Dim ds As DataTable = Nothing
            ds = DBStore.LoadTerminalDepartmentByDoorType(DoorType)
            If IsNothing(ds) Then
                Exit Sub
            End If
            If ds.Rows.Count > 0 Then
                '第一遍，将第一级加载
                For n As Integer = ds.Rows.Count - 1 To 0 Step -1
                    Dim ddr As DataRow = ds.Rows.Item(n)
                    Dim AllName As String = CType(ddr("Department"), String)
                    If AllName.IndexOf("\") < 0 Then
                        tn = New TreeNode
                        tn.Text = AllName
                        tn.Name = ddr("ID")
                        tn.Tag = ddr("DType")
                        Me.TreeView1.Nodes.Item(0).Nodes.Add(tn)
                        ds.Rows.RemoveAt(n)
                    End If
                Next
                ' For each path, the first segment must match a top-level node by text. Each
                ' further segment is looked up under the current node and created if missing. For
                ' example, "Gate1\Door2" with Gate1 already present adds Door2 under Gate1, using
                ' this row's ID and DType. Intermediate segments created here also take this row's
                ' ID and DType.
                For n As Integer = ds.Rows.Count - 1 To 0 Step -1
                    Dim ddr As DataRow = ds.Rows.Item(n)
                    Dim AllName As String = CType(ddr("Department"), String)
                    If Not String.IsNullOrEmpty(AllName) Then
                        Dim PArr() As String = AllName.Split("\")
                        Dim Pname As String = PArr(0)
                        Dim PNode As TreeNode = Nothing
                        For Each TNode As TreeNode In Me.TreeView1.Nodes.Item(0).Nodes
                            If TNode.Text = Pname Then
                                PNode = TNode
                                Exit For
                            End If
                        Next
                        ' A path whose first segment matches no top-level node is dropped without
                        ' any message.
                        If Not IsNothing(PNode) Then
                            For m As Integer = 1 To PArr.Length - 1
                                Dim tName As String = PArr(m)
                                Dim Found As Boolean = False
                                For Each TNode As TreeNode In PNode.Nodes
                                    If TNode.Text = tName Then
                                        Found = True
                                        PNode = TNode
                                        Exit For
                                    End If
                                Next
                                If Not Found Then
                                    tn = New TreeNode
                                    tn.Text = tName
                                    tn.Name = ddr("ID")
                                    tn.Tag = ddr("DType")
                                    PNode.Nodes.Add(tn)
                                    ' If more segments remain, descends into the node just added
                                    ' so that later segments nest under it.
                                    If m < PArr.Length - 1 Then
                                        For Each TNode As TreeNode In PNode.Nodes
                                            If TNode.Text = tName Then
                                                PNode = TNode
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next

            End If
            Me.TreeView1.ExpandAll()
            If Me.TreeView1.Nodes.Item(0).Nodes.Count > 0 Then
                ' Selecting the first top-level node raises AfterSelect for it.
                Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0).Nodes(0)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only ever checks nodes. Nodes already checked that are not in DList stay checked.
    ''' </summary>
    Public Sub SetValue(ByVal DList As List(Of Integer))
        Me.DoorList = DList
        For Each ND As TreeNode In Me.TreeView1.Nodes.Item(0).Nodes
            SetNode(ND)
        Next

    End Sub
    Private Sub SetNode(ByVal Nd As TreeNode)
        ' Tag "3" marks a door node, whose Name holds the door ID. Any other node is only a
        ' container to recurse into.
        If Nd.Tag = "3" Then
            If Me.DoorList.Contains(CType(Nd.Name, Integer)) Then
                Nd.Checked = True
            End If
        Else
            For Each ND1 As TreeNode In Nd.Nodes
                SetNode(ND1)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Collects the IDs of checked door nodes in tree order and skips duplicates. Unchecked door
    ''' nodes and non-door nodes contribute nothing.
    ''' </summary>
    Public Function GetValue() As List(Of Integer)
        If IsNothing(Me.DoorList) Then
            Me.DoorList = New List(Of Integer)
        Else
            Me.DoorList.Clear()
        End If
        For Each ND As TreeNode In Me.TreeView1.Nodes.Item(0).Nodes
            GetNode(ND)
        Next
        Return Me.DoorList
    End Function
    Private Sub GetNode(ByVal Nd As TreeNode)
        If Nd.Tag = "3" Then
            If Nd.Checked Then
                Dim door As Integer = CType(Nd.Name, Integer)
                If Not Me.DoorList.Contains(door) Then
                    Me.DoorList.Add(door)
                End If
            End If
        Else
            For Each ND1 As TreeNode In Nd.Nodes
                GetNode(ND1)
            Next
        End If
    End Sub

    Public Property SelectedNode() As TreeNode
        Get
            Return Me.TreeView1.SelectedNode
        End Get
        Set(ByVal Value As TreeNode)
            Me.TreeView1.SelectedNode = Value
        End Set
    End Property
    Public ReadOnly Property Nodes() As TreeNodeCollection
        Get
            Return Me.TreeView1.Nodes
        End Get
    End Property
    Public Sub ExpandAll()
        Me.TreeView1.ExpandAll()
    End Sub
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        RaiseEvent AfterSelect(e.Node)
    End Sub
    ''' <summary>
    ''' 获取当前选中的节点的级别
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectedNodeLevel() As DepartmentLevel
        If IsNothing(Me.TreeView1.SelectedNode) Then
            ' With nothing selected, returns -1 cast to DepartmentLevel. Otherwise the node's Tag
            ' (the DType from LoadData) is parsed as the level.
            Return -1
        Else
            Return CType(CInt(Me.TreeView1.SelectedNode.Tag.ToString), DepartmentLevel)
        End If
    End Function

    ''' <summary>
    ''' The terminal ID is taken from a checked door node's parent Name, and the door index comes
    ''' from DoorTbl.
    ''' </summary>
    Private Function GetCheckedTerminalAndDoor() As Dictionary(Of Integer, List(Of Integer))
        Dic = New Dictionary(Of Integer, List(Of Integer))
        If IsNothing(DoorTbl) Then
            DoorTbl = DBStore.LoadDoor(String.Empty)
        End If
        For Each ND As TreeNode In Me.TreeView1.Nodes.Item(0).Nodes
            ReadNode(ND)
        Next
        Return Dic
    End Function
    Private Sub ReadNode(ByVal Nd As TreeNode)
        ' Tag "2" nodes get no handling of their own. Every node, whatever its tag, still has its
        ' children read below.
        Select Case Nd.Tag.ToString
            Case "2"

            Case "3"
                If Nd.Checked Then
                    Dim TID As Integer = CType(Nd.Parent.Name, Integer)
                    ' The terminal key is added before the door lookup, so a door missing from
                    ' DoorTbl leaves its terminal with an empty index list.
                    If Not Dic.ContainsKey(TID) Then
                        Dic.Add(TID, New List(Of Integer))
                    End If
                    Dim doorid As Integer = CType(Nd.Name, Integer)
                    ' Linear scan of DoorTbl that stops at the first row whose DoorID matches.
                    For Each r As DataRow In Me.DoorTbl.Rows
                        If r.Item("DoorID") = doorid Then
                            Dic.Item(TID).Add(CType(r.Item("DoorIndex"), Integer))
                            Exit For
                        End If
                    Next
                End If
        End Select
        For Each Tn As TreeNode In Nd.Nodes
            ReadNode(Tn)
        Next
    End Sub

    ''' <summary>
    ''' Setting each direct child's Checked fires this handler again while IsAuto is still True, so
    ''' the new state reaches all descendants.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        If Not IsAuto Then
            Exit Sub
        End If

        Dim Ch As Boolean = e.Node.Checked
        For Each ND As TreeNode In e.Node.Nodes
            ND.Checked = Ch
        Next
        ' IsAuto is turned off only after the children are done, so unchecking ancestors does not
        ' push the unchecked state down to their other children.
        IsAuto = False


        ' Unchecking any node unchecks every ancestor up to the root. Checking a node never checks
        ' its parents.
        If Not Ch Then
            Dim PNode As TreeNode = e.Node.Parent
            Do Until IsNothing(PNode)
                PNode.Checked = False
                PNode = PNode.Parent
            Loop
        End If
        IsAuto = True
    End Sub

    Public Property ShowCheckBox() As Boolean
        Get
            Return Me.TreeView1.CheckBoxes
        End Get
        Set(ByVal Value As Boolean)
            Me.TreeView1.CheckBoxes = Value
        End Set
    End Property
    ''' <summary>
    ''' All requests are queued in ELst first and then run together in one dialog. The owner's door
    ''' list is saved to the database afterwards.
    ''' </summary>
    Public Sub UploadPersonToTerminal(ByVal En As DBData.Owner)
        Try
            Dim ELst As New List(Of ExecuteArgz)
            Dim TDoorDic As Dictionary(Of Integer, List(Of Integer))
            TDoorDic = GetCheckedTerminalAndDoor()
            Dim TerminalList As DataTable = Terminal.Copy
            '电梯权限部分
            If En.LiftGroup > 0 Then
                For Each TR As DataRow In TerminalList.Rows
                    Dim ch As String = CType(TR.Item("ChannelID"), String)
                    If Not String.IsNullOrEmpty(ch) Then
                        Dim TID As Integer = CType(TR.Item("TerminalID"), Integer)
                        Dim Mode As ModelType = Terminal.GetModelType(TID)
                        If Mode = ModelType.SemacS3 Then
                            ' A 10-byte group record: byte 0 is the lift group, bytes 1 to 8 are
                            ' 1, and byte 9 is 255. Converting a lift group above 255 to Byte
                            ' throws, and the Catch below shows the error.
                            Dim Arr(9) As Byte
                            Arr(0) = CType(En.LiftGroup, Byte)
                            For a As Integer = 1 To 8
                                Arr(a) = 1
                            Next
                            Arr(9) = 255
                            Dim tg As New List(Of Byte())
                            tg.Add(Arr)
                            Dim A1 As New ExecuteArgz(ch, New SemacV14.Request.AddGroupRequest(TID, tg))
                            ELst.Add(A1)
                            Dim Arra() As Byte = DBStore.GetFloorAccession(En.LiftGroup)
                            If Arra IsNot DBNull.Value Then
                                Dim A As New Request.SetAccessibleFloorForSpecifiedGroupRequest(TID, Arra, En.LiftGroup)
                                Dim Ea As New ExecuteArgz(ch, A)
                                ELst.Add(Ea)
                            End If
                        End If
                    End If
                Next
            End If

            '其他权限的上传
            For Each TR As DataRow In TerminalList.Rows
                Dim ch As String = CType(TR.Item("ChannelID"), String)
                If Not String.IsNullOrEmpty(ch) Then
                    Dim TID As Integer = CType(TR.Item("TerminalID"), Integer)
                    Dim Mode As ModelType = Terminal.GetModelType(TID)
                    Dim Req As New SemacV14.Request.RegisterModifyUserDataRequest(TID)
                    With Req
                        ' An empty card number is sent as "0".
                        If String.IsNullOrEmpty(En.CardNo) Then
                            .CardNo = "0"
                        Else
                            .CardNo = En.CardNo
                        End If
                        .UserID = En.UserID
                        .UserName = En.UserName
                        .CheckExpire = En.CheckExpire
                        .ExpiredFrom = En.CardExpireFrom
                        .ExpiredTo = En.CardExpireDate
                        .PersonalPassword = En.PersonalPassword
                        ' This card-state value is always overwritten below by whether the
                        ' terminal has checked doors.
                        .EnabledStatus = IIf(En.CardState = 1, True, False)
                        .BypassTimeZoneLevel = 1
                        .FingerSize = 384
                        .FPList(0) = En.Fp01
                        .FPList(1) = En.Fp02
                        ' For non-SemacS3 terminals, each checked door index from 1 to 4 switches
                        ' on the matching FuncInst group. For example, indices 1 and 3 give
                        ' Group01=FuncInst.Group1 and Group03=FuncInst.Group3, with the rest set
                        ' to 0. SemacS3 terminals get the lift group instead.
                        If TDoorDic.ContainsKey(TID) Then
                            .EnabledStatus = True
                            If Mode = ModelType.SemacS3 Then
                                .Group01 = En.LiftGroup
                            Else
                                .Group01 = IIf(TDoorDic.Item(TID).Contains(1), FuncInst.Group1, 0)
                                .Group02 = IIf(TDoorDic.Item(TID).Contains(2), FuncInst.Group2, 0)
                                .Group03 = IIf(TDoorDic.Item(TID).Contains(3), FuncInst.Group3, 0)
                                .Group04 = IIf(TDoorDic.Item(TID).Contains(4), FuncInst.Group4, 0)

                            End If
                        Else
                            ' A terminal with no checked door still receives the user, but
                            ' disabled.
                            .EnabledStatus = False
                        End If
                    End With
                    Dim EA As New ExecuteArgz(ch, Req)
                    ELst.Add(EA)
                End If
            Next
            ' Runs all queued requests in a modal form and disposes of it once it closes.
            Dim P As Form = Executor.CreateForm(ELst, Nothing, "")
            P.ShowDialog()
            P.Dispose()

            ' Reads the checked doors back with GetValue, stores them on the owner, then persists
            ' them. An exception raised earlier skips this save.
            En.DoorList = GetValue()
            DBStore.UpdateOwnerAccession(En)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
