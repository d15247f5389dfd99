<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DepartmentTreeControl
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnAddDep = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnModifyDep = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDeleteDep = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRefreshDep = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel_topBtn = New System.Windows.Forms.Panel()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel_topBtn.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.ShowRootLines = False
        Me.TreeView1.Size = New System.Drawing.Size(208, 267)
        Me.TreeView1.TabIndex = 13
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAddDep, Me.btnModifyDep, Me.btnDeleteDep, Me.ToolStripSeparator1, Me.btnRefreshDep})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(123, 98)
        '
        'btnAddDep
        '
        Me.btnAddDep.Name = "btnAddDep"
        Me.btnAddDep.Size = New System.Drawing.Size(122, 22)
        Me.btnAddDep.Text = "新建子级"
        '
        'btnModifyDep
        '
        Me.btnModifyDep.Name = "btnModifyDep"
        Me.btnModifyDep.Size = New System.Drawing.Size(122, 22)
        Me.btnModifyDep.Text = "修改"
        '
        'btnDeleteDep
        '
        Me.btnDeleteDep.Name = "btnDeleteDep"
        Me.btnDeleteDep.Size = New System.Drawing.Size(122, 22)
        Me.btnDeleteDep.Text = "删除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(119, 6)
        '
        'btnRefreshDep
        '
        Me.btnRefreshDep.Name = "btnRefreshDep"
        Me.btnRefreshDep.Size = New System.Drawing.Size(122, 22)
        Me.btnRefreshDep.Text = "刷新"
        '
        'Panel_topBtn
        '
        Me.Panel_topBtn.Controls.Add(Me.btnDelete)
        Me.Panel_topBtn.Controls.Add(Me.btnEdit)
        Me.Panel_topBtn.Controls.Add(Me.btnNew)
        Me.Panel_topBtn.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_topBtn.Location = New System.Drawing.Point(0, 0)
        Me.Panel_topBtn.Name = "Panel_topBtn"
        Me.Panel_topBtn.Size = New System.Drawing.Size(208, 34)
        Me.Panel_topBtn.TabIndex = 14
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(155, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(40, 23)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "删除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(112, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(40, 23)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "修改"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(3, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(103, 23)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "新建小区或楼宇"
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TreeView1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(208, 267)
        Me.Panel1.TabIndex = 15
        '
        'DepartmentTreeControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel_topBtn)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "DepartmentTreeControl"
        Me.Size = New System.Drawing.Size(208, 301)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel_topBtn.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnAddDep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnModifyDep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDeleteDep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRefreshDep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel_topBtn As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
