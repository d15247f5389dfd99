<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Monitor_Door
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtCardNoU = New System.Windows.Forms.TextBox
        Me.txtUserIDU = New System.Windows.Forms.TextBox
        Me.txtDoorU = New System.Windows.Forms.TextBox
        Me.txtDateU = New System.Windows.Forms.TextBox
        Me.txtEventU = New System.Windows.Forms.TextBox
        Me.txtAddressU = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtInOutU = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUserNameU = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnInDoor = New System.Windows.Forms.Button
        Me.picUserCap = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtCardNoC = New System.Windows.Forms.TextBox
        Me.txtUserIDC = New System.Windows.Forms.TextBox
        Me.txtDoorC = New System.Windows.Forms.TextBox
        Me.txtDateC = New System.Windows.Forms.TextBox
        Me.txtEventC = New System.Windows.Forms.TextBox
        Me.txtAddressC = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtInOutC = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtUserNameC = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.picUserPhoto = New System.Windows.Forms.PictureBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.picOutCar = New System.Windows.Forms.PictureBox
        Me.picInCar = New System.Windows.Forms.PictureBox
        Me.btnOutDoor = New System.Windows.Forms.Button
        Me.btnInCar = New System.Windows.Forms.Button
        Me.btnOutCar = New System.Windows.Forms.Button
        Me.btnInCarTemp = New System.Windows.Forms.Button
        Me.btnOutCarTemp = New System.Windows.Forms.Button
        Me.btnSetting = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        CType(Me.picUserCap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.picUserPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOutCar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picInCar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtCardNoU)
        Me.Panel1.Controls.Add(Me.txtUserIDU)
        Me.Panel1.Controls.Add(Me.txtDoorU)
        Me.Panel1.Controls.Add(Me.txtDateU)
        Me.Panel1.Controls.Add(Me.txtEventU)
        Me.Panel1.Controls.Add(Me.txtAddressU)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.btnOutDoor)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtInOutU)
        Me.Panel1.Controls.Add(Me.btnInDoor)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtUserNameU)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(4, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(289, 261)
        Me.Panel1.TabIndex = 0
        '
        'txtCardNoU
        '
        Me.txtCardNoU.BackColor = System.Drawing.Color.White
        Me.txtCardNoU.Location = New System.Drawing.Point(95, 210)
        Me.txtCardNoU.Name = "txtCardNoU"
        Me.txtCardNoU.ReadOnly = True
        Me.txtCardNoU.Size = New System.Drawing.Size(179, 21)
        Me.txtCardNoU.TabIndex = 4
        '
        'txtUserIDU
        '
        Me.txtUserIDU.BackColor = System.Drawing.Color.White
        Me.txtUserIDU.Location = New System.Drawing.Point(95, 102)
        Me.txtUserIDU.Name = "txtUserIDU"
        Me.txtUserIDU.ReadOnly = True
        Me.txtUserIDU.Size = New System.Drawing.Size(179, 21)
        Me.txtUserIDU.TabIndex = 4
        '
        'txtDoorU
        '
        Me.txtDoorU.BackColor = System.Drawing.Color.White
        Me.txtDoorU.Location = New System.Drawing.Point(95, 183)
        Me.txtDoorU.Name = "txtDoorU"
        Me.txtDoorU.ReadOnly = True
        Me.txtDoorU.Size = New System.Drawing.Size(179, 21)
        Me.txtDoorU.TabIndex = 4
        '
        'txtDateU
        '
        Me.txtDateU.BackColor = System.Drawing.Color.White
        Me.txtDateU.Location = New System.Drawing.Point(95, 21)
        Me.txtDateU.Name = "txtDateU"
        Me.txtDateU.ReadOnly = True
        Me.txtDateU.Size = New System.Drawing.Size(179, 21)
        Me.txtDateU.TabIndex = 4
        '
        'txtEventU
        '
        Me.txtEventU.BackColor = System.Drawing.Color.White
        Me.txtEventU.Location = New System.Drawing.Point(95, 156)
        Me.txtEventU.Name = "txtEventU"
        Me.txtEventU.ReadOnly = True
        Me.txtEventU.Size = New System.Drawing.Size(179, 21)
        Me.txtEventU.TabIndex = 4
        '
        'txtAddressU
        '
        Me.txtAddressU.BackColor = System.Drawing.Color.White
        Me.txtAddressU.Location = New System.Drawing.Point(95, 75)
        Me.txtAddressU.Name = "txtAddressU"
        Me.txtAddressU.ReadOnly = True
        Me.txtAddressU.Size = New System.Drawing.Size(179, 21)
        Me.txtAddressU.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(37, 214)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "卡号"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(9, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 12)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "人员信息"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(37, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "时间"
        '
        'txtInOutU
        '
        Me.txtInOutU.BackColor = System.Drawing.Color.White
        Me.txtInOutU.Location = New System.Drawing.Point(95, 129)
        Me.txtInOutU.Name = "txtInOutU"
        Me.txtInOutU.ReadOnly = True
        Me.txtInOutU.Size = New System.Drawing.Size(179, 21)
        Me.txtInOutU.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "事件描述"
        '
        'txtUserNameU
        '
        Me.txtUserNameU.BackColor = System.Drawing.Color.White
        Me.txtUserNameU.Location = New System.Drawing.Point(95, 48)
        Me.txtUserNameU.Name = "txtUserNameU"
        Me.txtUserNameU.ReadOnly = True
        Me.txtUserNameU.Size = New System.Drawing.Size(179, 21)
        Me.txtUserNameU.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(37, 187)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "进出门"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(37, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "物业地址"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(37, 106)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "编号"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 133)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "进出方向"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(37, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "姓名"
        '
        'btnInDoor
        '
        Me.btnInDoor.Location = New System.Drawing.Point(95, 235)
        Me.btnInDoor.Name = "btnInDoor"
        Me.btnInDoor.Size = New System.Drawing.Size(75, 23)
        Me.btnInDoor.TabIndex = 1
        Me.btnInDoor.Text = "入口开门"
        Me.btnInDoor.UseVisualStyleBackColor = True
        '
        'picUserCap
        '
        Me.picUserCap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picUserCap.Location = New System.Drawing.Point(295, 24)
        Me.picUserCap.Name = "picUserCap"
        Me.picUserCap.Size = New System.Drawing.Size(320, 240)
        Me.picUserCap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picUserCap.TabIndex = 3
        Me.picUserCap.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtCardNoC)
        Me.Panel2.Controls.Add(Me.txtUserIDC)
        Me.Panel2.Controls.Add(Me.txtDoorC)
        Me.Panel2.Controls.Add(Me.txtDateC)
        Me.Panel2.Controls.Add(Me.txtEventC)
        Me.Panel2.Controls.Add(Me.txtAddressC)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.txtInOutC)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.txtUserNameC)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Location = New System.Drawing.Point(4, 270)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(289, 267)
        Me.Panel2.TabIndex = 0
        '
        'txtCardNoC
        '
        Me.txtCardNoC.BackColor = System.Drawing.Color.White
        Me.txtCardNoC.Location = New System.Drawing.Point(95, 216)
        Me.txtCardNoC.Name = "txtCardNoC"
        Me.txtCardNoC.ReadOnly = True
        Me.txtCardNoC.Size = New System.Drawing.Size(179, 21)
        Me.txtCardNoC.TabIndex = 4
        '
        'txtUserIDC
        '
        Me.txtUserIDC.BackColor = System.Drawing.Color.White
        Me.txtUserIDC.Location = New System.Drawing.Point(95, 108)
        Me.txtUserIDC.Name = "txtUserIDC"
        Me.txtUserIDC.ReadOnly = True
        Me.txtUserIDC.Size = New System.Drawing.Size(179, 21)
        Me.txtUserIDC.TabIndex = 4
        '
        'txtDoorC
        '
        Me.txtDoorC.BackColor = System.Drawing.Color.White
        Me.txtDoorC.Location = New System.Drawing.Point(95, 189)
        Me.txtDoorC.Name = "txtDoorC"
        Me.txtDoorC.ReadOnly = True
        Me.txtDoorC.Size = New System.Drawing.Size(179, 21)
        Me.txtDoorC.TabIndex = 4
        '
        'txtDateC
        '
        Me.txtDateC.BackColor = System.Drawing.Color.White
        Me.txtDateC.Location = New System.Drawing.Point(95, 27)
        Me.txtDateC.Name = "txtDateC"
        Me.txtDateC.ReadOnly = True
        Me.txtDateC.Size = New System.Drawing.Size(179, 21)
        Me.txtDateC.TabIndex = 4
        '
        'txtEventC
        '
        Me.txtEventC.BackColor = System.Drawing.Color.White
        Me.txtEventC.Location = New System.Drawing.Point(95, 162)
        Me.txtEventC.Name = "txtEventC"
        Me.txtEventC.ReadOnly = True
        Me.txtEventC.Size = New System.Drawing.Size(179, 21)
        Me.txtEventC.TabIndex = 4
        '
        'txtAddressC
        '
        Me.txtAddressC.BackColor = System.Drawing.Color.White
        Me.txtAddressC.Location = New System.Drawing.Point(95, 81)
        Me.txtAddressC.Name = "txtAddressC"
        Me.txtAddressC.ReadOnly = True
        Me.txtAddressC.Size = New System.Drawing.Size(179, 21)
        Me.txtAddressC.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(37, 220)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "卡号"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(9, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(57, 12)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "车辆信息"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(37, 31)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "时间"
        '
        'txtInOutC
        '
        Me.txtInOutC.BackColor = System.Drawing.Color.White
        Me.txtInOutC.Location = New System.Drawing.Point(95, 135)
        Me.txtInOutC.Name = "txtInOutC"
        Me.txtInOutC.ReadOnly = True
        Me.txtInOutC.Size = New System.Drawing.Size(179, 21)
        Me.txtInOutC.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(37, 166)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "事件描述"
        '
        'txtUserNameC
        '
        Me.txtUserNameC.BackColor = System.Drawing.Color.White
        Me.txtUserNameC.Location = New System.Drawing.Point(95, 54)
        Me.txtUserNameC.Name = "txtUserNameC"
        Me.txtUserNameC.ReadOnly = True
        Me.txtUserNameC.Size = New System.Drawing.Size(179, 21)
        Me.txtUserNameC.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(37, 193)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "进出门"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(37, 85)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(53, 12)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "物业地址"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(37, 112)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(29, 12)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "编号"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(37, 139)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "进出方向"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(37, 58)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "姓名"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(412, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(83, 12)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "人员抓拍照片"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.Location = New System.Drawing.Point(734, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(83, 12)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "人员档案照片"
        '
        'picUserPhoto
        '
        Me.picUserPhoto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picUserPhoto.Location = New System.Drawing.Point(621, 24)
        Me.picUserPhoto.Name = "picUserPhoto"
        Me.picUserPhoto.Size = New System.Drawing.Size(320, 240)
        Me.picUserPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picUserPhoto.TabIndex = 3
        Me.picUserPhoto.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(412, 282)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(83, 12)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "出场抓拍照片"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(734, 282)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(83, 12)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "入场抓拍照片"
        '
        'picOutCar
        '
        Me.picOutCar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picOutCar.Location = New System.Drawing.Point(295, 297)
        Me.picOutCar.Name = "picOutCar"
        Me.picOutCar.Size = New System.Drawing.Size(320, 240)
        Me.picOutCar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOutCar.TabIndex = 3
        Me.picOutCar.TabStop = False
        '
        'picInCar
        '
        Me.picInCar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picInCar.Location = New System.Drawing.Point(621, 297)
        Me.picInCar.Name = "picInCar"
        Me.picInCar.Size = New System.Drawing.Size(320, 240)
        Me.picInCar.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picInCar.TabIndex = 3
        Me.picInCar.TabStop = False
        '
        'btnOutDoor
        '
        Me.btnOutDoor.Location = New System.Drawing.Point(199, 235)
        Me.btnOutDoor.Name = "btnOutDoor"
        Me.btnOutDoor.Size = New System.Drawing.Size(75, 23)
        Me.btnOutDoor.TabIndex = 1
        Me.btnOutDoor.Text = "出口开门"
        Me.btnOutDoor.UseVisualStyleBackColor = True
        '
        'btnInCar
        '
        Me.btnInCar.Location = New System.Drawing.Point(99, 541)
        Me.btnInCar.Name = "btnInCar"
        Me.btnInCar.Size = New System.Drawing.Size(75, 23)
        Me.btnInCar.TabIndex = 1
        Me.btnInCar.Text = "入口开闸"
        Me.btnInCar.UseVisualStyleBackColor = True
        '
        'btnOutCar
        '
        Me.btnOutCar.Location = New System.Drawing.Point(203, 541)
        Me.btnOutCar.Name = "btnOutCar"
        Me.btnOutCar.Size = New System.Drawing.Size(75, 23)
        Me.btnOutCar.TabIndex = 1
        Me.btnOutCar.Text = "出口开闸"
        Me.btnOutCar.UseVisualStyleBackColor = True
        '
        'btnInCarTemp
        '
        Me.btnInCarTemp.Location = New System.Drawing.Point(309, 541)
        Me.btnInCarTemp.Name = "btnInCarTemp"
        Me.btnInCarTemp.Size = New System.Drawing.Size(75, 23)
        Me.btnInCarTemp.TabIndex = 1
        Me.btnInCarTemp.Text = "临时卡入场"
        Me.btnInCarTemp.UseVisualStyleBackColor = True
        '
        'btnOutCarTemp
        '
        Me.btnOutCarTemp.Location = New System.Drawing.Point(414, 541)
        Me.btnOutCarTemp.Name = "btnOutCarTemp"
        Me.btnOutCarTemp.Size = New System.Drawing.Size(75, 23)
        Me.btnOutCarTemp.TabIndex = 1
        Me.btnOutCarTemp.Text = "临时卡出场"
        Me.btnOutCarTemp.UseVisualStyleBackColor = True
        '
        'btnSetting
        '
        Me.btnSetting.Location = New System.Drawing.Point(4, 541)
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.Size = New System.Drawing.Size(55, 23)
        Me.btnSetting.TabIndex = 1
        Me.btnSetting.Text = "设置..."
        Me.btnSetting.UseVisualStyleBackColor = True
        Me.btnSetting.Visible = False
        '
        'frm_Monitor_Door
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(967, 576)
        Me.Controls.Add(Me.picInCar)
        Me.Controls.Add(Me.picUserPhoto)
        Me.Controls.Add(Me.picOutCar)
        Me.Controls.Add(Me.picUserCap)
        Me.Controls.Add(Me.btnOutCarTemp)
        Me.Controls.Add(Me.btnOutCar)
        Me.Controls.Add(Me.btnInCarTemp)
        Me.Controls.Add(Me.btnSetting)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnInCar)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frm_Monitor_Door"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "401"
        Me.Text = "门岗监控"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picUserCap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picUserPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOutCar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picInCar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtCardNoU As System.Windows.Forms.TextBox
    Friend WithEvents txtUserIDU As System.Windows.Forms.TextBox
    Friend WithEvents txtDoorU As System.Windows.Forms.TextBox
    Friend WithEvents txtDateU As System.Windows.Forms.TextBox
    Friend WithEvents txtEventU As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressU As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtInOutU As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUserNameU As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnInDoor As System.Windows.Forms.Button
    Friend WithEvents picUserCap As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtCardNoC As System.Windows.Forms.TextBox
    Friend WithEvents txtUserIDC As System.Windows.Forms.TextBox
    Friend WithEvents txtDoorC As System.Windows.Forms.TextBox
    Friend WithEvents txtDateC As System.Windows.Forms.TextBox
    Friend WithEvents txtEventC As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressC As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtInOutC As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtUserNameC As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents picUserPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents picOutCar As System.Windows.Forms.PictureBox
    Friend WithEvents picInCar As System.Windows.Forms.PictureBox
    Friend WithEvents btnOutDoor As System.Windows.Forms.Button
    Friend WithEvents btnInCar As System.Windows.Forms.Button
    Friend WithEvents btnOutCar As System.Windows.Forms.Button
    Friend WithEvents btnInCarTemp As System.Windows.Forms.Button
    Friend WithEvents btnOutCarTemp As System.Windows.Forms.Button
    Friend WithEvents btnSetting As System.Windows.Forms.Button
End Class
