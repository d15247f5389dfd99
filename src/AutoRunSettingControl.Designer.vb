<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoRunSettingControl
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
        Me.grp_Terminal = New System.Windows.Forms.GroupBox()
        Me.btn_SelectAll = New System.Windows.Forms.Button()
        Me.chk_TerminalList = New System.Windows.Forms.CheckedListBox()
        Me.btn_SelectNone = New System.Windows.Forms.Button()
        Me.pnl_ChooseTerminal = New System.Windows.Forms.Panel()
        Me.rad_AllTerminal = New System.Windows.Forms.RadioButton()
        Me.rad_SelectedTerminal = New System.Windows.Forms.RadioButton()
        Me.txt_TimeInterval = New System.Windows.Forms.TextBox()
        Me.lbl_TimeInterval = New System.Windows.Forms.Label()
        Me.chk_EnableOrNot = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_Minute = New System.Windows.Forms.Label()
        Me.grp_Terminal.SuspendLayout()
        Me.pnl_ChooseTerminal.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp_Terminal
        '
        Me.grp_Terminal.BackColor = System.Drawing.Color.Transparent
        Me.grp_Terminal.Controls.Add(Me.btn_SelectAll)
        Me.grp_Terminal.Controls.Add(Me.chk_TerminalList)
        Me.grp_Terminal.Controls.Add(Me.btn_SelectNone)
        Me.grp_Terminal.Controls.Add(Me.pnl_ChooseTerminal)
        Me.grp_Terminal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grp_Terminal.Location = New System.Drawing.Point(0, 95)
        Me.grp_Terminal.Name = "grp_Terminal"
        Me.grp_Terminal.Padding = New System.Windows.Forms.Padding(30, 3, 30, 0)
        Me.grp_Terminal.Size = New System.Drawing.Size(386, 171)
        Me.grp_Terminal.TabIndex = 9
        Me.grp_Terminal.TabStop = False
        Me.grp_Terminal.Text = "终端机"
        '
        'btn_SelectAll
        '
        Me.btn_SelectAll.Location = New System.Drawing.Point(24, 144)
        Me.btn_SelectAll.Name = "btn_SelectAll"
        Me.btn_SelectAll.Size = New System.Drawing.Size(75, 20)
        Me.btn_SelectAll.TabIndex = 5
        Me.btn_SelectAll.Text = "全选"
        Me.btn_SelectAll.UseVisualStyleBackColor = True
        '
        'chk_TerminalList
        '
        Me.chk_TerminalList.CheckOnClick = True
        Me.chk_TerminalList.ColumnWidth = 100
        Me.chk_TerminalList.FormattingEnabled = True
        Me.chk_TerminalList.Location = New System.Drawing.Point(27, 62)
        Me.chk_TerminalList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.chk_TerminalList.Name = "chk_TerminalList"
        Me.chk_TerminalList.Size = New System.Drawing.Size(326, 68)
        Me.chk_TerminalList.TabIndex = 4
        '
        'btn_SelectNone
        '
        Me.btn_SelectNone.Location = New System.Drawing.Point(105, 144)
        Me.btn_SelectNone.Name = "btn_SelectNone"
        Me.btn_SelectNone.Size = New System.Drawing.Size(75, 20)
        Me.btn_SelectNone.TabIndex = 6
        Me.btn_SelectNone.Text = "反选"
        Me.btn_SelectNone.UseVisualStyleBackColor = True
        '
        'pnl_ChooseTerminal
        '
        Me.pnl_ChooseTerminal.Controls.Add(Me.rad_AllTerminal)
        Me.pnl_ChooseTerminal.Controls.Add(Me.rad_SelectedTerminal)
        Me.pnl_ChooseTerminal.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_ChooseTerminal.Location = New System.Drawing.Point(30, 17)
        Me.pnl_ChooseTerminal.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.pnl_ChooseTerminal.Name = "pnl_ChooseTerminal"
        Me.pnl_ChooseTerminal.Size = New System.Drawing.Size(326, 40)
        Me.pnl_ChooseTerminal.TabIndex = 8
        '
        'rad_AllTerminal
        '
        Me.rad_AllTerminal.AutoSize = True
        Me.rad_AllTerminal.Location = New System.Drawing.Point(4, 4)
        Me.rad_AllTerminal.Name = "rad_AllTerminal"
        Me.rad_AllTerminal.Size = New System.Drawing.Size(83, 16)
        Me.rad_AllTerminal.TabIndex = 3
        Me.rad_AllTerminal.TabStop = True
        Me.rad_AllTerminal.Text = "全部终端机"
        Me.rad_AllTerminal.UseVisualStyleBackColor = True
        '
        'rad_SelectedTerminal
        '
        Me.rad_SelectedTerminal.AutoSize = True
        Me.rad_SelectedTerminal.Location = New System.Drawing.Point(4, 26)
        Me.rad_SelectedTerminal.Name = "rad_SelectedTerminal"
        Me.rad_SelectedTerminal.Size = New System.Drawing.Size(119, 16)
        Me.rad_SelectedTerminal.TabIndex = 3
        Me.rad_SelectedTerminal.TabStop = True
        Me.rad_SelectedTerminal.Text = "以下选中的终端机"
        Me.rad_SelectedTerminal.UseVisualStyleBackColor = True
        '
        'txt_TimeInterval
        '
        Me.txt_TimeInterval.Location = New System.Drawing.Point(24, 65)
        Me.txt_TimeInterval.Name = "txt_TimeInterval"
        Me.txt_TimeInterval.Size = New System.Drawing.Size(100, 21)
        Me.txt_TimeInterval.TabIndex = 8
        '
        'lbl_TimeInterval
        '
        Me.lbl_TimeInterval.AutoSize = True
        Me.lbl_TimeInterval.Location = New System.Drawing.Point(22, 50)
        Me.lbl_TimeInterval.Name = "lbl_TimeInterval"
        Me.lbl_TimeInterval.Size = New System.Drawing.Size(53, 12)
        Me.lbl_TimeInterval.TabIndex = 7
        Me.lbl_TimeInterval.Text = "执行间隔"
        '
        'chk_EnableOrNot
        '
        Me.chk_EnableOrNot.AutoSize = True
        Me.chk_EnableOrNot.Location = New System.Drawing.Point(24, 13)
        Me.chk_EnableOrNot.Name = "chk_EnableOrNot"
        Me.chk_EnableOrNot.Size = New System.Drawing.Size(48, 16)
        Me.chk_EnableOrNot.TabIndex = 6
        Me.chk_EnableOrNot.Text = "启用"
        Me.chk_EnableOrNot.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lbl_Minute)
        Me.Panel1.Controls.Add(Me.chk_EnableOrNot)
        Me.Panel1.Controls.Add(Me.lbl_TimeInterval)
        Me.Panel1.Controls.Add(Me.txt_TimeInterval)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(386, 95)
        Me.Panel1.TabIndex = 12
        '
        'lbl_Minute
        '
        Me.lbl_Minute.AutoSize = True
        Me.lbl_Minute.Location = New System.Drawing.Point(127, 70)
        Me.lbl_Minute.Name = "lbl_Minute"
        Me.lbl_Minute.Size = New System.Drawing.Size(29, 12)
        Me.lbl_Minute.TabIndex = 9
        Me.lbl_Minute.Text = "分钟"
        '
        'AutoRunSettingControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grp_Terminal)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "AutoRunSettingControl"
        Me.Size = New System.Drawing.Size(386, 266)
        Me.grp_Terminal.ResumeLayout(False)
        Me.pnl_ChooseTerminal.ResumeLayout(False)
        Me.pnl_ChooseTerminal.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grp_Terminal As System.Windows.Forms.GroupBox
    Friend WithEvents btn_SelectNone As System.Windows.Forms.Button
    Friend WithEvents btn_SelectAll As System.Windows.Forms.Button
    Friend WithEvents chk_TerminalList As System.Windows.Forms.CheckedListBox
    Friend WithEvents rad_AllTerminal As System.Windows.Forms.RadioButton
    Friend WithEvents rad_SelectedTerminal As System.Windows.Forms.RadioButton
    Friend WithEvents txt_TimeInterval As System.Windows.Forms.TextBox
    Friend WithEvents lbl_TimeInterval As System.Windows.Forms.Label
    Friend WithEvents chk_EnableOrNot As System.Windows.Forms.CheckBox
    Friend WithEvents pnl_ChooseTerminal As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_Minute As System.Windows.Forms.Label

End Class
