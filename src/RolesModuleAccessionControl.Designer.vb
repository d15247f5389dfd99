<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RolesModuleAccessionControl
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btn_SelectOpposite = New System.Windows.Forms.LinkLabel
        Me.btn_SelectAll = New System.Windows.Forms.LinkLabel
        Me.myType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ModuleID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ModuleName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Read = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.WriteDatabase = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Terminal = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Export = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Print = New System.Windows.Forms.DataGridViewCheckBoxColumn
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.myType, Me.ModuleID, Me.ModuleName, Me.Read, Me.WriteDatabase, Me.Terminal, Me.Export, Me.Print})
        Me.DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DataGridView1.Location = New System.Drawing.Point(34, 16)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(328, 214)
        Me.DataGridView1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btn_SelectOpposite)
        Me.Panel1.Controls.Add(Me.btn_SelectAll)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 258)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(413, 19)
        Me.Panel1.TabIndex = 1
        '
        'btn_SelectOpposite
        '
        Me.btn_SelectOpposite.AutoSize = True
        Me.btn_SelectOpposite.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.btn_SelectOpposite.Location = New System.Drawing.Point(65, 4)
        Me.btn_SelectOpposite.Name = "btn_SelectOpposite"
        Me.btn_SelectOpposite.Size = New System.Drawing.Size(29, 12)
        Me.btn_SelectOpposite.TabIndex = 1
        Me.btn_SelectOpposite.TabStop = True
        Me.btn_SelectOpposite.Text = "反选"
        '
        'btn_SelectAll
        '
        Me.btn_SelectAll.AutoSize = True
        Me.btn_SelectAll.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.btn_SelectAll.Location = New System.Drawing.Point(3, 4)
        Me.btn_SelectAll.Name = "btn_SelectAll"
        Me.btn_SelectAll.Size = New System.Drawing.Size(29, 12)
        Me.btn_SelectAll.TabIndex = 1
        Me.btn_SelectAll.TabStop = True
        Me.btn_SelectAll.Text = "全选"
        '
        'myType
        '
        Me.myType.DataPropertyName = "myType"
        Me.myType.HeaderText = "myType"
        Me.myType.Name = "myType"
        Me.myType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ModuleID
        '
        Me.ModuleID.DataPropertyName = "ModuleID"
        Me.ModuleID.HeaderText = "ModuleID"
        Me.ModuleID.Name = "ModuleID"
        Me.ModuleID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ModuleName
        '
        Me.ModuleName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ModuleName.DataPropertyName = "ModuleName"
        Me.ModuleName.HeaderText = "模块名称"
        Me.ModuleName.MinimumWidth = 150
        Me.ModuleName.Name = "ModuleName"
        Me.ModuleName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Read
        '
        Me.Read.DataPropertyName = "Read"
        Me.Read.HeaderText = "查看"
        Me.Read.Name = "Read"
        Me.Read.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Read.Width = 80
        '
        'WriteDatabase
        '
        Me.WriteDatabase.DataPropertyName = "WriteDatabase"
        Me.WriteDatabase.HeaderText = "数据库操作"
        Me.WriteDatabase.Name = "WriteDatabase"
        Me.WriteDatabase.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.WriteDatabase.Width = 80
        '
        'Terminal
        '
        Me.Terminal.DataPropertyName = "Terminal"
        Me.Terminal.HeaderText = "终端机操作"
        Me.Terminal.Name = "Terminal"
        Me.Terminal.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Terminal.Width = 80
        '
        'Export
        '
        Me.Export.DataPropertyName = "Export"
        Me.Export.HeaderText = "导出"
        Me.Export.Name = "Export"
        Me.Export.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Export.Width = 80
        '
        'Print
        '
        Me.Print.DataPropertyName = "Print"
        Me.Print.HeaderText = "打印"
        Me.Print.Name = "Print"
        Me.Print.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Print.Width = 80
        '
        'RolesModuleAccessionControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "RolesModuleAccessionControl"
        Me.Size = New System.Drawing.Size(413, 277)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn_SelectOpposite As System.Windows.Forms.LinkLabel
    Friend WithEvents btn_SelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents myType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModuleID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModuleName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Read As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents WriteDatabase As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Terminal As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Export As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Print As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
