<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CarPlace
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
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabHouse = New System.Windows.Forms.TabPage()
        Me.btnFeilv = New System.Windows.Forms.Button()
        Me.btnFindCar = New System.Windows.Forms.Button()
        Me.txtHouseJFDate = New Pool.TextboxDatetimeControl()
        Me.btnReadCardNo = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbCardState = New System.Windows.Forms.ComboBox()
        Me.dtpCardExpireDate = New System.Windows.Forms.DateTimePicker()
        Me.txtCardNo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCarColor = New System.Windows.Forms.TextBox()
        Me.txtCarUserEmail = New System.Windows.Forms.TextBox()
        Me.txtCarUserPhone = New System.Windows.Forms.TextBox()
        Me.txtCarStyle = New System.Windows.Forms.TextBox()
        Me.txtCarUserName = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCarNo = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbHouseFeeRatio = New System.Windows.Forms.ComboBox()
        Me.cmbHouseIsRent = New System.Windows.Forms.ComboBox()
        Me.txtHouseLife = New System.Windows.Forms.TextBox()
        Me.txtHousePhone = New System.Windows.Forms.TextBox()
        Me.txtHouseUsername = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtHouseStyle = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtHouseSIze = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtHouseNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSaveHouse = New System.Windows.Forms.Button()
        Me.btn_inputCW = New System.Windows.Forms.Button()
        Me.pnlTop.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabHouse.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(202, 530)
        Me.pnlLeft.TabIndex = 0
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.btnAdd)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(202, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(564, 31)
        Me.pnlTop.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Enabled = False
        Me.btnAdd.Location = New System.Drawing.Point(14, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(85, 23)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "新建车位"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabHouse)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(202, 31)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(564, 499)
        Me.TabControl1.TabIndex = 2
        '
        'TabHouse
        '
        Me.TabHouse.Controls.Add(Me.btn_inputCW)
        Me.TabHouse.Controls.Add(Me.btnFeilv)
        Me.TabHouse.Controls.Add(Me.btnFindCar)
        Me.TabHouse.Controls.Add(Me.txtHouseJFDate)
        Me.TabHouse.Controls.Add(Me.btnReadCardNo)
        Me.TabHouse.Controls.Add(Me.Label18)
        Me.TabHouse.Controls.Add(Me.cmbCardState)
        Me.TabHouse.Controls.Add(Me.dtpCardExpireDate)
        Me.TabHouse.Controls.Add(Me.txtCardNo)
        Me.TabHouse.Controls.Add(Me.Label11)
        Me.TabHouse.Controls.Add(Me.Label15)
        Me.TabHouse.Controls.Add(Me.txtCarColor)
        Me.TabHouse.Controls.Add(Me.txtCarUserEmail)
        Me.TabHouse.Controls.Add(Me.txtCarUserPhone)
        Me.TabHouse.Controls.Add(Me.txtCarStyle)
        Me.TabHouse.Controls.Add(Me.txtCarUserName)
        Me.TabHouse.Controls.Add(Me.Label17)
        Me.TabHouse.Controls.Add(Me.Label19)
        Me.TabHouse.Controls.Add(Me.Label20)
        Me.TabHouse.Controls.Add(Me.Label16)
        Me.TabHouse.Controls.Add(Me.Label23)
        Me.TabHouse.Controls.Add(Me.Label22)
        Me.TabHouse.Controls.Add(Me.Label12)
        Me.TabHouse.Controls.Add(Me.txtCarNo)
        Me.TabHouse.Controls.Add(Me.Label10)
        Me.TabHouse.Controls.Add(Me.cmbHouseFeeRatio)
        Me.TabHouse.Controls.Add(Me.cmbHouseIsRent)
        Me.TabHouse.Controls.Add(Me.txtHouseLife)
        Me.TabHouse.Controls.Add(Me.txtHousePhone)
        Me.TabHouse.Controls.Add(Me.txtHouseUsername)
        Me.TabHouse.Controls.Add(Me.Label9)
        Me.TabHouse.Controls.Add(Me.Label21)
        Me.TabHouse.Controls.Add(Me.Label14)
        Me.TabHouse.Controls.Add(Me.Label13)
        Me.TabHouse.Controls.Add(Me.Label8)
        Me.TabHouse.Controls.Add(Me.Label4)
        Me.TabHouse.Controls.Add(Me.Label7)
        Me.TabHouse.Controls.Add(Me.Label2)
        Me.TabHouse.Controls.Add(Me.txtHouseStyle)
        Me.TabHouse.Controls.Add(Me.Label6)
        Me.TabHouse.Controls.Add(Me.Label3)
        Me.TabHouse.Controls.Add(Me.txtHouseSIze)
        Me.TabHouse.Controls.Add(Me.Label5)
        Me.TabHouse.Controls.Add(Me.txtHouseNo)
        Me.TabHouse.Controls.Add(Me.Label1)
        Me.TabHouse.Controls.Add(Me.btnSaveHouse)
        Me.TabHouse.Location = New System.Drawing.Point(4, 22)
        Me.TabHouse.Name = "TabHouse"
        Me.TabHouse.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHouse.Size = New System.Drawing.Size(556, 473)
        Me.TabHouse.TabIndex = 0
        Me.TabHouse.Text = "车位"
        Me.TabHouse.UseVisualStyleBackColor = True
        '
        'btnFeilv
        '
        Me.btnFeilv.Location = New System.Drawing.Point(512, 59)
        Me.btnFeilv.Name = "btnFeilv"
        Me.btnFeilv.Size = New System.Drawing.Size(31, 23)
        Me.btnFeilv.TabIndex = 35
        Me.btnFeilv.Text = "..."
        Me.btnFeilv.UseVisualStyleBackColor = True
        '
        'btnFindCar
        '
        Me.btnFindCar.Location = New System.Drawing.Point(239, 199)
        Me.btnFindCar.Name = "btnFindCar"
        Me.btnFindCar.Size = New System.Drawing.Size(41, 23)
        Me.btnFindCar.TabIndex = 34
        Me.btnFindCar.Text = "..."
        Me.btnFindCar.UseVisualStyleBackColor = True
        '
        'txtHouseJFDate
        '
        Me.txtHouseJFDate.Location = New System.Drawing.Point(357, 87)
        Me.txtHouseJFDate.Name = "txtHouseJFDate"
        Me.txtHouseJFDate.Size = New System.Drawing.Size(135, 21)
        Me.txtHouseJFDate.TabIndex = 5
        '
        'btnReadCardNo
        '
        Me.btnReadCardNo.Location = New System.Drawing.Point(229, 376)
        Me.btnReadCardNo.Name = "btnReadCardNo"
        Me.btnReadCardNo.Size = New System.Drawing.Size(40, 23)
        Me.btnReadCardNo.TabIndex = 33
        Me.btnReadCardNo.Text = "读卡"
        Me.btnReadCardNo.UseVisualStyleBackColor = True
        Me.btnReadCardNo.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(54, 408)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 12)
        Me.Label18.TabIndex = 31
        Me.Label18.Text = "卡状态"
        Me.Label18.Visible = False
        '
        'cmbCardState
        '
        Me.cmbCardState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCardState.FormattingEnabled = True
        Me.cmbCardState.Location = New System.Drawing.Point(121, 405)
        Me.cmbCardState.Name = "cmbCardState"
        Me.cmbCardState.Size = New System.Drawing.Size(100, 20)
        Me.cmbCardState.TabIndex = 32
        Me.cmbCardState.Visible = False
        '
        'dtpCardExpireDate
        '
        Me.dtpCardExpireDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpCardExpireDate.Location = New System.Drawing.Point(357, 378)
        Me.dtpCardExpireDate.Name = "dtpCardExpireDate"
        Me.dtpCardExpireDate.Size = New System.Drawing.Size(100, 21)
        Me.dtpCardExpireDate.TabIndex = 30
        Me.dtpCardExpireDate.Visible = False
        '
        'txtCardNo
        '
        Me.txtCardNo.Location = New System.Drawing.Point(121, 378)
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.Size = New System.Drawing.Size(100, 21)
        Me.txtCardNo.TabIndex = 29
        Me.txtCardNo.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(290, 384)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "卡有效期"
        Me.Label11.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(54, 381)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "卡号"
        Me.Label15.Visible = False
        '
        'txtCarColor
        '
        Me.txtCarColor.BackColor = System.Drawing.Color.White
        Me.txtCarColor.Enabled = False
        Me.txtCarColor.Location = New System.Drawing.Point(357, 226)
        Me.txtCarColor.Name = "txtCarColor"
        Me.txtCarColor.Size = New System.Drawing.Size(135, 21)
        Me.txtCarColor.TabIndex = 12
        Me.txtCarColor.TabStop = False
        '
        'txtCarUserEmail
        '
        Me.txtCarUserEmail.BackColor = System.Drawing.Color.White
        Me.txtCarUserEmail.Enabled = False
        Me.txtCarUserEmail.Location = New System.Drawing.Point(357, 253)
        Me.txtCarUserEmail.Name = "txtCarUserEmail"
        Me.txtCarUserEmail.Size = New System.Drawing.Size(135, 21)
        Me.txtCarUserEmail.TabIndex = 14
        Me.txtCarUserEmail.TabStop = False
        '
        'txtCarUserPhone
        '
        Me.txtCarUserPhone.BackColor = System.Drawing.Color.White
        Me.txtCarUserPhone.Enabled = False
        Me.txtCarUserPhone.Location = New System.Drawing.Point(357, 200)
        Me.txtCarUserPhone.Name = "txtCarUserPhone"
        Me.txtCarUserPhone.Size = New System.Drawing.Size(134, 21)
        Me.txtCarUserPhone.TabIndex = 10
        Me.txtCarUserPhone.TabStop = False
        '
        'txtCarStyle
        '
        Me.txtCarStyle.BackColor = System.Drawing.Color.White
        Me.txtCarStyle.Enabled = False
        Me.txtCarStyle.Location = New System.Drawing.Point(121, 227)
        Me.txtCarStyle.Name = "txtCarStyle"
        Me.txtCarStyle.Size = New System.Drawing.Size(114, 21)
        Me.txtCarStyle.TabIndex = 11
        Me.txtCarStyle.TabStop = False
        '
        'txtCarUserName
        '
        Me.txtCarUserName.BackColor = System.Drawing.Color.White
        Me.txtCarUserName.Enabled = False
        Me.txtCarUserName.Location = New System.Drawing.Point(121, 254)
        Me.txtCarUserName.Name = "txtCarUserName"
        Me.txtCarUserName.Size = New System.Drawing.Size(114, 21)
        Me.txtCarUserName.TabIndex = 13
        Me.txtCarUserName.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(290, 256)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "车主邮箱"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(54, 257)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 12)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "车主姓名"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(290, 203)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 12)
        Me.Label20.TabIndex = 23
        Me.Label20.Text = "车主电话"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(290, 229)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "车身颜色"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.LightGray
        Me.Label23.Location = New System.Drawing.Point(30, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(101, 12)
        Me.Label23.TabIndex = 17
        Me.Label23.Text = "车位信息(可修改)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.LightGray
        Me.Label22.Location = New System.Drawing.Point(30, 181)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(53, 12)
        Me.Label22.TabIndex = 17
        Me.Label22.Text = "车辆信息"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(54, 230)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "车型"
        '
        'txtCarNo
        '
        Me.txtCarNo.Location = New System.Drawing.Point(121, 200)
        Me.txtCarNo.Name = "txtCarNo"
        Me.txtCarNo.Size = New System.Drawing.Size(114, 21)
        Me.txtCarNo.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(54, 204)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "车牌号码"
        '
        'cmbHouseFeeRatio
        '
        Me.cmbHouseFeeRatio.DropDownHeight = 250
        Me.cmbHouseFeeRatio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHouseFeeRatio.DropDownWidth = 200
        Me.cmbHouseFeeRatio.FormattingEnabled = True
        Me.cmbHouseFeeRatio.IntegralHeight = False
        Me.cmbHouseFeeRatio.Location = New System.Drawing.Point(357, 61)
        Me.cmbHouseFeeRatio.Name = "cmbHouseFeeRatio"
        Me.cmbHouseFeeRatio.Size = New System.Drawing.Size(135, 20)
        Me.cmbHouseFeeRatio.TabIndex = 3
        '
        'cmbHouseIsRent
        '
        Me.cmbHouseIsRent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHouseIsRent.FormattingEnabled = True
        Me.cmbHouseIsRent.Location = New System.Drawing.Point(357, 114)
        Me.cmbHouseIsRent.Name = "cmbHouseIsRent"
        Me.cmbHouseIsRent.Size = New System.Drawing.Size(134, 20)
        Me.cmbHouseIsRent.TabIndex = 7
        '
        'txtHouseLife
        '
        Me.txtHouseLife.Location = New System.Drawing.Point(121, 61)
        Me.txtHouseLife.Name = "txtHouseLife"
        Me.txtHouseLife.Size = New System.Drawing.Size(114, 21)
        Me.txtHouseLife.TabIndex = 2
        '
        'txtHousePhone
        '
        Me.txtHousePhone.Location = New System.Drawing.Point(121, 142)
        Me.txtHousePhone.Name = "txtHousePhone"
        Me.txtHousePhone.Size = New System.Drawing.Size(114, 21)
        Me.txtHousePhone.TabIndex = 8
        '
        'txtHouseUsername
        '
        Me.txtHouseUsername.Location = New System.Drawing.Point(121, 115)
        Me.txtHouseUsername.Name = "txtHouseUsername"
        Me.txtHouseUsername.Size = New System.Drawing.Size(114, 21)
        Me.txtHouseUsername.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(290, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "自营出租"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(495, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(11, 12)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "*"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(495, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(11, 12)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "*"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(237, 37)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(11, 12)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "*"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(290, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "资费标准"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(54, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "产权年限"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(54, 145)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "联系电话"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(54, 118)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "业主姓名"
        '
        'txtHouseStyle
        '
        Me.txtHouseStyle.Location = New System.Drawing.Point(121, 88)
        Me.txtHouseStyle.Name = "txtHouseStyle"
        Me.txtHouseStyle.Size = New System.Drawing.Size(114, 21)
        Me.txtHouseStyle.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(290, 91)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "交付时间"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(54, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "类型"
        '
        'txtHouseSIze
        '
        Me.txtHouseSIze.Location = New System.Drawing.Point(357, 34)
        Me.txtHouseSIze.Name = "txtHouseSIze"
        Me.txtHouseSIze.Size = New System.Drawing.Size(134, 21)
        Me.txtHouseSIze.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(290, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "面积㎡"
        '
        'txtHouseNo
        '
        Me.txtHouseNo.Enabled = False
        Me.txtHouseNo.Location = New System.Drawing.Point(121, 34)
        Me.txtHouseNo.Name = "txtHouseNo"
        Me.txtHouseNo.Size = New System.Drawing.Size(114, 21)
        Me.txtHouseNo.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(54, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "车位编号"
        '
        'btnSaveHouse
        '
        Me.btnSaveHouse.Location = New System.Drawing.Point(22, 297)
        Me.btnSaveHouse.Name = "btnSaveHouse"
        Me.btnSaveHouse.Size = New System.Drawing.Size(123, 23)
        Me.btnSaveHouse.TabIndex = 15
        Me.btnSaveHouse.Text = "保存车位信息"
        Me.btnSaveHouse.UseVisualStyleBackColor = True
        '
        'btn_inputCW
        '
        Me.btn_inputCW.Location = New System.Drawing.Point(157, 297)
        Me.btn_inputCW.Name = "btn_inputCW"
        Me.btn_inputCW.Size = New System.Drawing.Size(123, 23)
        Me.btn_inputCW.TabIndex = 36
        Me.btn_inputCW.Text = "批量导入车位信息"
        Me.btn_inputCW.UseVisualStyleBackColor = True
        '
        'frm_CarPlace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 530)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlLeft)
        Me.Name = "frm_CarPlace"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "203"
        Me.Text = "车位信息"
        Me.pnlTop.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabHouse.ResumeLayout(False)
        Me.TabHouse.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabHouse As System.Windows.Forms.TabPage
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents txtHouseLife As System.Windows.Forms.TextBox
    Friend WithEvents txtHousePhone As System.Windows.Forms.TextBox
    Friend WithEvents txtHouseUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtHouseStyle As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtHouseSIze As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtHouseNo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSaveHouse As System.Windows.Forms.Button
    Friend WithEvents cmbHouseFeeRatio As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHouseIsRent As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCarNo As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCarUserEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtCarUserPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtCarUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dtpCardExpireDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtCardNo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbCardState As System.Windows.Forms.ComboBox
    Friend WithEvents btnReadCardNo As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtHouseJFDate As Pool.TextboxDatetimeControl
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtCarColor As System.Windows.Forms.TextBox
    Friend WithEvents txtCarStyle As System.Windows.Forms.TextBox
    Friend WithEvents btnFindCar As System.Windows.Forms.Button
    Friend WithEvents btnFeilv As System.Windows.Forms.Button
    Friend WithEvents btn_inputCW As System.Windows.Forms.Button
End Class
