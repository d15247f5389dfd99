<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Fee_CarStatic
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
        Me.components = New System.ComponentModel.Container
        Me.chkCheckExpire = New System.Windows.Forms.CheckBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtCardNo = New System.Windows.Forms.TextBox
        Me.txtCarNo = New System.Windows.Forms.TextBox
        Me.txtPersonalPhone = New System.Windows.Forms.TextBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtHouseLatestFeeAmount = New System.Windows.Forms.TextBox
        Me.txtHouseLatestFeeDate = New System.Windows.Forms.TextBox
        Me.txtHouseExpireDate = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtFee = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmbFee = New System.Windows.Forms.ComboBox
        Me.txtCardExpireDate = New System.Windows.Forms.TextBox
        Me.txtCardState = New System.Windows.Forms.TextBox
        Me.txtCarPlaceNo = New System.Windows.Forms.TextBox
        Me.txtCarStyle = New System.Windows.Forms.TextBox
        Me.txtCarColor = New System.Windows.Forms.TextBox
        Me.txtDepartment = New System.Windows.Forms.Label
        Me.btnFind = New System.Windows.Forms.Button
        Me.btnReadCard = New System.Windows.Forms.Button
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.dtpCardExpireDate = New System.Windows.Forms.DateTimePicker
        Me.radFee2 = New System.Windows.Forms.RadioButton
        Me.btnPrint = New System.Windows.Forms.Button
        Me.pnlFee2 = New System.Windows.Forms.Panel
        Me.txtFeeValue2 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.dtpExpireDate = New System.Windows.Forms.DateTimePicker
        Me.btnUnFee = New System.Windows.Forms.Button
        Me.radFee1 = New System.Windows.Forms.RadioButton
        Me.btnFee = New System.Windows.Forms.Button
        Me.pnlFee1 = New System.Windows.Forms.Panel
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtMonthCount = New System.Windows.Forms.TextBox
        Me.txtShouldFee = New System.Windows.Forms.TextBox
        Me.txtFeeValue1 = New System.Windows.Forms.TextBox
        Me.txtDiscountValue = New System.Windows.Forms.TextBox
        Me.txtExpireDate = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmbDiscountUnit = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.dgv_commonlist = New System.Windows.Forms.DataGridView
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btn_feeGongtan = New System.Windows.Forms.Button
        Me.btn_feeGongtanPrint = New System.Windows.Forms.Button
        Me.rbtn_water = New System.Windows.Forms.RadioButton
        Me.btn_feeGongtanUn = New System.Windows.Forms.Button
        Me.rbtn_power = New System.Windows.Forms.RadioButton
        Me.Label45 = New System.Windows.Forms.Label
        Me.edtfcoutdate = New System.Windows.Forms.DateTimePicker
        Me.Label46 = New System.Windows.Forms.Label
        Me.edtfcIndate = New System.Windows.Forms.DateTimePicker
        Me.edtfcFee = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlFee2.SuspendLayout()
        Me.pnlFee1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgv_commonlist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkCheckExpire
        '
        Me.chkCheckExpire.AutoSize = True
        Me.chkCheckExpire.Location = New System.Drawing.Point(91, 169)
        Me.chkCheckExpire.Name = "chkCheckExpire"
        Me.chkCheckExpire.Size = New System.Drawing.Size(15, 14)
        Me.chkCheckExpire.TabIndex = 28
        Me.chkCheckExpire.UseVisualStyleBackColor = True
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.Location = New System.Drawing.Point(92, 378)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ReadOnly = True
        Me.txtEmail.Size = New System.Drawing.Size(128, 21)
        Me.txtEmail.TabIndex = 37
        Me.txtEmail.TabStop = False
        '
        'txtCardNo
        '
        Me.txtCardNo.BackColor = System.Drawing.Color.White
        Me.txtCardNo.Location = New System.Drawing.Point(91, 141)
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.ReadOnly = True
        Me.txtCardNo.Size = New System.Drawing.Size(128, 21)
        Me.txtCardNo.TabIndex = 27
        Me.txtCardNo.TabStop = False
        '
        'txtCarNo
        '
        Me.txtCarNo.BackColor = System.Drawing.Color.White
        Me.txtCarNo.Location = New System.Drawing.Point(91, 114)
        Me.txtCarNo.Name = "txtCarNo"
        Me.txtCarNo.ReadOnly = True
        Me.txtCarNo.Size = New System.Drawing.Size(128, 21)
        Me.txtCarNo.TabIndex = 24
        Me.txtCarNo.TabStop = False
        '
        'txtPersonalPhone
        '
        Me.txtPersonalPhone.BackColor = System.Drawing.Color.White
        Me.txtPersonalPhone.Location = New System.Drawing.Point(92, 351)
        Me.txtPersonalPhone.Name = "txtPersonalPhone"
        Me.txtPersonalPhone.ReadOnly = True
        Me.txtPersonalPhone.Size = New System.Drawing.Size(128, 21)
        Me.txtPersonalPhone.TabIndex = 36
        Me.txtPersonalPhone.TabStop = False
        '
        'txtUserName
        '
        Me.txtUserName.BackColor = System.Drawing.Color.White
        Me.txtUserName.Location = New System.Drawing.Point(92, 324)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.Size = New System.Drawing.Size(128, 21)
        Me.txtUserName.TabIndex = 35
        Me.txtUserName.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(46, 220)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "卡状态"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(58, 30)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 12)
        Me.Label20.TabIndex = 25
        Me.Label20.Text = "物业"
        '
        'txtUserID
        '
        Me.txtUserID.BackColor = System.Drawing.Color.White
        Me.txtUserID.Location = New System.Drawing.Point(91, 87)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.ReadOnly = True
        Me.txtUserID.Size = New System.Drawing.Size(128, 21)
        Me.txtUserID.TabIndex = 12
        Me.txtUserID.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(34, 381)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "车主邮箱"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(58, 298)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "车型"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(34, 272)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "车身颜色"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 171)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 12)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "检查卡有效期"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(34, 195)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "卡有效期"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(46, 246)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "车位号"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(46, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "车牌号"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(34, 327)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "车主姓名"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(34, 354)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "车主电话"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(58, 146)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "卡号"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "车辆编号"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.txtHouseLatestFeeAmount)
        Me.Panel1.Controls.Add(Me.txtHouseLatestFeeDate)
        Me.Panel1.Controls.Add(Me.txtHouseExpireDate)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.chkCheckExpire)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.txtCardNo)
        Me.Panel1.Controls.Add(Me.txtFee)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.cmbFee)
        Me.Panel1.Controls.Add(Me.txtCarNo)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtPersonalPhone)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.txtCardExpireDate)
        Me.Panel1.Controls.Add(Me.txtCardState)
        Me.Panel1.Controls.Add(Me.txtCarPlaceNo)
        Me.Panel1.Controls.Add(Me.txtCarStyle)
        Me.Panel1.Controls.Add(Me.txtCarColor)
        Me.Panel1.Controls.Add(Me.txtUserName)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtDepartment)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtUserID)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(232, 546)
        Me.Panel1.TabIndex = 38
        '
        'txtHouseLatestFeeAmount
        '
        Me.txtHouseLatestFeeAmount.BackColor = System.Drawing.Color.White
        Me.txtHouseLatestFeeAmount.Enabled = False
        Me.txtHouseLatestFeeAmount.Location = New System.Drawing.Point(121, 459)
        Me.txtHouseLatestFeeAmount.Name = "txtHouseLatestFeeAmount"
        Me.txtHouseLatestFeeAmount.ReadOnly = True
        Me.txtHouseLatestFeeAmount.Size = New System.Drawing.Size(100, 21)
        Me.txtHouseLatestFeeAmount.TabIndex = 43
        Me.txtHouseLatestFeeAmount.TabStop = False
        '
        'txtHouseLatestFeeDate
        '
        Me.txtHouseLatestFeeDate.BackColor = System.Drawing.Color.White
        Me.txtHouseLatestFeeDate.Enabled = False
        Me.txtHouseLatestFeeDate.Location = New System.Drawing.Point(121, 432)
        Me.txtHouseLatestFeeDate.Name = "txtHouseLatestFeeDate"
        Me.txtHouseLatestFeeDate.ReadOnly = True
        Me.txtHouseLatestFeeDate.Size = New System.Drawing.Size(100, 21)
        Me.txtHouseLatestFeeDate.TabIndex = 42
        Me.txtHouseLatestFeeDate.TabStop = False
        '
        'txtHouseExpireDate
        '
        Me.txtHouseExpireDate.BackColor = System.Drawing.Color.White
        Me.txtHouseExpireDate.Enabled = False
        Me.txtHouseExpireDate.Location = New System.Drawing.Point(121, 405)
        Me.txtHouseExpireDate.Name = "txtHouseExpireDate"
        Me.txtHouseExpireDate.ReadOnly = True
        Me.txtHouseExpireDate.Size = New System.Drawing.Size(100, 21)
        Me.txtHouseExpireDate.TabIndex = 41
        Me.txtHouseExpireDate.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 464)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(101, 12)
        Me.Label13.TabIndex = 38
        Me.Label13.Text = "最近一次缴费金额"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(14, 439)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(89, 12)
        Me.Label16.TabIndex = 39
        Me.Label16.Text = "最近一次缴费日"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(26, 411)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 12)
        Me.Label17.TabIndex = 40
        Me.Label17.Text = "物业费到期日"
        '
        'txtFee
        '
        Me.txtFee.Location = New System.Drawing.Point(92, 55)
        Me.txtFee.Name = "txtFee"
        Me.txtFee.Size = New System.Drawing.Size(127, 27)
        Me.txtFee.TabIndex = 22
        Me.txtFee.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(34, 62)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 12)
        Me.Label29.TabIndex = 22
        Me.Label29.Text = "费率标准"
        '
        'cmbFee
        '
        Me.cmbFee.FormattingEnabled = True
        Me.cmbFee.Location = New System.Drawing.Point(91, 495)
        Me.cmbFee.Name = "cmbFee"
        Me.cmbFee.Size = New System.Drawing.Size(128, 20)
        Me.cmbFee.TabIndex = 34
        Me.cmbFee.Visible = False
        '
        'txtCardExpireDate
        '
        Me.txtCardExpireDate.BackColor = System.Drawing.Color.White
        Me.txtCardExpireDate.Location = New System.Drawing.Point(91, 189)
        Me.txtCardExpireDate.Name = "txtCardExpireDate"
        Me.txtCardExpireDate.ReadOnly = True
        Me.txtCardExpireDate.Size = New System.Drawing.Size(128, 21)
        Me.txtCardExpireDate.TabIndex = 35
        Me.txtCardExpireDate.TabStop = False
        '
        'txtCardState
        '
        Me.txtCardState.BackColor = System.Drawing.Color.White
        Me.txtCardState.Location = New System.Drawing.Point(91, 216)
        Me.txtCardState.Name = "txtCardState"
        Me.txtCardState.ReadOnly = True
        Me.txtCardState.Size = New System.Drawing.Size(128, 21)
        Me.txtCardState.TabIndex = 35
        Me.txtCardState.TabStop = False
        '
        'txtCarPlaceNo
        '
        Me.txtCarPlaceNo.BackColor = System.Drawing.Color.White
        Me.txtCarPlaceNo.Location = New System.Drawing.Point(91, 243)
        Me.txtCarPlaceNo.Name = "txtCarPlaceNo"
        Me.txtCarPlaceNo.ReadOnly = True
        Me.txtCarPlaceNo.Size = New System.Drawing.Size(128, 21)
        Me.txtCarPlaceNo.TabIndex = 35
        Me.txtCarPlaceNo.TabStop = False
        '
        'txtCarStyle
        '
        Me.txtCarStyle.BackColor = System.Drawing.Color.White
        Me.txtCarStyle.Location = New System.Drawing.Point(92, 297)
        Me.txtCarStyle.Name = "txtCarStyle"
        Me.txtCarStyle.ReadOnly = True
        Me.txtCarStyle.Size = New System.Drawing.Size(128, 21)
        Me.txtCarStyle.TabIndex = 35
        Me.txtCarStyle.TabStop = False
        '
        'txtCarColor
        '
        Me.txtCarColor.BackColor = System.Drawing.Color.White
        Me.txtCarColor.Location = New System.Drawing.Point(92, 270)
        Me.txtCarColor.Name = "txtCarColor"
        Me.txtCarColor.ReadOnly = True
        Me.txtCarColor.Size = New System.Drawing.Size(128, 21)
        Me.txtCarColor.TabIndex = 35
        Me.txtCarColor.TabStop = False
        '
        'txtDepartment
        '
        Me.txtDepartment.Location = New System.Drawing.Point(90, 23)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.Size = New System.Drawing.Size(127, 27)
        Me.txtDepartment.TabIndex = 25
        Me.txtDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(0, 3)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(75, 23)
        Me.btnFind.TabIndex = 39
        Me.btnFind.Text = "查找车辆"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'btnReadCard
        '
        Me.btnReadCard.Location = New System.Drawing.Point(82, 3)
        Me.btnReadCard.Name = "btnReadCard"
        Me.btnReadCard.Size = New System.Drawing.Size(75, 23)
        Me.btnReadCard.TabIndex = 39
        Me.btnReadCard.Text = "读卡查找"
        Me.btnReadCard.UseVisualStyleBackColor = True
        '
        'pnlBottom
        '
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.Location = New System.Drawing.Point(3, 194)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(703, 292)
        Me.pnlBottom.TabIndex = 45
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(232, 31)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(717, 515)
        Me.TabControl1.TabIndex = 46
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pnlBottom)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(709, 489)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "物业费"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dtpCardExpireDate)
        Me.Panel2.Controls.Add(Me.radFee2)
        Me.Panel2.Controls.Add(Me.btnPrint)
        Me.Panel2.Controls.Add(Me.pnlFee2)
        Me.Panel2.Controls.Add(Me.btnUnFee)
        Me.Panel2.Controls.Add(Me.radFee1)
        Me.Panel2.Controls.Add(Me.btnFee)
        Me.Panel2.Controls.Add(Me.pnlFee1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(703, 191)
        Me.Panel2.TabIndex = 44
        '
        'dtpCardExpireDate
        '
        Me.dtpCardExpireDate.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpCardExpireDate.Enabled = False
        Me.dtpCardExpireDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCardExpireDate.Location = New System.Drawing.Point(419, 112)
        Me.dtpCardExpireDate.Name = "dtpCardExpireDate"
        Me.dtpCardExpireDate.ShowUpDown = True
        Me.dtpCardExpireDate.Size = New System.Drawing.Size(130, 21)
        Me.dtpCardExpireDate.TabIndex = 44
        '
        'radFee2
        '
        Me.radFee2.AutoSize = True
        Me.radFee2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.radFee2.Location = New System.Drawing.Point(419, 10)
        Me.radFee2.Name = "radFee2"
        Me.radFee2.Size = New System.Drawing.Size(155, 16)
        Me.radFee2.TabIndex = 40
        Me.radFee2.Text = "缴费方式 2(自由缴费)"
        Me.radFee2.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(580, 145)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(85, 31)
        Me.btnPrint.TabIndex = 39
        Me.btnPrint.Text = "打印凭条"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'pnlFee2
        '
        Me.pnlFee2.Controls.Add(Me.txtFeeValue2)
        Me.pnlFee2.Controls.Add(Me.Label27)
        Me.pnlFee2.Controls.Add(Me.Label28)
        Me.pnlFee2.Controls.Add(Me.dtpExpireDate)
        Me.pnlFee2.Enabled = False
        Me.pnlFee2.Location = New System.Drawing.Point(419, 32)
        Me.pnlFee2.Name = "pnlFee2"
        Me.pnlFee2.Size = New System.Drawing.Size(246, 69)
        Me.pnlFee2.TabIndex = 43
        '
        'txtFeeValue2
        '
        Me.txtFeeValue2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFeeValue2.Location = New System.Drawing.Point(94, 5)
        Me.txtFeeValue2.Name = "txtFeeValue2"
        Me.txtFeeValue2.Size = New System.Drawing.Size(135, 21)
        Me.txtFeeValue2.TabIndex = 0
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(12, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(29, 12)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "金额"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(12, 36)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(53, 12)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "截至日期"
        '
        'dtpExpireDate
        '
        Me.dtpExpireDate.Location = New System.Drawing.Point(92, 32)
        Me.dtpExpireDate.Name = "dtpExpireDate"
        Me.dtpExpireDate.Size = New System.Drawing.Size(137, 21)
        Me.dtpExpireDate.TabIndex = 1
        '
        'btnUnFee
        '
        Me.btnUnFee.Location = New System.Drawing.Point(489, 145)
        Me.btnUnFee.Name = "btnUnFee"
        Me.btnUnFee.Size = New System.Drawing.Size(85, 31)
        Me.btnUnFee.TabIndex = 39
        Me.btnUnFee.Text = "撤销缴费"
        Me.btnUnFee.UseVisualStyleBackColor = True
        '
        'radFee1
        '
        Me.radFee1.AutoSize = True
        Me.radFee1.Checked = True
        Me.radFee1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.radFee1.Location = New System.Drawing.Point(56, 10)
        Me.radFee1.Name = "radFee1"
        Me.radFee1.Size = New System.Drawing.Size(155, 16)
        Me.radFee1.TabIndex = 41
        Me.radFee1.TabStop = True
        Me.radFee1.Text = "缴费方式 1(固定规则)"
        Me.radFee1.UseVisualStyleBackColor = True
        '
        'btnFee
        '
        Me.btnFee.Location = New System.Drawing.Point(398, 145)
        Me.btnFee.Name = "btnFee"
        Me.btnFee.Size = New System.Drawing.Size(85, 31)
        Me.btnFee.TabIndex = 39
        Me.btnFee.Text = "缴费"
        Me.btnFee.UseVisualStyleBackColor = True
        '
        'pnlFee1
        '
        Me.pnlFee1.Controls.Add(Me.dtpStartDate)
        Me.pnlFee1.Controls.Add(Me.Label18)
        Me.pnlFee1.Controls.Add(Me.txtMonthCount)
        Me.pnlFee1.Controls.Add(Me.txtShouldFee)
        Me.pnlFee1.Controls.Add(Me.txtFeeValue1)
        Me.pnlFee1.Controls.Add(Me.txtDiscountValue)
        Me.pnlFee1.Controls.Add(Me.txtExpireDate)
        Me.pnlFee1.Controls.Add(Me.Label8)
        Me.pnlFee1.Controls.Add(Me.Label22)
        Me.pnlFee1.Controls.Add(Me.Label23)
        Me.pnlFee1.Controls.Add(Me.Label12)
        Me.pnlFee1.Controls.Add(Me.Label25)
        Me.pnlFee1.Controls.Add(Me.Label19)
        Me.pnlFee1.Controls.Add(Me.Label21)
        Me.pnlFee1.Controls.Add(Me.cmbDiscountUnit)
        Me.pnlFee1.Controls.Add(Me.Label24)
        Me.pnlFee1.Location = New System.Drawing.Point(56, 32)
        Me.pnlFee1.Name = "pnlFee1"
        Me.pnlFee1.Size = New System.Drawing.Size(325, 149)
        Me.pnlFee1.TabIndex = 42
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(91, 3)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(100, 21)
        Me.dtpStartDate.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 31)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(65, 12)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "本次共缴费"
        '
        'txtMonthCount
        '
        Me.txtMonthCount.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtMonthCount.Location = New System.Drawing.Point(91, 28)
        Me.txtMonthCount.Name = "txtMonthCount"
        Me.txtMonthCount.Size = New System.Drawing.Size(100, 21)
        Me.txtMonthCount.TabIndex = 1
        '
        'txtShouldFee
        '
        Me.txtShouldFee.Enabled = False
        Me.txtShouldFee.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtShouldFee.Location = New System.Drawing.Point(91, 52)
        Me.txtShouldFee.Name = "txtShouldFee"
        Me.txtShouldFee.Size = New System.Drawing.Size(100, 21)
        Me.txtShouldFee.TabIndex = 2
        '
        'txtFeeValue1
        '
        Me.txtFeeValue1.Enabled = False
        Me.txtFeeValue1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtFeeValue1.Location = New System.Drawing.Point(91, 99)
        Me.txtFeeValue1.Name = "txtFeeValue1"
        Me.txtFeeValue1.Size = New System.Drawing.Size(100, 21)
        Me.txtFeeValue1.TabIndex = 5
        '
        'txtDiscountValue
        '
        Me.txtDiscountValue.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtDiscountValue.Location = New System.Drawing.Point(208, 76)
        Me.txtDiscountValue.Name = "txtDiscountValue"
        Me.txtDiscountValue.Size = New System.Drawing.Size(100, 21)
        Me.txtDiscountValue.TabIndex = 4
        '
        'txtExpireDate
        '
        Me.txtExpireDate.Enabled = False
        Me.txtExpireDate.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.txtExpireDate.Location = New System.Drawing.Point(91, 124)
        Me.txtExpireDate.Name = "txtExpireDate"
        Me.txtExpireDate.Size = New System.Drawing.Size(100, 21)
        Me.txtExpireDate.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 55)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "应缴金额"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 80)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 12)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "折扣"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 104)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(77, 12)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "实际缴费金额"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "起缴日期"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 128)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 12)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "截至日期"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(197, 31)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 12)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "个月"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(197, 55)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(17, 12)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "元"
        '
        'cmbDiscountUnit
        '
        Me.cmbDiscountUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDiscountUnit.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.cmbDiscountUnit.FormattingEnabled = True
        Me.cmbDiscountUnit.Items.AddRange(New Object() {"个月", "金额"})
        Me.cmbDiscountUnit.Location = New System.Drawing.Point(91, 76)
        Me.cmbDiscountUnit.Name = "cmbDiscountUnit"
        Me.cmbDiscountUnit.Size = New System.Drawing.Size(100, 20)
        Me.cmbDiscountUnit.TabIndex = 3
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(197, 102)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(17, 12)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "元"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dgv_commonlist)
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(709, 489)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "预收公摊费"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'dgv_commonlist
        '
        Me.dgv_commonlist.AllowUserToAddRows = False
        Me.dgv_commonlist.AllowUserToDeleteRows = False
        Me.dgv_commonlist.AllowUserToOrderColumns = True
        Me.dgv_commonlist.AllowUserToResizeRows = False
        Me.dgv_commonlist.BackgroundColor = System.Drawing.Color.White
        Me.dgv_commonlist.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgv_commonlist.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgv_commonlist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_commonlist.Location = New System.Drawing.Point(3, 123)
        Me.dgv_commonlist.Name = "dgv_commonlist"
        Me.dgv_commonlist.ReadOnly = True
        Me.dgv_commonlist.RowHeadersVisible = False
        Me.dgv_commonlist.RowHeadersWidth = 20
        Me.dgv_commonlist.RowTemplate.Height = 19
        Me.dgv_commonlist.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_commonlist.Size = New System.Drawing.Size(703, 363)
        Me.dgv_commonlist.TabIndex = 25
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btn_feeGongtan)
        Me.Panel3.Controls.Add(Me.btn_feeGongtanPrint)
        Me.Panel3.Controls.Add(Me.rbtn_water)
        Me.Panel3.Controls.Add(Me.btn_feeGongtanUn)
        Me.Panel3.Controls.Add(Me.rbtn_power)
        Me.Panel3.Controls.Add(Me.Label45)
        Me.Panel3.Controls.Add(Me.edtfcoutdate)
        Me.Panel3.Controls.Add(Me.Label46)
        Me.Panel3.Controls.Add(Me.edtfcIndate)
        Me.Panel3.Controls.Add(Me.edtfcFee)
        Me.Panel3.Controls.Add(Me.Label47)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(703, 120)
        Me.Panel3.TabIndex = 21
        '
        'btn_feeGongtan
        '
        Me.btn_feeGongtan.Location = New System.Drawing.Point(24, 81)
        Me.btn_feeGongtan.Name = "btn_feeGongtan"
        Me.btn_feeGongtan.Size = New System.Drawing.Size(75, 33)
        Me.btn_feeGongtan.TabIndex = 17
        Me.btn_feeGongtan.Text = "缴费"
        Me.btn_feeGongtan.UseVisualStyleBackColor = True
        '
        'btn_feeGongtanPrint
        '
        Me.btn_feeGongtanPrint.Location = New System.Drawing.Point(186, 81)
        Me.btn_feeGongtanPrint.Name = "btn_feeGongtanPrint"
        Me.btn_feeGongtanPrint.Size = New System.Drawing.Size(75, 33)
        Me.btn_feeGongtanPrint.TabIndex = 19
        Me.btn_feeGongtanPrint.Text = "打印凭条"
        Me.btn_feeGongtanPrint.UseVisualStyleBackColor = True
        '
        'rbtn_water
        '
        Me.rbtn_water.AutoSize = True
        Me.rbtn_water.Location = New System.Drawing.Point(24, 14)
        Me.rbtn_water.Name = "rbtn_water"
        Me.rbtn_water.Size = New System.Drawing.Size(71, 16)
        Me.rbtn_water.TabIndex = 0
        Me.rbtn_water.TabStop = True
        Me.rbtn_water.Text = "公摊水费"
        Me.rbtn_water.UseVisualStyleBackColor = True
        '
        'btn_feeGongtanUn
        '
        Me.btn_feeGongtanUn.Location = New System.Drawing.Point(105, 81)
        Me.btn_feeGongtanUn.Name = "btn_feeGongtanUn"
        Me.btn_feeGongtanUn.Size = New System.Drawing.Size(75, 33)
        Me.btn_feeGongtanUn.TabIndex = 18
        Me.btn_feeGongtanUn.Text = "撤销缴费"
        Me.btn_feeGongtanUn.UseVisualStyleBackColor = True
        '
        'rbtn_power
        '
        Me.rbtn_power.AutoSize = True
        Me.rbtn_power.Checked = True
        Me.rbtn_power.Location = New System.Drawing.Point(153, 14)
        Me.rbtn_power.Name = "rbtn_power"
        Me.rbtn_power.Size = New System.Drawing.Size(71, 16)
        Me.rbtn_power.TabIndex = 1
        Me.rbtn_power.TabStop = True
        Me.rbtn_power.Text = "公摊电费"
        Me.rbtn_power.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(22, 49)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(53, 12)
        Me.Label45.TabIndex = 2
        Me.Label45.Text = "起缴日期"
        '
        'edtfcoutdate
        '
        Me.edtfcoutdate.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.edtfcoutdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.edtfcoutdate.Location = New System.Drawing.Point(265, 43)
        Me.edtfcoutdate.Name = "edtfcoutdate"
        Me.edtfcoutdate.Size = New System.Drawing.Size(100, 21)
        Me.edtfcoutdate.TabIndex = 7
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(206, 49)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(53, 12)
        Me.Label46.TabIndex = 3
        Me.Label46.Text = "截至日期"
        '
        'edtfcIndate
        '
        Me.edtfcIndate.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.edtfcIndate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.edtfcIndate.Location = New System.Drawing.Point(81, 43)
        Me.edtfcIndate.Name = "edtfcIndate"
        Me.edtfcIndate.Size = New System.Drawing.Size(100, 21)
        Me.edtfcIndate.TabIndex = 6
        '
        'edtfcFee
        '
        Me.edtfcFee.Location = New System.Drawing.Point(467, 43)
        Me.edtfcFee.Name = "edtfcFee"
        Me.edtfcFee.Size = New System.Drawing.Size(100, 21)
        Me.edtfcFee.TabIndex = 4
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(387, 49)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(77, 12)
        Me.Label47.TabIndex = 5
        Me.Label47.Text = "缴费总额(元)"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnFind)
        Me.Panel4.Controls.Add(Me.btnReadCard)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(232, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(717, 31)
        Me.Panel4.TabIndex = 47
        '
        'frm_Fee_CarStatic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(949, 546)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frm_Fee_CarStatic"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "303"
        Me.Text = "固定车辆缴费"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlFee2.ResumeLayout(False)
        Me.pnlFee2.PerformLayout()
        Me.pnlFee1.ResumeLayout(False)
        Me.pnlFee1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgv_commonlist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkCheckExpire As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtCardNo As System.Windows.Forms.TextBox
    Friend WithEvents txtCarNo As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonalPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtHouseLatestFeeAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtHouseLatestFeeDate As System.Windows.Forms.TextBox
    Friend WithEvents txtHouseExpireDate As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents btnReadCard As System.Windows.Forms.Button
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtCarPlaceNo As System.Windows.Forms.TextBox
    Friend WithEvents cmbFee As System.Windows.Forms.ComboBox
    Friend WithEvents txtCarStyle As System.Windows.Forms.TextBox
    Friend WithEvents txtCarColor As System.Windows.Forms.TextBox
    Friend WithEvents txtCardState As System.Windows.Forms.TextBox
    Friend WithEvents txtCardExpireDate As System.Windows.Forms.TextBox
    Friend WithEvents txtFee As System.Windows.Forms.Label
    Friend WithEvents txtDepartment As System.Windows.Forms.Label
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents dtpCardExpireDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents radFee2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents pnlFee2 As System.Windows.Forms.Panel
    Friend WithEvents txtFeeValue2 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents dtpExpireDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnUnFee As System.Windows.Forms.Button
    Friend WithEvents radFee1 As System.Windows.Forms.RadioButton
    Friend WithEvents btnFee As System.Windows.Forms.Button
    Friend WithEvents pnlFee1 As System.Windows.Forms.Panel
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtMonthCount As System.Windows.Forms.TextBox
    Friend WithEvents txtShouldFee As System.Windows.Forms.TextBox
    Friend WithEvents txtFeeValue1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDiscountValue As System.Windows.Forms.TextBox
    Friend WithEvents txtExpireDate As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbDiscountUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btn_feeGongtan As System.Windows.Forms.Button
    Friend WithEvents btn_feeGongtanPrint As System.Windows.Forms.Button
    Friend WithEvents rbtn_water As System.Windows.Forms.RadioButton
    Friend WithEvents btn_feeGongtanUn As System.Windows.Forms.Button
    Friend WithEvents rbtn_power As System.Windows.Forms.RadioButton
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents edtfcoutdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents edtfcIndate As System.Windows.Forms.DateTimePicker
    Friend WithEvents edtfcFee As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Public WithEvents dgv_commonlist As System.Windows.Forms.DataGridView
End Class
