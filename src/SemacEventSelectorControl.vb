''' <summary>
''' 用于逻辑报警事件选择的自定义控件
''' </summary>
Public Class SemacEventSelectorControl

    Public Sub New(Optional ByVal Description As String = "")
        InitializeComponent()
        ' At design time the trees are left empty and the description label untouched.
        If Me.DesignMode = True Then
            Return
        End If
        If Description = "" Then
            Me.lbl_Description.Visible = False
        Else
            Me.lbl_Description.Text = Description
            Me.lbl_Description.Dock = DockStyle.Top
        End If
        Me.TableLayoutPanel1.Dock = DockStyle.Fill
        Me.Tree_Available.Dock = DockStyle.Fill
        Me.Tree_Selected.Dock = DockStyle.Fill

        ' Each code becomes a node whose key is the code as text, so 7 becomes "7", which is the
        ' string that Value and ValueCollection work with.
        For Each kvp As KeyValuePair(Of Integer, String) In Pool.SemacDefine.EventAlarmCodeDictionary
            Me.Tree_Available.Nodes.Add(kvp.Key, kvp.Value)
        Next

    End Sub

    ''' <summary>
    ''' The getter lists the selected node names in tree order. The setter moves matching nodes out
    ''' of the available tree, leaves nodes that are already selected in place, and ignores names
    ''' that are not available.
    ''' </summary>
    Public Property Value As List(Of String)
        Get
            Dim result As New List(Of String)
            For i = 0 To Me.Tree_Selected.Nodes.Count - 1
                result.Add(Me.Tree_Selected.Nodes(i).Name)
            Next
            Return result
        End Get
        Set(ByVal value As List(Of String))
            ' Walks backwards because RemoveAt shifts the nodes after i down by one.
            For i = Me.Tree_Available.Nodes.Count - 1 To 0 Step -1
                If value.Contains(Me.Tree_Available.Nodes(i).Name) Then
                    Me.Tree_Selected.Nodes.Add(Me.Tree_Available.Nodes(i).Name, Me.Tree_Available.Nodes(i).Text)
                    Me.Tree_Available.Nodes.RemoveAt(i)
                End If
            Next
            ' Sort orders the selected tree by node text, so moved codes appear alphabetically
            ' rather than by code number.
            Me.Tree_Selected.Sort()
        End Set
    End Property

    Public ReadOnly Property ValueCollection As Dictionary(Of String, String)
        Get
            Dim result As New Dictionary(Of String, String)
            Dim tn As TreeNode
            For Each tn In Me.Tree_Selected.Nodes
                ' A node named "12" gives the entry "C12" mapped to "12", and the ContainsKey
                ' check keeps a repeated name from throwing.
                Dim key As String = "C" & tn.Name
                If result.ContainsKey(key) = False Then
                    result.Add(key, tn.Name)
                End If
            Next
            Return result
        End Get
    End Property

    WriteOnly Property Description As String
        Set(ByVal value As String)
            ' Unlike the constructor, a non-empty value here also makes the label visible again.
            If String.IsNullOrEmpty(value) = False Then
                Me.lbl_Description.Text = value
                Me.lbl_Description.Visible = True
                Me.lbl_Description.Dock = DockStyle.Top
            Else
                Me.lbl_Description.Visible = False
            End If
        End Set
    End Property

    Private Sub btn_toRight_Click(sender As Object, e As EventArgs) Handles btn_toRight.Click
        If IsNothing(Me.Tree_Available.SelectedNode) = False Then
            ' Only the name and text are copied into a new node before the original is removed.
            Me.Tree_Selected.Nodes.Add(Me.Tree_Available.SelectedNode.Name, Me.Tree_Available.SelectedNode.Text)
            Me.Tree_Available.Nodes.Remove(Me.Tree_Available.SelectedNode)
            Me.Tree_Available.Focus()
        End If
    End Sub

    Private Sub btn_toRightAll_Click(sender As Object, e As EventArgs) Handles btn_toRightAll.Click
        Dim tn As TreeNode
        For Each tn In Me.Tree_Available.Nodes
            Me.Tree_Selected.Nodes.Add(tn.Name, tn.Text)
        Next
        ' Moved nodes keep their order and are appended after existing selections, without the
        ' sort that the Value setter applies.
        Me.Tree_Available.Nodes.Clear()
        Me.Tree_Selected.Focus()
    End Sub

    Private Sub btn_toLeft_Click(sender As Object, e As EventArgs) Handles btn_toLeft.Click
        If Me.Tree_Selected.SelectedNode Is Nothing = False Then
            ' The node goes to the end of the available tree, not back to its original position.
            Me.Tree_Available.Nodes.Add(Me.Tree_Selected.SelectedNode.Name, Me.Tree_Selected.SelectedNode.Text)
            Me.Tree_Selected.Nodes.Remove(Me.Tree_Selected.SelectedNode)
            Me.Tree_Selected.Focus()
        End If
    End Sub

    Private Sub btn_toLeftAll_Click(sender As Object, e As EventArgs) Handles btn_toLeftAll.Click
        Dim tn As TreeNode
        For Each tn In Me.Tree_Selected.Nodes
            Me.Tree_Available.Nodes.Add(tn.Name, tn.Text)
        Next
        Me.Tree_Selected.Nodes.Clear()
        Me.Tree_Available.Focus()
    End Sub

End Class
