<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SMS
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabGeneral = New System.Windows.Forms.TabPage()
        Me.pnl_SMSSetting = New System.Windows.Forms.Panel()
        Me.txt_Server = New System.Windows.Forms.TextBox()
        Me.lbl_Server = New System.Windows.Forms.Label()
        Me.txt_Port = New System.Windows.Forms.TextBox()
        Me.lbl_Port = New System.Windows.Forms.Label()
        Me.chkIsSMSEnabled = New System.Windows.Forms.CheckBox()
        Me.TabTr1 = New System.Windows.Forms.TabPage()
        Me.pnlEvent1 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnAddPhone = New System.Windows.Forms.Button()
        Me.btnDeletePhone = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabTr2 = New System.Windows.Forms.TabPage()
        Me.pnlPreowe = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbZQUnit2 = New System.Windows.Forms.ComboBox()
        Me.txtPreoweMessage = New System.Windows.Forms.TextBox()
        Me.cmbZQCount2 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtpZQ2 = New System.Windows.Forms.DateTimePicker()
        Me.numPreoweDay = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pnlOwe = New System.Windows.Forms.Panel()
        Me.txtOweFeeMessage = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbZQUnit1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbZQCount1 = New System.Windows.Forms.ComboBox()
        Me.dtpZQ1 = New System.Windows.Forms.DateTimePicker()
        Me.chkEnablePreoweFee = New System.Windows.Forms.CheckBox()
        Me.chkEnableOweFee = New System.Windows.Forms.CheckBox()
        Me.TabTr3 = New System.Windows.Forms.TabPage()
        Me.btnRemovePhoneManual = New System.Windows.Forms.Button()
        Me.btnAddPhoneManual = New System.Windows.Forms.Button()
        Me.txtPhoneNumberManaul = New System.Windows.Forms.TextBox()
        Me.lstPhoneNumberManual = New System.Windows.Forms.ListBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabHouse = New System.Windows.Forms.TabPage()
        Me.TabCompany = New System.Windows.Forms.TabPage()
        Me.TabCarPlace = New System.Windows.Forms.TabPage()
        Me.btnSendSMS = New System.Windows.Forms.Button()
        Me.txtSMSMessage = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabGeneral.SuspendLayout()
        Me.pnl_SMSSetting.SuspendLayout()
        Me.TabTr1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabTr2.SuspendLayout()
        Me.pnlPreowe.SuspendLayout()
        CType(Me.numPreoweDay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOwe.SuspendLayout()
        Me.TabTr3.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabGeneral)
        Me.TabControl1.Controls.Add(Me.TabTr1)
        Me.TabControl1.Controls.Add(Me.TabTr2)
        Me.TabControl1.Controls.Add(Me.TabTr3)
        Me.TabControl1.Location = New System.Drawing.Point(9, 7)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(527, 388)
        Me.TabControl1.TabIndex = 0
        '
        'TabGeneral
        '
        Me.TabGeneral.Controls.Add(Me.pnl_SMSSetting)
        Me.TabGeneral.Controls.Add(Me.chkIsSMSEnabled)
        Me.TabGeneral.Location = New System.Drawing.Point(4, 21)
        Me.TabGeneral.Name = "TabGeneral"
        Me.TabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.TabGeneral.Size = New System.Drawing.Size(519, 363)
        Me.TabGeneral.TabIndex = 0
        Me.TabGeneral.Text = "常规"
        Me.TabGeneral.UseVisualStyleBackColor = True
        '
        'pnl_SMSSetting
        '
        Me.pnl_SMSSetting.Controls.Add(Me.txt_Server)
        Me.pnl_SMSSetting.Controls.Add(Me.lbl_Server)
        Me.pnl_SMSSetting.Controls.Add(Me.txt_Port)
        Me.pnl_SMSSetting.Controls.Add(Me.lbl_Port)
        Me.pnl_SMSSetting.Enabled = False
        Me.pnl_SMSSetting.Location = New System.Drawing.Point(25, 45)
        Me.pnl_SMSSetting.Name = "pnl_SMSSetting"
        Me.pnl_SMSSetting.Size = New System.Drawing.Size(468, 311)
        Me.pnl_SMSSetting.TabIndex = 4
        '
        'txt_Server
        '
        Me.txt_Server.Location = New System.Drawing.Point(149, 15)
        Me.txt_Server.Name = "txt_Server"
        Me.txt_Server.Size = New System.Drawing.Size(283, 21)
        Me.txt_Server.TabIndex = 0
        '
        'lbl_Server
        '
        Me.lbl_Server.Location = New System.Drawing.Point(4, 18)
        Me.lbl_Server.Name = "lbl_Server"
        Me.lbl_Server.Size = New System.Drawing.Size(140, 15)
        Me.lbl_Server.TabIndex = 0
        Me.lbl_Server.Text = "短信网关地址"
        Me.lbl_Server.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_Port
        '
        Me.txt_Port.Location = New System.Drawing.Point(149, 48)
        Me.txt_Port.Name = "txt_Port"
        Me.txt_Port.Size = New System.Drawing.Size(112, 21)
        Me.txt_Port.TabIndex = 1
        '
        'lbl_Port
        '
        Me.lbl_Port.Location = New System.Drawing.Point(4, 52)
        Me.lbl_Port.Name = "lbl_Port"
        Me.lbl_Port.Size = New System.Drawing.Size(140, 15)
        Me.lbl_Port.TabIndex = 0
        Me.lbl_Port.Text = "短信网关端口"
        Me.lbl_Port.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkIsSMSEnabled
        '
        Me.chkIsSMSEnabled.AutoSize = True
        Me.chkIsSMSEnabled.Location = New System.Drawing.Point(25, 29)
        Me.chkIsSMSEnabled.Name = "chkIsSMSEnabled"
        Me.chkIsSMSEnabled.Size = New System.Drawing.Size(48, 16)
        Me.chkIsSMSEnabled.TabIndex = 0
        Me.chkIsSMSEnabled.Text = "启用"
        Me.chkIsSMSEnabled.UseVisualStyleBackColor = True
        '
        'TabTr1
        '
        Me.TabTr1.Controls.Add(Me.pnlEvent1)
        Me.TabTr1.Controls.Add(Me.Panel1)
        Me.TabTr1.Location = New System.Drawing.Point(4, 21)
        Me.TabTr1.Name = "TabTr1"
        Me.TabTr1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTr1.Size = New System.Drawing.Size(519, 363)
        Me.TabTr1.TabIndex = 1
        Me.TabTr1.Text = "触发条件1"
        Me.TabTr1.UseVisualStyleBackColor = True
        '
        'pnlEvent1
        '
        Me.pnlEvent1.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlEvent1.Location = New System.Drawing.Point(3, 3)
        Me.pnlEvent1.Name = "pnlEvent1"
        Me.pnlEvent1.Size = New System.Drawing.Size(352, 357)
        Me.pnlEvent1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnAddPhone)
        Me.Panel1.Controls.Add(Me.btnDeletePhone)
        Me.Panel1.Controls.Add(Me.ListBox1)
        Me.Panel1.Controls.Add(Me.txtPhone)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(350, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(166, 357)
        Me.Panel1.TabIndex = 0
        '
        'btnAddPhone
        '
        Me.btnAddPhone.Location = New System.Drawing.Point(84, 57)
        Me.btnAddPhone.Name = "btnAddPhone"
        Me.btnAddPhone.Size = New System.Drawing.Size(66, 23)
        Me.btnAddPhone.TabIndex = 3
        Me.btnAddPhone.Text = "添加号码"
        Me.btnAddPhone.UseVisualStyleBackColor = True
        '
        'btnDeletePhone
        '
        Me.btnDeletePhone.Location = New System.Drawing.Point(11, 57)
        Me.btnDeletePhone.Name = "btnDeletePhone"
        Me.btnDeletePhone.Size = New System.Drawing.Size(67, 23)
        Me.btnDeletePhone.TabIndex = 3
        Me.btnDeletePhone.Text = "删除号码"
        Me.btnDeletePhone.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(11, 83)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(139, 268)
        Me.ListBox1.TabIndex = 2
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(11, 30)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(139, 21)
        Me.txtPhone.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "接收人手机号码"
        '
        'TabTr2
        '
        Me.TabTr2.Controls.Add(Me.pnlPreowe)
        Me.TabTr2.Controls.Add(Me.pnlOwe)
        Me.TabTr2.Controls.Add(Me.chkEnablePreoweFee)
        Me.TabTr2.Controls.Add(Me.chkEnableOweFee)
        Me.TabTr2.Location = New System.Drawing.Point(4, 21)
        Me.TabTr2.Name = "TabTr2"
        Me.TabTr2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTr2.Size = New System.Drawing.Size(519, 363)
        Me.TabTr2.TabIndex = 2
        Me.TabTr2.Text = "触发条件2"
        Me.TabTr2.UseVisualStyleBackColor = True
        '
        'pnlPreowe
        '
        Me.pnlPreowe.Controls.Add(Me.Label6)
        Me.pnlPreowe.Controls.Add(Me.Label5)
        Me.pnlPreowe.Controls.Add(Me.cmbZQUnit2)
        Me.pnlPreowe.Controls.Add(Me.txtPreoweMessage)
        Me.pnlPreowe.Controls.Add(Me.cmbZQCount2)
        Me.pnlPreowe.Controls.Add(Me.Label11)
        Me.pnlPreowe.Controls.Add(Me.dtpZQ2)
        Me.pnlPreowe.Controls.Add(Me.numPreoweDay)
        Me.pnlPreowe.Controls.Add(Me.Label12)
        Me.pnlPreowe.Enabled = False
        Me.pnlPreowe.Location = New System.Drawing.Point(62, 195)
        Me.pnlPreowe.Name = "pnlPreowe"
        Me.pnlPreowe.Size = New System.Drawing.Size(421, 153)
        Me.pnlPreowe.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "提前天数"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "短信内容"
        '
        'cmbZQUnit2
        '
        Me.cmbZQUnit2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZQUnit2.FormattingEnabled = True
        Me.cmbZQUnit2.Items.AddRange(New Object() {"天", "周", "月"})
        Me.cmbZQUnit2.Location = New System.Drawing.Point(314, 115)
        Me.cmbZQUnit2.Name = "cmbZQUnit2"
        Me.cmbZQUnit2.Size = New System.Drawing.Size(66, 20)
        Me.cmbZQUnit2.TabIndex = 5
        '
        'txtPreoweMessage
        '
        Me.txtPreoweMessage.Location = New System.Drawing.Point(5, 67)
        Me.txtPreoweMessage.Multiline = True
        Me.txtPreoweMessage.Name = "txtPreoweMessage"
        Me.txtPreoweMessage.Size = New System.Drawing.Size(319, 40)
        Me.txtPreoweMessage.TabIndex = 2
        '
        'cmbZQCount2
        '
        Me.cmbZQCount2.DropDownHeight = 300
        Me.cmbZQCount2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZQCount2.FormattingEnabled = True
        Me.cmbZQCount2.IntegralHeight = False
        Me.cmbZQCount2.Location = New System.Drawing.Point(223, 115)
        Me.cmbZQCount2.Name = "cmbZQCount2"
        Me.cmbZQCount2.Size = New System.Drawing.Size(85, 20)
        Me.cmbZQCount2.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 118)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "发送时间"
        '
        'dtpZQ2
        '
        Me.dtpZQ2.CustomFormat = "HH:mm"
        Me.dtpZQ2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpZQ2.Location = New System.Drawing.Point(64, 113)
        Me.dtpZQ2.Name = "dtpZQ2"
        Me.dtpZQ2.ShowUpDown = True
        Me.dtpZQ2.Size = New System.Drawing.Size(60, 21)
        Me.dtpZQ2.TabIndex = 4
        '
        'numPreoweDay
        '
        Me.numPreoweDay.Location = New System.Drawing.Point(5, 19)
        Me.numPreoweDay.Maximum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.numPreoweDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPreoweDay.Name = "numPreoweDay"
        Me.numPreoweDay.Size = New System.Drawing.Size(89, 21)
        Me.numPreoweDay.TabIndex = 3
        Me.numPreoweDay.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(168, 118)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "重复周期"
        '
        'pnlOwe
        '
        Me.pnlOwe.Controls.Add(Me.txtOweFeeMessage)
        Me.pnlOwe.Controls.Add(Me.Label4)
        Me.pnlOwe.Controls.Add(Me.cmbZQUnit1)
        Me.pnlOwe.Controls.Add(Me.Label9)
        Me.pnlOwe.Controls.Add(Me.Label10)
        Me.pnlOwe.Controls.Add(Me.cmbZQCount1)
        Me.pnlOwe.Controls.Add(Me.dtpZQ1)
        Me.pnlOwe.Enabled = False
        Me.pnlOwe.Location = New System.Drawing.Point(62, 59)
        Me.pnlOwe.Name = "pnlOwe"
        Me.pnlOwe.Size = New System.Drawing.Size(421, 103)
        Me.pnlOwe.TabIndex = 6
        '
        'txtOweFeeMessage
        '
        Me.txtOweFeeMessage.Location = New System.Drawing.Point(3, 18)
        Me.txtOweFeeMessage.Multiline = True
        Me.txtOweFeeMessage.Name = "txtOweFeeMessage"
        Me.txtOweFeeMessage.Size = New System.Drawing.Size(319, 40)
        Me.txtOweFeeMessage.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "短信内容"
        '
        'cmbZQUnit1
        '
        Me.cmbZQUnit1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZQUnit1.FormattingEnabled = True
        Me.cmbZQUnit1.Items.AddRange(New Object() {"天", "周", "月"})
        Me.cmbZQUnit1.Location = New System.Drawing.Point(312, 67)
        Me.cmbZQUnit1.Name = "cmbZQUnit1"
        Me.cmbZQUnit1.Size = New System.Drawing.Size(66, 20)
        Me.cmbZQUnit1.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 70)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "发送时间"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(166, 70)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "重复周期"
        '
        'cmbZQCount1
        '
        Me.cmbZQCount1.DropDownHeight = 300
        Me.cmbZQCount1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZQCount1.FormattingEnabled = True
        Me.cmbZQCount1.IntegralHeight = False
        Me.cmbZQCount1.Location = New System.Drawing.Point(221, 67)
        Me.cmbZQCount1.Name = "cmbZQCount1"
        Me.cmbZQCount1.Size = New System.Drawing.Size(85, 20)
        Me.cmbZQCount1.TabIndex = 5
        '
        'dtpZQ1
        '
        Me.dtpZQ1.CustomFormat = "HH:mm"
        Me.dtpZQ1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpZQ1.Location = New System.Drawing.Point(62, 65)
        Me.dtpZQ1.Name = "dtpZQ1"
        Me.dtpZQ1.ShowUpDown = True
        Me.dtpZQ1.Size = New System.Drawing.Size(60, 21)
        Me.dtpZQ1.TabIndex = 4
        '
        'chkEnablePreoweFee
        '
        Me.chkEnablePreoweFee.AutoSize = True
        Me.chkEnablePreoweFee.Location = New System.Drawing.Point(43, 173)
        Me.chkEnablePreoweFee.Name = "chkEnablePreoweFee"
        Me.chkEnablePreoweFee.Size = New System.Drawing.Size(108, 16)
        Me.chkEnablePreoweFee.TabIndex = 0
        Me.chkEnablePreoweFee.Text = "启用将到期提醒"
        Me.chkEnablePreoweFee.UseVisualStyleBackColor = True
        '
        'chkEnableOweFee
        '
        Me.chkEnableOweFee.AutoSize = True
        Me.chkEnableOweFee.Location = New System.Drawing.Point(43, 37)
        Me.chkEnableOweFee.Name = "chkEnableOweFee"
        Me.chkEnableOweFee.Size = New System.Drawing.Size(96, 16)
        Me.chkEnableOweFee.TabIndex = 0
        Me.chkEnableOweFee.Text = "启用欠费提醒"
        Me.chkEnableOweFee.UseVisualStyleBackColor = True
        '
        'TabTr3
        '
        Me.TabTr3.Controls.Add(Me.btnRemovePhoneManual)
        Me.TabTr3.Controls.Add(Me.btnAddPhoneManual)
        Me.TabTr3.Controls.Add(Me.txtPhoneNumberManaul)
        Me.TabTr3.Controls.Add(Me.lstPhoneNumberManual)
        Me.TabTr3.Controls.Add(Me.Label13)
        Me.TabTr3.Controls.Add(Me.TabControl2)
        Me.TabTr3.Controls.Add(Me.btnSendSMS)
        Me.TabTr3.Controls.Add(Me.txtSMSMessage)
        Me.TabTr3.Controls.Add(Me.Label8)
        Me.TabTr3.Controls.Add(Me.Label7)
        Me.TabTr3.Location = New System.Drawing.Point(4, 21)
        Me.TabTr3.Name = "TabTr3"
        Me.TabTr3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTr3.Size = New System.Drawing.Size(519, 363)
        Me.TabTr3.TabIndex = 3
        Me.TabTr3.Text = "短信群发"
        Me.TabTr3.UseVisualStyleBackColor = True
        '
        'btnRemovePhoneManual
        '
        Me.btnRemovePhoneManual.Location = New System.Drawing.Point(117, 196)
        Me.btnRemovePhoneManual.Name = "btnRemovePhoneManual"
        Me.btnRemovePhoneManual.Size = New System.Drawing.Size(60, 23)
        Me.btnRemovePhoneManual.TabIndex = 13
        Me.btnRemovePhoneManual.Text = "移除"
        Me.btnRemovePhoneManual.UseVisualStyleBackColor = True
        '
        'btnAddPhoneManual
        '
        Me.btnAddPhoneManual.Location = New System.Drawing.Point(20, 196)
        Me.btnAddPhoneManual.Name = "btnAddPhoneManual"
        Me.btnAddPhoneManual.Size = New System.Drawing.Size(60, 23)
        Me.btnAddPhoneManual.TabIndex = 14
        Me.btnAddPhoneManual.Text = "加入"
        Me.btnAddPhoneManual.UseVisualStyleBackColor = True
        '
        'txtPhoneNumberManaul
        '
        Me.txtPhoneNumberManaul.Location = New System.Drawing.Point(20, 142)
        Me.txtPhoneNumberManaul.Multiline = True
        Me.txtPhoneNumberManaul.Name = "txtPhoneNumberManaul"
        Me.txtPhoneNumberManaul.Size = New System.Drawing.Size(157, 48)
        Me.txtPhoneNumberManaul.TabIndex = 12
        '
        'lstPhoneNumberManual
        '
        Me.lstPhoneNumberManual.FormattingEnabled = True
        Me.lstPhoneNumberManual.ItemHeight = 12
        Me.lstPhoneNumberManual.Location = New System.Drawing.Point(20, 225)
        Me.lstPhoneNumberManual.Name = "lstPhoneNumberManual"
        Me.lstPhoneNumberManual.Size = New System.Drawing.Size(157, 76)
        Me.lstPhoneNumberManual.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 127)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(125, 12)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "其他接收短信的手机号码"
        '
        'TabControl2
        '
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl2.Controls.Add(Me.TabHouse)
        Me.TabControl2.Controls.Add(Me.TabCompany)
        Me.TabControl2.Controls.Add(Me.TabCarPlace)
        Me.TabControl2.Location = New System.Drawing.Point(192, 32)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(327, 327)
        Me.TabControl2.TabIndex = 6
        '
        'TabHouse
        '
        Me.TabHouse.BackColor = System.Drawing.SystemColors.Window
        Me.TabHouse.Location = New System.Drawing.Point(4, 4)
        Me.TabHouse.Name = "TabHouse"
        Me.TabHouse.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHouse.Size = New System.Drawing.Size(319, 302)
        Me.TabHouse.TabIndex = 0
        Me.TabHouse.Text = "住宅"
        '
        'TabCompany
        '
        Me.TabCompany.Location = New System.Drawing.Point(4, 4)
        Me.TabCompany.Name = "TabCompany"
        Me.TabCompany.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCompany.Size = New System.Drawing.Size(319, 302)
        Me.TabCompany.TabIndex = 1
        Me.TabCompany.Text = "商铺"
        Me.TabCompany.UseVisualStyleBackColor = True
        '
        'TabCarPlace
        '
        Me.TabCarPlace.Location = New System.Drawing.Point(4, 4)
        Me.TabCarPlace.Name = "TabCarPlace"
        Me.TabCarPlace.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCarPlace.Size = New System.Drawing.Size(319, 302)
        Me.TabCarPlace.TabIndex = 2
        Me.TabCarPlace.Text = "停车位"
        Me.TabCarPlace.UseVisualStyleBackColor = True
        '
        'btnSendSMS
        '
        Me.btnSendSMS.Location = New System.Drawing.Point(40, 321)
        Me.btnSendSMS.Name = "btnSendSMS"
        Me.btnSendSMS.Size = New System.Drawing.Size(112, 26)
        Me.btnSendSMS.TabIndex = 5
        Me.btnSendSMS.Text = "立即发送"
        Me.btnSendSMS.UseVisualStyleBackColor = True
        '
        'txtSMSMessage
        '
        Me.txtSMSMessage.Location = New System.Drawing.Point(20, 32)
        Me.txtSMSMessage.MaxLength = 100
        Me.txtSMSMessage.Multiline = True
        Me.txtSMSMessage.Name = "txtSMSMessage"
        Me.txtSMSMessage.Size = New System.Drawing.Size(157, 71)
        Me.txtSMSMessage.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(190, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "接收人"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(24, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "短信内容"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(343, 401)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "保存"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(447, 401)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frm_SMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(543, 432)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_SMS"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "短信通知"
        Me.TabControl1.ResumeLayout(False)
        Me.TabGeneral.ResumeLayout(False)
        Me.TabGeneral.PerformLayout()
        Me.pnl_SMSSetting.ResumeLayout(False)
        Me.pnl_SMSSetting.PerformLayout()
        Me.TabTr1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabTr2.ResumeLayout(False)
        Me.TabTr2.PerformLayout()
        Me.pnlPreowe.ResumeLayout(False)
        Me.pnlPreowe.PerformLayout()
        CType(Me.numPreoweDay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOwe.ResumeLayout(False)
        Me.pnlOwe.PerformLayout()
        Me.TabTr3.ResumeLayout(False)
        Me.TabTr3.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents TabTr1 As System.Windows.Forms.TabPage
    Friend WithEvents TabTr2 As System.Windows.Forms.TabPage
    Friend WithEvents TabTr3 As System.Windows.Forms.TabPage
    Friend WithEvents chkIsSMSEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents pnlEvent1 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numPreoweDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPreoweMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtOweFeeMessage As System.Windows.Forms.TextBox
    Friend WithEvents chkEnablePreoweFee As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkEnableOweFee As System.Windows.Forms.CheckBox
    Friend WithEvents txtSMSMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnSendSMS As System.Windows.Forms.Button
    Friend WithEvents btnAddPhone As System.Windows.Forms.Button
    Friend WithEvents btnDeletePhone As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents cmbZQUnit1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbZQCount1 As System.Windows.Forms.ComboBox
    Friend WithEvents dtpZQ1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbZQUnit2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbZQCount2 As System.Windows.Forms.ComboBox
    Friend WithEvents dtpZQ2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pnlPreowe As System.Windows.Forms.Panel
    Friend WithEvents pnlOwe As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabHouse As System.Windows.Forms.TabPage
    Friend WithEvents TabCompany As System.Windows.Forms.TabPage
    Friend WithEvents TabCarPlace As System.Windows.Forms.TabPage
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnl_SMSSetting As System.Windows.Forms.Panel
    Friend WithEvents txt_Server As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Server As System.Windows.Forms.Label
    Friend WithEvents txt_Port As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Port As System.Windows.Forms.Label
    Friend WithEvents btnRemovePhoneManual As System.Windows.Forms.Button
    Friend WithEvents btnAddPhoneManual As System.Windows.Forms.Button
    Friend WithEvents txtPhoneNumberManaul As System.Windows.Forms.TextBox
    Friend WithEvents lstPhoneNumberManual As System.Windows.Forms.ListBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
