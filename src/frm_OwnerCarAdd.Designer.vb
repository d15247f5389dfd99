<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_OwnerCarAdd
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.btnGetUserID = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCarNo = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbCardState = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbCarStyle = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.lb_zfbz = New System.Windows.Forms.Label()
        Me.cmbHouseFeeRatio = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtCardNo = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbCarColor = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbCarBrand = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbCarBrandMinor = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkCheckExpire = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dtpCardExpireFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.dtpCardExpireDate = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPersonalPhone = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblCarPlaceNo = New System.Windows.Forms.Label()
        Me.txtCarPlaceNo = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtDepartment = New System.Windows.Forms.TextBox()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpDoor = New System.Windows.Forms.GroupBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.Text = "车辆编号"
        Me.Label1.TabIndex = 0
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(85, 14)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(117, 21)
        Me.txtUserID.TabIndex = 1
        '
        'btnGetUserID
        '
        Me.btnGetUserID.Location = New System.Drawing.Point(208, 13)
        Me.btnGetUserID.Name = "btnGetUserID"
        Me.btnGetUserID.Size = New System.Drawing.Size(64, 25)
        Me.btnGetUserID.Text = "获取一个"
        Me.btnGetUserID.UseVisualStyleBackColor = True
        Me.btnGetUserID.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(295, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.Text = "车牌号"
        Me.Label4.TabIndex = 3
        '
        'txtCarNo
        '
        Me.txtCarNo.Location = New System.Drawing.Point(362, 14)
        Me.txtCarNo.Name = "txtCarNo"
        Me.txtCarNo.Size = New System.Drawing.Size(117, 21)
        Me.txtCarNo.TabIndex = 4
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.Text = "卡状态"
        Me.Label15.TabIndex = 5
        '
        'cmbCardState
        '
        Me.cmbCardState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCardState.FormattingEnabled = True
        Me.cmbCardState.Location = New System.Drawing.Point(85, 46)
        Me.cmbCardState.Name = "cmbCardState"
        Me.cmbCardState.Size = New System.Drawing.Size(117, 20)
        Me.cmbCardState.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(295, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.Text = "车型"
        Me.Label7.TabIndex = 7
        '
        'cmbCarStyle
        '
        Me.cmbCarStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCarStyle.FormattingEnabled = True
        Me.cmbCarStyle.Location = New System.Drawing.Point(362, 46)
        Me.cmbCarStyle.Name = "cmbCarStyle"
        Me.cmbCarStyle.Size = New System.Drawing.Size(117, 20)
        Me.cmbCarStyle.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.Text = "车主姓名"
        Me.Label2.TabIndex = 9
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(85, 77)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(117, 21)
        Me.txtUserName.TabIndex = 10
        '
        'lb_zfbz
        '
        Me.lb_zfbz.AutoSize = True
        Me.lb_zfbz.Location = New System.Drawing.Point(295, 80)
        Me.lb_zfbz.Name = "lb_zfbz"
        Me.lb_zfbz.Size = New System.Drawing.Size(53, 12)
        Me.lb_zfbz.Text = "资费标准"
        Me.lb_zfbz.TabIndex = 11
        '
        'cmbHouseFeeRatio
        '
        Me.cmbHouseFeeRatio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHouseFeeRatio.FormattingEnabled = True
        Me.cmbHouseFeeRatio.Location = New System.Drawing.Point(362, 77)
        Me.cmbHouseFeeRatio.Name = "cmbHouseFeeRatio"
        Me.cmbHouseFeeRatio.Size = New System.Drawing.Size(117, 20)
        Me.cmbHouseFeeRatio.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.Text = "卡号"
        Me.Label3.TabIndex = 13
        '
        'txtCardNo
        '
        Me.txtCardNo.Location = New System.Drawing.Point(85, 108)
        Me.txtCardNo.Name = "txtCardNo"
        Me.txtCardNo.Size = New System.Drawing.Size(117, 21)
        Me.txtCardNo.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(295, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.Text = "颜色"
        Me.Label5.TabIndex = 15
        '
        'cmbCarColor
        '
        Me.cmbCarColor.FormattingEnabled = True
        Me.cmbCarColor.Location = New System.Drawing.Point(362, 108)
        Me.cmbCarColor.Name = "cmbCarColor"
        Me.cmbCarColor.Size = New System.Drawing.Size(117, 20)
        Me.cmbCarColor.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.Text = "品牌"
        Me.Label6.TabIndex = 17
        '
        'cmbCarBrand
        '
        Me.cmbCarBrand.FormattingEnabled = True
        Me.cmbCarBrand.Location = New System.Drawing.Point(85, 139)
        Me.cmbCarBrand.Name = "cmbCarBrand"
        Me.cmbCarBrand.Size = New System.Drawing.Size(117, 20)
        Me.cmbCarBrand.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(295, 142)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.Text = "型号"
        Me.Label10.TabIndex = 19
        '
        'cmbCarBrandMinor
        '
        Me.cmbCarBrandMinor.FormattingEnabled = True
        Me.cmbCarBrandMinor.Location = New System.Drawing.Point(362, 139)
        Me.cmbCarBrandMinor.Name = "cmbCarBrandMinor"
        Me.cmbCarBrandMinor.Size = New System.Drawing.Size(117, 20)
        Me.cmbCarBrandMinor.TabIndex = 20
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 173)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(77, 12)
        Me.Label14.Text = "检查卡有效期"
        Me.Label14.TabIndex = 21
        '
        'chkCheckExpire
        '
        Me.chkCheckExpire.AutoSize = True
        Me.chkCheckExpire.Location = New System.Drawing.Point(99, 173)
        Me.chkCheckExpire.Name = "chkCheckExpire"
        Me.chkCheckExpire.Size = New System.Drawing.Size(15, 14)
        Me.chkCheckExpire.UseVisualStyleBackColor = True
        Me.chkCheckExpire.TabIndex = 22
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 204)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 12)
        Me.Label12.Text = "卡有效期 从"
        Me.Label12.TabIndex = 23
        '
        'dtpCardExpireFrom
        '
        Me.dtpCardExpireFrom.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpCardExpireFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCardExpireFrom.Location = New System.Drawing.Point(109, 200)
        Me.dtpCardExpireFrom.Name = "dtpCardExpireFrom"
        Me.dtpCardExpireFrom.ShowUpDown = True
        Me.dtpCardExpireFrom.Size = New System.Drawing.Size(130, 21)
        Me.dtpCardExpireFrom.TabIndex = 24
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(261, 204)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(17, 12)
        Me.Label24.Text = "到"
        Me.Label24.TabIndex = 25
        '
        'dtpCardExpireDate
        '
        Me.dtpCardExpireDate.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpCardExpireDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCardExpireDate.Location = New System.Drawing.Point(297, 200)
        Me.dtpCardExpireDate.Name = "dtpCardExpireDate"
        Me.dtpCardExpireDate.ShowUpDown = True
        Me.dtpCardExpireDate.Size = New System.Drawing.Size(130, 21)
        Me.dtpCardExpireDate.TabIndex = 26
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 235)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.Text = "车主电话"
        Me.Label9.TabIndex = 27
        '
        'txtPersonalPhone
        '
        Me.txtPersonalPhone.Location = New System.Drawing.Point(85, 232)
        Me.txtPersonalPhone.Name = "txtPersonalPhone"
        Me.txtPersonalPhone.Size = New System.Drawing.Size(394, 21)
        Me.txtPersonalPhone.TabIndex = 28
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(16, 266)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.Text = "车主邮箱"
        Me.Label11.TabIndex = 29
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(85, 263)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(394, 21)
        Me.txtEmail.TabIndex = 30
        '
        'lblCarPlaceNo
        '
        Me.lblCarPlaceNo.AutoSize = True
        Me.lblCarPlaceNo.Location = New System.Drawing.Point(16, 297)
        Me.lblCarPlaceNo.Name = "lblCarPlaceNo"
        Me.lblCarPlaceNo.Size = New System.Drawing.Size(41, 12)
        Me.lblCarPlaceNo.Text = "车位号"
        Me.lblCarPlaceNo.TabIndex = 31
        '
        'txtCarPlaceNo
        '
        Me.txtCarPlaceNo.Location = New System.Drawing.Point(85, 294)
        Me.txtCarPlaceNo.Name = "txtCarPlaceNo"
        Me.txtCarPlaceNo.Size = New System.Drawing.Size(117, 21)
        Me.txtCarPlaceNo.TabIndex = 32
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(295, 297)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.Text = "部门"
        Me.Label13.TabIndex = 33
        '
        'txtDepartment
        '
        Me.txtDepartment.Location = New System.Drawing.Point(362, 294)
        Me.txtDepartment.Name = "txtDepartment"
        Me.txtDepartment.ReadOnly = True
        Me.txtDepartment.Size = New System.Drawing.Size(117, 21)
        Me.txtDepartment.TabIndex = 34
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(85, 332)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(108, 25)
        Me.btnUpload.Text = "上传通行权限"
        Me.btnUpload.UseVisualStyleBackColor = True
        Me.btnUpload.TabIndex = 35
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(290, 332)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.Text = "保存"
        Me.btnOK.UseVisualStyleBackColor = True
        Me.btnOK.TabIndex = 36
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(404, 332)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.TabIndex = 37
        '
        'grpDoor
        '
        Me.grpDoor.Location = New System.Drawing.Point(497, 8)
        Me.grpDoor.Name = "grpDoor"
        Me.grpDoor.Size = New System.Drawing.Size(211, 349)
        Me.grpDoor.Text = "控制器及通道"
        Me.grpDoor.TabIndex = 38
        '
        'frm_OwnerCarAdd
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(720, 370)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.btnGetUserID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtCarNo)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.cmbCardState)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbCarStyle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.lb_zfbz)
        Me.Controls.Add(Me.cmbHouseFeeRatio)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtCardNo)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmbCarColor)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbCarBrand)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbCarBrandMinor)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.chkCheckExpire)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.dtpCardExpireFrom)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.dtpCardExpireDate)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtPersonalPhone)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblCarPlaceNo)
        Me.Controls.Add(Me.txtCarPlaceNo)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtDepartment)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpDoor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_OwnerCarAdd"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "新建车辆"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents btnGetUserID As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCarNo As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbCardState As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbCarStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lb_zfbz As System.Windows.Forms.Label
    Friend WithEvents cmbHouseFeeRatio As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCardNo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbCarColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbCarBrand As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbCarBrandMinor As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chkCheckExpire As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpCardExpireFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents dtpCardExpireDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPersonalPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblCarPlaceNo As System.Windows.Forms.Label
    Friend WithEvents txtCarPlaceNo As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDepartment As System.Windows.Forms.TextBox
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grpDoor As System.Windows.Forms.GroupBox
End Class
