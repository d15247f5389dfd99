<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Monitor_Text
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Monitor_Text))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.LogIndex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EntryDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EntryTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DoorName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EventDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EmployeeID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Department = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CardNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.InOutIndication = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VerificationSource = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EventID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btn_Setting_Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Print_Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn_Export_Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_NewWindow_Tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_Export = New System.Windows.Forms.ToolStripButton()
        Me.btn_Print = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Setting = New System.Windows.Forms.ToolStripButton()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LogIndex, Me.EntryDate, Me.EntryTime, Me.DoorName, Me.EventDescription, Me.UserID, Me.UserName, Me.EmployeeID, Me.Department, Me.CardNo, Me.InOutIndication, Me.VerificationSource, Me.EventID})
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 40)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 11
        Me.DataGridView1.RowTemplate.Height = 20
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(711, 386)
        Me.DataGridView1.TabIndex = 3
        '
        'LogIndex
        '
        Me.LogIndex.DataPropertyName = "LogIndex"
        Me.LogIndex.HeaderText = "LogIndex"
        Me.LogIndex.Name = "LogIndex"
        Me.LogIndex.ReadOnly = True
        Me.LogIndex.Visible = False
        '
        'EntryDate
        '
        Me.EntryDate.DataPropertyName = "EntryDate"
        Me.EntryDate.HeaderText = "日期"
        Me.EntryDate.Name = "EntryDate"
        Me.EntryDate.ReadOnly = True
        '
        'EntryTime
        '
        Me.EntryTime.DataPropertyName = "EntryTime"
        Me.EntryTime.HeaderText = "时间"
        Me.EntryTime.Name = "EntryTime"
        Me.EntryTime.ReadOnly = True
        Me.EntryTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DoorName
        '
        Me.DoorName.DataPropertyName = "DoorName"
        Me.DoorName.HeaderText = "门"
        Me.DoorName.Name = "DoorName"
        Me.DoorName.ReadOnly = True
        Me.DoorName.Width = 120
        '
        'EventDescription
        '
        Me.EventDescription.DataPropertyName = "EventDescription"
        Me.EventDescription.HeaderText = "事件"
        Me.EventDescription.Name = "EventDescription"
        Me.EventDescription.ReadOnly = True
        Me.EventDescription.Width = 200
        '
        'UserID
        '
        Me.UserID.DataPropertyName = "UserID"
        Me.UserID.HeaderText = "用户编号"
        Me.UserID.Name = "UserID"
        Me.UserID.ReadOnly = True
        '
        'UserName
        '
        Me.UserName.DataPropertyName = "UserName"
        Me.UserName.HeaderText = "姓名"
        Me.UserName.Name = "UserName"
        Me.UserName.ReadOnly = True
        '
        'EmployeeID
        '
        Me.EmployeeID.DataPropertyName = "EmployeeID"
        Me.EmployeeID.HeaderText = "工号"
        Me.EmployeeID.Name = "EmployeeID"
        Me.EmployeeID.ReadOnly = True
        '
        'Department
        '
        Me.Department.DataPropertyName = "Department"
        Me.Department.HeaderText = "部门"
        Me.Department.Name = "Department"
        Me.Department.ReadOnly = True
        '
        'CardNo
        '
        Me.CardNo.DataPropertyName = "CardNo"
        Me.CardNo.HeaderText = "卡号"
        Me.CardNo.Name = "CardNo"
        Me.CardNo.ReadOnly = True
        '
        'InOutIndication
        '
        Me.InOutIndication.DataPropertyName = "InOutIndication"
        Me.InOutIndication.HeaderText = "进出方向"
        Me.InOutIndication.Name = "InOutIndication"
        Me.InOutIndication.ReadOnly = True
        Me.InOutIndication.Width = 200
        '
        'VerificationSource
        '
        Me.VerificationSource.DataPropertyName = "VerificationSource"
        Me.VerificationSource.HeaderText = "验证方式"
        Me.VerificationSource.Name = "VerificationSource"
        Me.VerificationSource.ReadOnly = True
        Me.VerificationSource.Width = 200
        '
        'EventID
        '
        Me.EventID.DataPropertyName = "EventID"
        Me.EventID.HeaderText = "EventID"
        Me.EventID.Name = "EventID"
        Me.EventID.ReadOnly = True
        Me.EventID.Visible = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Setting_Tool, Me.ToolStripSeparator5, Me.btn_Print_Tool, Me.btn_Export_Tool, Me.ToolStripSeparator1, Me.btn_NewWindow_Tool})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(113, 104)
        '
        'btn_Setting_Tool
        '
        Me.btn_Setting_Tool.Image = My.Resources.Resources.tool
        Me.btn_Setting_Tool.Name = "btn_Setting_Tool"
        Me.btn_Setting_Tool.Size = New System.Drawing.Size(112, 22)
        Me.btn_Setting_Tool.Text = "设置"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(109, 6)
        '
        'btn_Print_Tool
        '
        Me.btn_Print_Tool.Name = "btn_Print_Tool"
        Me.btn_Print_Tool.Size = New System.Drawing.Size(112, 22)
        Me.btn_Print_Tool.Text = "打印"
        '
        'btn_Export_Tool
        '
        Me.btn_Export_Tool.Name = "btn_Export_Tool"
        Me.btn_Export_Tool.Size = New System.Drawing.Size(112, 22)
        Me.btn_Export_Tool.Text = "导出"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(109, 6)
        '
        'btn_NewWindow_Tool
        '
        Me.btn_NewWindow_Tool.Name = "btn_NewWindow_Tool"
        Me.btn_NewWindow_Tool.Size = New System.Drawing.Size(112, 22)
        Me.btn_NewWindow_Tool.Text = "新窗口"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Export, Me.btn_Print, Me.ToolStripSeparator3, Me.btn_Setting})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(711, 40)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btn_Export
        '
        Me.btn_Export.Image = My.Resources.Resources.export
        Me.btn_Export.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Export.Name = "btn_Export"
        Me.btn_Export.Size = New System.Drawing.Size(36, 37)
        Me.btn_Export.Text = "导出"
        Me.btn_Export.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btn_Print
        '
        Me.btn_Print.Image = My.Resources.Resources.printer
        Me.btn_Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Print.Name = "btn_Print"
        Me.btn_Print.Size = New System.Drawing.Size(36, 37)
        Me.btn_Print.Text = "打印"
        Me.btn_Print.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 40)
        '
        'btn_Setting
        '
        Me.btn_Setting.Image = My.Resources.Resources.tool
        Me.btn_Setting.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Setting.Name = "btn_Setting"
        Me.btn_Setting.Size = New System.Drawing.Size(36, 37)
        Me.btn_Setting.Text = "设置"
        Me.btn_Setting.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frm_Monitor_Text
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(711, 426)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Monitor_Text"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "403"
        Me.Text = "实时文字监控"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btn_Setting_Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_NewWindow_Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn_Print_Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn_Export_Tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_Setting As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Export As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Print As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LogIndex As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EntryDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EntryTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DoorName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EventDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UserID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EmployeeID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Department As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CardNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InOutIndication As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VerificationSource As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EventID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
