<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_OwnerAdd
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbBirthPlace = New System.Windows.Forms.ComboBox()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCardNo = New System.Windows.Forms.TextBox()
        Me.txtBirthDate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCredentialNo = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPersonalPhone = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtFamilyPhone = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbNation = New System.Windows.Forms.ComboBox()
        Me.cmbSex = New System.Windows.Forms.ComboBox()
        Me.cmbIsOwner = New System.Windows.Forms.ComboBox()
        Me.cmbIsRenter = New System.Windows.Forms.ComboBox()
        Me.cmbCardState = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.dtpCardExpireTo = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDepartment = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtPersonalPassword = New System.Windows.Forms.TextBox()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.btn_SelectPicture = New System.Windows.Forms.PictureBox()
        Me.btn_RemovePicture = New System.Windows.Forms.PictureBox()
        Me.btn_FromCamera = New System.Windows.Forms.PictureBox()
        Me.lbl_NoPhoto = New System.Windows.Forms.Label()
        Me.pic_Image = New System.Windows.Forms.PictureBox()
        Me.chkCheckExpire = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnReadIDCard = New System.Windows.Forms.Button()
        Me.btnReadCardNo = New System.Windows.Forms.Button()
        Me.btnGetUserID = New System.Windows.Forms.Button()
        Me.btnLose = New System.Windows.Forms.Button()
        Me.btnReleaseLose = New System.Windows.Forms.Button()
        Me.btnDispose = New System.Windows.Forms.Button()
        Me.lblCardStateTip = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.dtpCardExpireFrom = New System.Windows.Forms.DateTimePicker()
        Me.btnChangeCardNo = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Tab_Door = New System.Windows.Forms.TabPage()
        Me.Tab_Floor = New System.Windows.Forms.TabPage()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        CType(Me.btn_SelectPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_RemovePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_FromCamera, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Image, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(35, 444)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "保存"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(69, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "编号"
        '
        'cmbBirthPlace
        '
        Me.cmbBirthPlace.FormattingEnabled = True
        Me.cmbBirthPlace.Location = New System.Drawing.Point(106, 300)
        Me.cmbBirthPlace.Name = "cmbBirthPlace"
        Me.cmbBirthPlace.Size = New System.Drawing.Size(116, 20)
        Me.cmbBirthPlace.TabIndex = 13
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(106, 40)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(116, 21)
        Me.txtUserID.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(69, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "姓名"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(106, 67)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(116, 21)
        Me.txtUserName.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(69, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "卡号"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(261, 282)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "出生日期"
        '
        'txtCardNo
        '
        Me.txtCardNo.Location = New System.Drawing.Point(106, 94)
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.Size = New System.Drawing.Size(116, 21)
        Me.txtCardNo.TabIndex = 3
        '
        'txtBirthDate
        '
        Me.txtBirthDate.AcceptsReturn = True
        Me.txtBirthDate.Location = New System.Drawing.Point(328, 279)
        Me.txtBirthDate.Name = "txtBirthDate"
        Me.txtBirthDate.Size = New System.Drawing.Size(122, 21)
        Me.txtBirthDate.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(69, 277)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "民族"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(33, 409)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "身份证号码"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(69, 303)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "籍贯"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(69, 178)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "性别"
        '
        'txtCredentialNo
        '
        Me.txtCredentialNo.Location = New System.Drawing.Point(106, 406)
        Me.txtCredentialNo.Name = "txtCredentialNo"
        Me.txtCredentialNo.Size = New System.Drawing.Size(263, 21)
        Me.txtCredentialNo.TabIndex = 19
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(388, 358)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(45, 329)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "手机号码"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(261, 308)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "家庭电话"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(45, 382)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "邮箱号码"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(45, 356)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 12)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "是否户主"
        '
        'txtPersonalPhone
        '
        Me.txtPersonalPhone.Location = New System.Drawing.Point(106, 326)
        Me.txtPersonalPhone.Name = "txtPersonalPhone"
        Me.txtPersonalPhone.Size = New System.Drawing.Size(116, 21)
        Me.txtPersonalPhone.TabIndex = 15
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(106, 379)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(342, 21)
        Me.txtEmail.TabIndex = 18
        '
        'txtFamilyPhone
        '
        Me.txtFamilyPhone.Location = New System.Drawing.Point(328, 305)
        Me.txtFamilyPhone.Name = "txtFamilyPhone"
        Me.txtFamilyPhone.Size = New System.Drawing.Size(122, 21)
        Me.txtFamilyPhone.TabIndex = 14
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(261, 337)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(53, 12)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "是否租户"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(27, 226)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 12)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "卡有效期 从"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(57, 124)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "卡状态"
        '
        'cmbNation
        '
        Me.cmbNation.FormattingEnabled = True
        Me.cmbNation.Location = New System.Drawing.Point(106, 274)
        Me.cmbNation.Name = "cmbNation"
        Me.cmbNation.Size = New System.Drawing.Size(116, 20)
        Me.cmbNation.TabIndex = 11
        '
        'cmbSex
        '
        Me.cmbSex.FormattingEnabled = True
        Me.cmbSex.Location = New System.Drawing.Point(106, 174)
        Me.cmbSex.Name = "cmbSex"
        Me.cmbSex.Size = New System.Drawing.Size(116, 20)
        Me.cmbSex.TabIndex = 10
        '
        'cmbIsOwner
        '
        Me.cmbIsOwner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIsOwner.FormattingEnabled = True
        Me.cmbIsOwner.Location = New System.Drawing.Point(106, 353)
        Me.cmbIsOwner.Name = "cmbIsOwner"
        Me.cmbIsOwner.Size = New System.Drawing.Size(116, 20)
        Me.cmbIsOwner.TabIndex = 17
        '
        'cmbIsRenter
        '
        Me.cmbIsRenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIsRenter.FormattingEnabled = True
        Me.cmbIsRenter.Location = New System.Drawing.Point(328, 332)
        Me.cmbIsRenter.Name = "cmbIsRenter"
        Me.cmbIsRenter.Size = New System.Drawing.Size(122, 20)
        Me.cmbIsRenter.TabIndex = 16
        '
        'cmbCardState
        '
        Me.cmbCardState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCardState.FormattingEnabled = True
        Me.cmbCardState.Location = New System.Drawing.Point(106, 121)
        Me.cmbCardState.Name = "cmbCardState"
        Me.cmbCardState.Size = New System.Drawing.Size(116, 20)
        Me.cmbCardState.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(228, 43)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(11, 12)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "*"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(228, 70)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(11, 12)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "*"
        '
        'dtpCardExpireTo
        '
        Me.dtpCardExpireTo.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpCardExpireTo.Enabled = False
        Me.dtpCardExpireTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCardExpireTo.Location = New System.Drawing.Point(106, 247)
        Me.dtpCardExpireTo.Name = "dtpCardExpireTo"
        Me.dtpCardExpireTo.ShowUpDown = True
        Me.dtpCardExpireTo.Size = New System.Drawing.Size(133, 21)
        Me.dtpCardExpireTo.TabIndex = 7
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(69, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 12)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "住宅"
        '
        'txtDepartment
        '
        Me.txtDepartment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDepartment.Location = New System.Drawing.Point(106, 16)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.ReadOnly = True
        Me.txtDepartment.Size = New System.Drawing.Size(323, 14)
        Me.txtDepartment.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(45, 150)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 12)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "个人密码"
        '
        'txtPersonalPassword
        '
        Me.txtPersonalPassword.Location = New System.Drawing.Point(106, 147)
        Me.txtPersonalPassword.Name = "txtPersonalPassword"
        Me.txtPersonalPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPersonalPassword.Size = New System.Drawing.Size(116, 21)
        Me.txtPersonalPassword.TabIndex = 8
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(565, 444)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(108, 25)
        Me.btnUpload.TabIndex = 25
        Me.btnUpload.Text = "上传通行权限"
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'btn_SelectPicture
        '
        Me.btn_SelectPicture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_SelectPicture.Image = My.Resources.Resources.add
        Me.btn_SelectPicture.Location = New System.Drawing.Point(354, 206)
        Me.btn_SelectPicture.Name = "btn_SelectPicture"
        Me.btn_SelectPicture.Size = New System.Drawing.Size(23, 23)
        Me.btn_SelectPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btn_SelectPicture.TabIndex = 24
        Me.btn_SelectPicture.TabStop = False
        '
        'btn_RemovePicture
        '
        Me.btn_RemovePicture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_RemovePicture.Image = My.Resources.Resources.del
        Me.btn_RemovePicture.Location = New System.Drawing.Point(425, 206)
        Me.btn_RemovePicture.Name = "btn_RemovePicture"
        Me.btn_RemovePicture.Size = New System.Drawing.Size(23, 23)
        Me.btn_RemovePicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btn_RemovePicture.TabIndex = 25
        Me.btn_RemovePicture.TabStop = False
        '
        'btn_FromCamera
        '
        Me.btn_FromCamera.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_FromCamera.Image = My.Resources.Resources.Camera
        Me.btn_FromCamera.Location = New System.Drawing.Point(325, 206)
        Me.btn_FromCamera.Name = "btn_FromCamera"
        Me.btn_FromCamera.Size = New System.Drawing.Size(23, 23)
        Me.btn_FromCamera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btn_FromCamera.TabIndex = 23
        Me.btn_FromCamera.TabStop = False
        '
        'lbl_NoPhoto
        '
        Me.lbl_NoPhoto.Location = New System.Drawing.Point(325, 101)
        Me.lbl_NoPhoto.Name = "lbl_NoPhoto"
        Me.lbl_NoPhoto.Size = New System.Drawing.Size(122, 43)
        Me.lbl_NoPhoto.TabIndex = 21
        Me.lbl_NoPhoto.Text = "无照片"
        Me.lbl_NoPhoto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pic_Image
        '
        Me.pic_Image.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic_Image.Location = New System.Drawing.Point(324, 43)
        Me.pic_Image.Name = "pic_Image"
        Me.pic_Image.Size = New System.Drawing.Size(124, 162)
        Me.pic_Image.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_Image.TabIndex = 22
        Me.pic_Image.TabStop = False
        '
        'chkCheckExpire
        '
        Me.chkCheckExpire.AutoSize = True
        Me.chkCheckExpire.Location = New System.Drawing.Point(106, 200)
        Me.chkCheckExpire.Name = "chkCheckExpire"
        Me.chkCheckExpire.Size = New System.Drawing.Size(15, 14)
        Me.chkCheckExpire.TabIndex = 6
        Me.chkCheckExpire.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(21, 202)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(77, 12)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "检查卡有效期"
        '
        'btnReadIDCard
        '
        Me.btnReadIDCard.Location = New System.Drawing.Point(375, 404)
        Me.btnReadIDCard.Name = "btnReadIDCard"
        Me.btnReadIDCard.Size = New System.Drawing.Size(75, 23)
        Me.btnReadIDCard.TabIndex = 20
        Me.btnReadIDCard.Text = "读身份证"
        Me.btnReadIDCard.UseVisualStyleBackColor = True
        '
        'btnReadCardNo
        '
        Me.btnReadCardNo.Location = New System.Drawing.Point(239, 92)
        Me.btnReadCardNo.Name = "btnReadCardNo"
        Me.btnReadCardNo.Size = New System.Drawing.Size(64, 23)
        Me.btnReadCardNo.TabIndex = 4
        Me.btnReadCardNo.Text = "读卡"
        Me.btnReadCardNo.UseVisualStyleBackColor = True
        '
        'btnGetUserID
        '
        Me.btnGetUserID.Location = New System.Drawing.Point(239, 38)
        Me.btnGetUserID.Name = "btnGetUserID"
        Me.btnGetUserID.Size = New System.Drawing.Size(64, 23)
        Me.btnGetUserID.TabIndex = 1
        Me.btnGetUserID.Text = "获取一个"
        Me.btnGetUserID.UseVisualStyleBackColor = True
        '
        'btnLose
        '
        Me.btnLose.Location = New System.Drawing.Point(142, 444)
        Me.btnLose.Name = "btnLose"
        Me.btnLose.Size = New System.Drawing.Size(75, 25)
        Me.btnLose.TabIndex = 22
        Me.btnLose.Text = "挂失"
        Me.btnLose.UseVisualStyleBackColor = True
        '
        'btnReleaseLose
        '
        Me.btnReleaseLose.Location = New System.Drawing.Point(249, 444)
        Me.btnReleaseLose.Name = "btnReleaseLose"
        Me.btnReleaseLose.Size = New System.Drawing.Size(75, 25)
        Me.btnReleaseLose.TabIndex = 23
        Me.btnReleaseLose.Text = "解挂"
        Me.btnReleaseLose.UseVisualStyleBackColor = True
        '
        'btnDispose
        '
        Me.btnDispose.Location = New System.Drawing.Point(357, 444)
        Me.btnDispose.Name = "btnDispose"
        Me.btnDispose.Size = New System.Drawing.Size(75, 25)
        Me.btnDispose.TabIndex = 24
        Me.btnDispose.Text = "销户"
        Me.btnDispose.UseVisualStyleBackColor = True
        '
        'lblCardStateTip
        '
        Me.lblCardStateTip.AutoSize = True
        Me.lblCardStateTip.ForeColor = System.Drawing.Color.Red
        Me.lblCardStateTip.Location = New System.Drawing.Point(226, 124)
        Me.lblCardStateTip.Name = "lblCardStateTip"
        Me.lblCardStateTip.Size = New System.Drawing.Size(17, 12)
        Me.lblCardStateTip.TabIndex = 1
        Me.lblCardStateTip.Text = "！"
        Me.lblCardStateTip.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(81, 251)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(17, 12)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "到"
        '
        'dtpCardExpireFrom
        '
        Me.dtpCardExpireFrom.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpCardExpireFrom.Enabled = False
        Me.dtpCardExpireFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCardExpireFrom.Location = New System.Drawing.Point(106, 220)
        Me.dtpCardExpireFrom.Name = "dtpCardExpireFrom"
        Me.dtpCardExpireFrom.ShowUpDown = True
        Me.dtpCardExpireFrom.Size = New System.Drawing.Size(133, 21)
        Me.dtpCardExpireFrom.TabIndex = 7
        '
        'btnChangeCardNo
        '
        Me.btnChangeCardNo.Location = New System.Drawing.Point(462, 446)
        Me.btnChangeCardNo.Name = "btnChangeCardNo"
        Me.btnChangeCardNo.Size = New System.Drawing.Size(75, 23)
        Me.btnChangeCardNo.TabIndex = 27
        Me.btnChangeCardNo.Text = "补卡"
        Me.btnChangeCardNo.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab_Door)
        Me.TabControl1.Controls.Add(Me.Tab_Floor)
        Me.TabControl1.Location = New System.Drawing.Point(462, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(211, 425)
        Me.TabControl1.TabIndex = 28
        '
        'Tab_Door
        '
        Me.Tab_Door.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Door.Name = "Tab_Door"
        Me.Tab_Door.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Door.Size = New System.Drawing.Size(203, 399)
        Me.Tab_Door.TabIndex = 0
        Me.Tab_Door.Text = "控制器及通道"
        Me.Tab_Door.UseVisualStyleBackColor = True
        '
        'Tab_Floor
        '
        Me.Tab_Floor.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Floor.Name = "Tab_Floor"
        Me.Tab_Floor.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Floor.Size = New System.Drawing.Size(203, 399)
        Me.Tab_Floor.TabIndex = 1
        Me.Tab_Floor.Text = "电梯楼层"
        Me.Tab_Floor.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(239, 150)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "指纹1录入"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(239, 178)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 30
        Me.Button2.Text = "指纹2录入"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(239, 124)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 31
        Me.Button3.Text = "初始化指纹"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'frm_OwnerAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(685, 479)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnChangeCardNo)
        Me.Controls.Add(Me.btnDispose)
        Me.Controls.Add(Me.btnReleaseLose)
        Me.Controls.Add(Me.btnLose)
        Me.Controls.Add(Me.btnGetUserID)
        Me.Controls.Add(Me.btnReadCardNo)
        Me.Controls.Add(Me.btnReadIDCard)
        Me.Controls.Add(Me.chkCheckExpire)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.btn_SelectPicture)
        Me.Controls.Add(Me.btn_RemovePicture)
        Me.Controls.Add(Me.btn_FromCamera)
        Me.Controls.Add(Me.lbl_NoPhoto)
        Me.Controls.Add(Me.pic_Image)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.dtpCardExpireFrom)
        Me.Controls.Add(Me.dtpCardExpireTo)
        Me.Controls.Add(Me.txtBirthDate)
        Me.Controls.Add(Me.txtFamilyPhone)
        Me.Controls.Add(Me.txtCredentialNo)
        Me.Controls.Add(Me.txtDepartment)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtPersonalPassword)
        Me.Controls.Add(Me.txtCardNo)
        Me.Controls.Add(Me.txtPersonalPhone)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblCardStateTip)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbNation)
        Me.Controls.Add(Me.cmbIsRenter)
        Me.Controls.Add(Me.cmbCardState)
        Me.Controls.Add(Me.cmbIsOwner)
        Me.Controls.Add(Me.cmbSex)
        Me.Controls.Add(Me.cmbBirthPlace)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_OwnerAdd"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "新建人员"
        CType(Me.btn_SelectPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_RemovePicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_FromCamera, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Image, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbBirthPlace As System.Windows.Forms.ComboBox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCardNo As System.Windows.Forms.TextBox
    Friend WithEvents txtBirthDate As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCredentialNo As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPersonalPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtFamilyPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbNation As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSex As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIsOwner As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIsRenter As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCardState As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents dtpCardExpireTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtDepartment As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtPersonalPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents btn_SelectPicture As System.Windows.Forms.PictureBox
    Friend WithEvents btn_RemovePicture As System.Windows.Forms.PictureBox
    Friend WithEvents btn_FromCamera As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_NoPhoto As System.Windows.Forms.Label
    Friend WithEvents pic_Image As System.Windows.Forms.PictureBox
    Friend WithEvents chkCheckExpire As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents btnReadIDCard As System.Windows.Forms.Button
    Friend WithEvents btnReadCardNo As System.Windows.Forms.Button
    Friend WithEvents btnGetUserID As System.Windows.Forms.Button
    Friend WithEvents btnLose As System.Windows.Forms.Button
    Friend WithEvents btnReleaseLose As System.Windows.Forms.Button
    Friend WithEvents btnDispose As System.Windows.Forms.Button
    Friend WithEvents lblCardStateTip As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents dtpCardExpireFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnChangeCardNo As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Tab_Door As System.Windows.Forms.TabPage
    Friend WithEvents Tab_Floor As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
