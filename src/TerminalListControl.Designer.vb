<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TerminalListControl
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
        Me.dgv1 = New System.Windows.Forms.DataGridView
        Me.ChannelIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.StatusColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TerminalIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ProtocolColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IPColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.MacColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SerialNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ModelNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FirmvareVersionColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NoteColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv1
        '
        Me.dgv1.AllowUserToAddRows = False
        Me.dgv1.AllowUserToDeleteRows = False
        Me.dgv1.AllowUserToResizeRows = False
        Me.dgv1.BackgroundColor = System.Drawing.Color.White
        Me.dgv1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgv1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ChannelIDColumn, Me.StatusColumn, Me.TerminalIDColumn, Me.NameColumn, Me.ProtocolColumn, Me.IPColumn, Me.MacColumn, Me.SerialNoColumn, Me.ModelNameColumn, Me.FirmvareVersionColumn, Me.NoteColumn})
        Me.dgv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv1.Location = New System.Drawing.Point(0, 0)
        Me.dgv1.Name = "dgv1"
        Me.dgv1.ReadOnly = True
        Me.dgv1.RowHeadersVisible = False
        Me.dgv1.RowHeadersWidth = 11
        Me.dgv1.RowTemplate.Height = 20
        Me.dgv1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv1.Size = New System.Drawing.Size(482, 263)
        Me.dgv1.TabIndex = 1
        '
        'ChannelIDColumn
        '
        Me.ChannelIDColumn.DataPropertyName = "ChannelID"
        Me.ChannelIDColumn.HeaderText = "ChannelID"
        Me.ChannelIDColumn.Name = "ChannelIDColumn"
        Me.ChannelIDColumn.ReadOnly = True
        Me.ChannelIDColumn.Visible = False
        '
        'StatusColumn
        '
        Me.StatusColumn.DataPropertyName = "Status"
        Me.StatusColumn.HeaderText = "状态"
        Me.StatusColumn.Name = "StatusColumn"
        Me.StatusColumn.ReadOnly = True
        Me.StatusColumn.Width = 70
        '
        'TerminalIDColumn
        '
        Me.TerminalIDColumn.DataPropertyName = "TerminalID"
        Me.TerminalIDColumn.HeaderText = "终端机编号"
        Me.TerminalIDColumn.Name = "TerminalIDColumn"
        Me.TerminalIDColumn.ReadOnly = True
        '
        'NameColumn
        '
        Me.NameColumn.DataPropertyName = "Name"
        Me.NameColumn.HeaderText = "终端机名称"
        Me.NameColumn.Name = "NameColumn"
        Me.NameColumn.ReadOnly = True
        '
        'ProtocolColumn
        '
        Me.ProtocolColumn.DataPropertyName = "Protocol"
        Me.ProtocolColumn.HeaderText = "Protocol"
        Me.ProtocolColumn.Name = "ProtocolColumn"
        Me.ProtocolColumn.ReadOnly = True
        Me.ProtocolColumn.Visible = False
        '
        'IPColumn
        '
        Me.IPColumn.DataPropertyName = "IPAddress"
        Me.IPColumn.HeaderText = "IP地址"
        Me.IPColumn.Name = "IPColumn"
        Me.IPColumn.ReadOnly = True
        '
        'MacColumn
        '
        Me.MacColumn.DataPropertyName = "MacAddress"
        Me.MacColumn.HeaderText = "MAC地址"
        Me.MacColumn.Name = "MacColumn"
        Me.MacColumn.ReadOnly = True
        Me.MacColumn.Width = 120
        '
        'SerialNoColumn
        '
        Me.SerialNoColumn.DataPropertyName = "SerialNo"
        Me.SerialNoColumn.HeaderText = "序列号"
        Me.SerialNoColumn.Name = "SerialNoColumn"
        Me.SerialNoColumn.ReadOnly = True
        '
        'ModelNameColumn
        '
        Me.ModelNameColumn.DataPropertyName = "ModelName"
        Me.ModelNameColumn.HeaderText = "模块名称"
        Me.ModelNameColumn.Name = "ModelNameColumn"
        Me.ModelNameColumn.ReadOnly = True
        Me.ModelNameColumn.Width = 120
        '
        'FirmvareVersionColumn
        '
        Me.FirmvareVersionColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.FirmvareVersionColumn.DataPropertyName = "FirmwareVersion"
        Me.FirmvareVersionColumn.HeaderText = "韧体版本"
        Me.FirmvareVersionColumn.Name = "FirmvareVersionColumn"
        Me.FirmvareVersionColumn.ReadOnly = True
        Me.FirmvareVersionColumn.Width = 105
        '
        'NoteColumn
        '
        Me.NoteColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NoteColumn.DataPropertyName = "Note"
        Me.NoteColumn.HeaderText = "备注"
        Me.NoteColumn.MinimumWidth = 120
        Me.NoteColumn.Name = "NoteColumn"
        Me.NoteColumn.ReadOnly = True
        '
        'TerminalListControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dgv1)
        Me.Name = "TerminalListControl"
        Me.Size = New System.Drawing.Size(482, 263)
        CType(Me.dgv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgv1 As System.Windows.Forms.DataGridView
    Friend WithEvents ChannelIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatusColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TerminalIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProtocolColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IPColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MacColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModelNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FirmvareVersionColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoteColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
