<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RoleTerminalDepartmentAccessionControl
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
        Me.chkHouse = New System.Windows.Forms.CheckBox
        Me.lst_TerminalAvailable = New System.Windows.Forms.ListBox
        Me.btn_ToRight = New System.Windows.Forms.Button
        Me.pnl_TerminalList = New System.Windows.Forms.Panel
        Me.lbl_SelectedTerminal = New System.Windows.Forms.Label
        Me.lbl_AvailableTerminal = New System.Windows.Forms.Label
        Me.lst_TerminalSelected = New System.Windows.Forms.ListBox
        Me.btn_ToLeft = New System.Windows.Forms.Button
        Me.chk_EnableTerminal = New System.Windows.Forms.CheckBox
        Me.cmbHouse = New System.Windows.Forms.ComboBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmbCarPlace = New System.Windows.Forms.ComboBox
        Me.cmbCompany = New System.Windows.Forms.ComboBox
        Me.chkCarPlace = New System.Windows.Forms.CheckBox
        Me.chkCompany = New System.Windows.Forms.CheckBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.pnl_TerminalList.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkHouse
        '
        Me.chkHouse.AutoSize = True
        Me.chkHouse.Location = New System.Drawing.Point(69, 17)
        Me.chkHouse.Name = "chkHouse"
        Me.chkHouse.Size = New System.Drawing.Size(96, 16)
        Me.chkHouse.TabIndex = 0
        Me.chkHouse.Text = "启用住宅管理"
        Me.chkHouse.UseVisualStyleBackColor = True
        '
        'lst_TerminalAvailable
        '
        Me.lst_TerminalAvailable.FormattingEnabled = True
        Me.lst_TerminalAvailable.ItemHeight = 12
        Me.lst_TerminalAvailable.Location = New System.Drawing.Point(110, 24)
        Me.lst_TerminalAvailable.Name = "lst_TerminalAvailable"
        Me.lst_TerminalAvailable.Size = New System.Drawing.Size(123, 124)
        Me.lst_TerminalAvailable.TabIndex = 1
        '
        'btn_ToRight
        '
        Me.btn_ToRight.Location = New System.Drawing.Point(249, 43)
        Me.btn_ToRight.Name = "btn_ToRight"
        Me.btn_ToRight.Size = New System.Drawing.Size(52, 23)
        Me.btn_ToRight.TabIndex = 2
        Me.btn_ToRight.Text = "-->"
        Me.btn_ToRight.UseVisualStyleBackColor = True
        '
        'pnl_TerminalList
        '
        Me.pnl_TerminalList.Controls.Add(Me.lbl_SelectedTerminal)
        Me.pnl_TerminalList.Controls.Add(Me.lbl_AvailableTerminal)
        Me.pnl_TerminalList.Controls.Add(Me.lst_TerminalSelected)
        Me.pnl_TerminalList.Controls.Add(Me.lst_TerminalAvailable)
        Me.pnl_TerminalList.Controls.Add(Me.btn_ToLeft)
        Me.pnl_TerminalList.Controls.Add(Me.btn_ToRight)
        Me.pnl_TerminalList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_TerminalList.Enabled = False
        Me.pnl_TerminalList.Location = New System.Drawing.Point(0, 214)
        Me.pnl_TerminalList.Name = "pnl_TerminalList"
        Me.pnl_TerminalList.Size = New System.Drawing.Size(462, 205)
        Me.pnl_TerminalList.TabIndex = 3
        '
        'lbl_SelectedTerminal
        '
        Me.lbl_SelectedTerminal.AutoSize = True
        Me.lbl_SelectedTerminal.BackColor = System.Drawing.Color.Transparent
        Me.lbl_SelectedTerminal.Location = New System.Drawing.Point(319, 9)
        Me.lbl_SelectedTerminal.Name = "lbl_SelectedTerminal"
        Me.lbl_SelectedTerminal.Size = New System.Drawing.Size(29, 12)
        Me.lbl_SelectedTerminal.TabIndex = 3
        Me.lbl_SelectedTerminal.Text = "已选"
        '
        'lbl_AvailableTerminal
        '
        Me.lbl_AvailableTerminal.AutoSize = True
        Me.lbl_AvailableTerminal.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AvailableTerminal.Location = New System.Drawing.Point(108, 9)
        Me.lbl_AvailableTerminal.Name = "lbl_AvailableTerminal"
        Me.lbl_AvailableTerminal.Size = New System.Drawing.Size(29, 12)
        Me.lbl_AvailableTerminal.TabIndex = 3
        Me.lbl_AvailableTerminal.Text = "可用"
        '
        'lst_TerminalSelected
        '
        Me.lst_TerminalSelected.FormattingEnabled = True
        Me.lst_TerminalSelected.ItemHeight = 12
        Me.lst_TerminalSelected.Location = New System.Drawing.Point(321, 24)
        Me.lst_TerminalSelected.Name = "lst_TerminalSelected"
        Me.lst_TerminalSelected.Size = New System.Drawing.Size(123, 124)
        Me.lst_TerminalSelected.TabIndex = 1
        '
        'btn_ToLeft
        '
        Me.btn_ToLeft.Location = New System.Drawing.Point(249, 99)
        Me.btn_ToLeft.Name = "btn_ToLeft"
        Me.btn_ToLeft.Size = New System.Drawing.Size(52, 23)
        Me.btn_ToLeft.TabIndex = 2
        Me.btn_ToLeft.Text = "<--"
        Me.btn_ToLeft.UseVisualStyleBackColor = True
        '
        'chk_EnableTerminal
        '
        Me.chk_EnableTerminal.AutoSize = True
        Me.chk_EnableTerminal.Location = New System.Drawing.Point(69, 16)
        Me.chk_EnableTerminal.Name = "chk_EnableTerminal"
        Me.chk_EnableTerminal.Size = New System.Drawing.Size(108, 16)
        Me.chk_EnableTerminal.TabIndex = 0
        Me.chk_EnableTerminal.Text = "启用终端机管理"
        Me.chk_EnableTerminal.UseVisualStyleBackColor = True
        '
        'cmbHouse
        '
        Me.cmbHouse.DropDownHeight = 200
        Me.cmbHouse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHouse.Enabled = False
        Me.cmbHouse.FormattingEnabled = True
        Me.cmbHouse.IntegralHeight = False
        Me.cmbHouse.Location = New System.Drawing.Point(111, 36)
        Me.cmbHouse.Name = "cmbHouse"
        Me.cmbHouse.Size = New System.Drawing.Size(333, 20)
        Me.cmbHouse.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmbCarPlace)
        Me.Panel2.Controls.Add(Me.cmbCompany)
        Me.Panel2.Controls.Add(Me.chkCarPlace)
        Me.Panel2.Controls.Add(Me.chkCompany)
        Me.Panel2.Controls.Add(Me.cmbHouse)
        Me.Panel2.Controls.Add(Me.chkHouse)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(462, 179)
        Me.Panel2.TabIndex = 5
        '
        'cmbCarPlace
        '
        Me.cmbCarPlace.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCarPlace.Enabled = False
        Me.cmbCarPlace.FormattingEnabled = True
        Me.cmbCarPlace.Location = New System.Drawing.Point(111, 151)
        Me.cmbCarPlace.Name = "cmbCarPlace"
        Me.cmbCarPlace.Size = New System.Drawing.Size(333, 20)
        Me.cmbCarPlace.TabIndex = 6
        '
        'cmbCompany
        '
        Me.cmbCompany.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompany.Enabled = False
        Me.cmbCompany.FormattingEnabled = True
        Me.cmbCompany.Location = New System.Drawing.Point(111, 91)
        Me.cmbCompany.Name = "cmbCompany"
        Me.cmbCompany.Size = New System.Drawing.Size(333, 20)
        Me.cmbCompany.TabIndex = 6
        '
        'chkCarPlace
        '
        Me.chkCarPlace.AutoSize = True
        Me.chkCarPlace.Location = New System.Drawing.Point(69, 132)
        Me.chkCarPlace.Name = "chkCarPlace"
        Me.chkCarPlace.Size = New System.Drawing.Size(108, 16)
        Me.chkCarPlace.TabIndex = 5
        Me.chkCarPlace.Text = "启用停车位管理"
        Me.chkCarPlace.UseVisualStyleBackColor = True
        '
        'chkCompany
        '
        Me.chkCompany.AutoSize = True
        Me.chkCompany.Location = New System.Drawing.Point(69, 72)
        Me.chkCompany.Name = "chkCompany"
        Me.chkCompany.Size = New System.Drawing.Size(96, 16)
        Me.chkCompany.TabIndex = 5
        Me.chkCompany.Text = "启用商铺管理"
        Me.chkCompany.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chk_EnableTerminal)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 179)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(462, 35)
        Me.Panel3.TabIndex = 6
        '
        'RoleTerminalDepartmentAccessionControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnl_TerminalList)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "RoleTerminalDepartmentAccessionControl"
        Me.Size = New System.Drawing.Size(462, 419)
        Me.pnl_TerminalList.ResumeLayout(False)
        Me.pnl_TerminalList.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkHouse As System.Windows.Forms.CheckBox
    Friend WithEvents lst_TerminalAvailable As System.Windows.Forms.ListBox
    Friend WithEvents btn_ToRight As System.Windows.Forms.Button
    Friend WithEvents pnl_TerminalList As System.Windows.Forms.Panel
    Friend WithEvents chk_EnableTerminal As System.Windows.Forms.CheckBox
    Friend WithEvents cmbHouse As System.Windows.Forms.ComboBox
    Friend WithEvents btn_ToLeft As System.Windows.Forms.Button
    Friend WithEvents lst_TerminalSelected As System.Windows.Forms.ListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lbl_SelectedTerminal As System.Windows.Forms.Label
    Friend WithEvents lbl_AvailableTerminal As System.Windows.Forms.Label
    Friend WithEvents cmbCarPlace As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCompany As System.Windows.Forms.ComboBox
    Friend WithEvents chkCarPlace As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompany As System.Windows.Forms.CheckBox
End Class
