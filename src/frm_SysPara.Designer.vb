<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SysPara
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_SysPara))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbPerson = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbCar = New System.Windows.Forms.ComboBox()
        Me.btnReadSysSetting = New System.Windows.Forms.Button()
        Me.btnReadTerminal = New System.Windows.Forms.Button()
        Me.btnReadCardNo = New System.Windows.Forms.Button()
        Me.btnSetDefault = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnViewCardNo = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnViewTerminal = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn_writeblue = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.gbtime = New System.Windows.Forms.GroupBox()
        Me.dtp_date = New System.Windows.Forms.DateTimePicker()
        Me.dtp_time = New System.Windows.Forms.DateTimePicker()
        Me.ToolStrip1.SuspendLayout()
        Me.gbtime.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(125, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "人员卡类型"
        '
        'cmbPerson
        '
        Me.cmbPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPerson.FormattingEnabled = True
        Me.cmbPerson.Items.AddRange(New Object() {"IC卡"})
        Me.cmbPerson.Location = New System.Drawing.Point(196, 36)
        Me.cmbPerson.Name = "cmbPerson"
        Me.cmbPerson.Size = New System.Drawing.Size(121, 20)
        Me.cmbPerson.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(125, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "车辆卡类型"
        '
        'cmbCar
        '
        Me.cmbCar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCar.FormattingEnabled = True
        Me.cmbCar.Items.AddRange(New Object() {"IC卡", "蓝牙卡"})
        Me.cmbCar.Location = New System.Drawing.Point(196, 79)
        Me.cmbCar.Name = "cmbCar"
        Me.cmbCar.Size = New System.Drawing.Size(121, 20)
        Me.cmbCar.TabIndex = 1
        '
        'btnReadSysSetting
        '
        Me.btnReadSysSetting.Location = New System.Drawing.Point(18, 242)
        Me.btnReadSysSetting.Name = "btnReadSysSetting"
        Me.btnReadSysSetting.Size = New System.Drawing.Size(95, 23)
        Me.btnReadSysSetting.TabIndex = 2
        Me.btnReadSysSetting.Text = "读入系统文件"
        Me.btnReadSysSetting.UseVisualStyleBackColor = True
        '
        'btnReadTerminal
        '
        Me.btnReadTerminal.Location = New System.Drawing.Point(133, 242)
        Me.btnReadTerminal.Name = "btnReadTerminal"
        Me.btnReadTerminal.Size = New System.Drawing.Size(95, 23)
        Me.btnReadTerminal.TabIndex = 3
        Me.btnReadTerminal.Text = "读入控制器"
        Me.btnReadTerminal.UseVisualStyleBackColor = True
        '
        'btnReadCardNo
        '
        Me.btnReadCardNo.Location = New System.Drawing.Point(246, 242)
        Me.btnReadCardNo.Name = "btnReadCardNo"
        Me.btnReadCardNo.Size = New System.Drawing.Size(95, 23)
        Me.btnReadCardNo.TabIndex = 4
        Me.btnReadCardNo.Text = "读入卡资料"
        Me.btnReadCardNo.UseVisualStyleBackColor = True
        '
        'btnSetDefault
        '
        Me.btnSetDefault.Location = New System.Drawing.Point(359, 242)
        Me.btnSetDefault.Name = "btnSetDefault"
        Me.btnSetDefault.Size = New System.Drawing.Size(95, 23)
        Me.btnSetDefault.TabIndex = 5
        Me.btnSetDefault.Text = "恢复出厂设置"
        Me.btnSetDefault.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(21, 298)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(47, 25)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnViewCardNo, Me.btnViewTerminal})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(44, 22)
        Me.ToolStripDropDownButton1.Text = "查看"
        '
        'btnViewCardNo
        '
        Me.btnViewCardNo.Name = "btnViewCardNo"
        Me.btnViewCardNo.Size = New System.Drawing.Size(158, 22)
        Me.btnViewCardNo.Text = "查看卡号列表"
        '
        'btnViewTerminal
        '
        Me.btnViewTerminal.Name = "btnViewTerminal"
        Me.btnViewTerminal.Size = New System.Drawing.Size(158, 22)
        Me.btnViewTerminal.Text = "查看控制器列表"
        '
        'btn_writeblue
        '
        Me.btn_writeblue.Location = New System.Drawing.Point(271, 89)
        Me.btn_writeblue.Name = "btn_writeblue"
        Me.btn_writeblue.Size = New System.Drawing.Size(95, 23)
        Me.btn_writeblue.TabIndex = 9
        Me.btn_writeblue.Text = "写蓝牙时间卡"
        Me.btn_writeblue.UseVisualStyleBackColor = True
        '
        'gbtime
        '
        Me.gbtime.Controls.Add(Me.dtp_time)
        Me.gbtime.Controls.Add(Me.dtp_date)
        Me.gbtime.Controls.Add(Me.btn_writeblue)
        Me.gbtime.Location = New System.Drawing.Point(82, 105)
        Me.gbtime.Name = "gbtime"
        Me.gbtime.Size = New System.Drawing.Size(372, 118)
        Me.gbtime.TabIndex = 10
        Me.gbtime.TabStop = False
        Me.gbtime.Text = "蓝牙管理卡校时"
        Me.gbtime.Visible = False
        '
        'dtp_date
        '
        Me.dtp_date.Location = New System.Drawing.Point(54, 32)
        Me.dtp_date.Name = "dtp_date"
        Me.dtp_date.Size = New System.Drawing.Size(114, 21)
        Me.dtp_date.TabIndex = 10
        '
        'dtp_time
        '
        Me.dtp_time.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtp_time.Location = New System.Drawing.Point(174, 32)
        Me.dtp_time.Name = "dtp_time"
        Me.dtp_time.Size = New System.Drawing.Size(114, 21)
        Me.dtp_time.TabIndex = 11
        '
        'frm_SysPara
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 335)
        Me.Controls.Add(Me.gbtime)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.btnSetDefault)
        Me.Controls.Add(Me.btnReadCardNo)
        Me.Controls.Add(Me.btnReadTerminal)
        Me.Controls.Add(Me.btnReadSysSetting)
        Me.Controls.Add(Me.cmbCar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbPerson)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SysPara"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "105"
        Me.Text = "系统参数"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbtime.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbPerson As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbCar As System.Windows.Forms.ComboBox
    Friend WithEvents btnReadSysSetting As System.Windows.Forms.Button
    Friend WithEvents btnReadTerminal As System.Windows.Forms.Button
    Friend WithEvents btnReadCardNo As System.Windows.Forms.Button
    Friend WithEvents btnSetDefault As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnViewCardNo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnViewTerminal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn_writeblue As System.Windows.Forms.Button
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents gbtime As System.Windows.Forms.GroupBox
    Friend WithEvents dtp_time As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_date As System.Windows.Forms.DateTimePicker
End Class
