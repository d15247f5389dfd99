<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_parkCarAdd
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
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtUserID = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPersonalPhone = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbCardState = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.dtpCardExpireDate = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblCarPlaceNo = New System.Windows.Forms.Label
        Me.txtCarNo = New System.Windows.Forms.TextBox
        Me.cmbCarStyle = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnGetUserID = New System.Windows.Forms.Button
        Me.dtpCardExpireFrom = New System.Windows.Forms.DateTimePicker
        Me.Label24 = New System.Windows.Forms.Label
        Me.lblCardStateTip = New System.Windows.Forms.Label
        Me.cmbHouseFeeRatio = New System.Windows.Forms.ComboBox
        Me.lb_zfbz = New System.Windows.Forms.Label
        Me.btn_zfbz = New System.Windows.Forms.Button
        Me.carplace = New System.Windows.Forms.TextBox
        Me.department = New System.Windows.Forms.Label
        Me.txtdepartment = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(214, 255)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "车辆编号"
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(85, 14)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(117, 21)
        Me.txtUserID.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "车主姓名"
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(85, 93)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(117, 21)
        Me.txtUserName.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(50, 166)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "车主电话"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(49, 193)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "车主邮箱"
        '
        'txtPersonalPhone
        '
        Me.txtPersonalPhone.Location = New System.Drawing.Point(111, 163)
        Me.txtPersonalPhone.Name = "txtPersonalPhone"
        Me.txtPersonalPhone.Size = New System.Drawing.Size(321, 21)
        Me.txtPersonalPhone.TabIndex = 15
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(110, 190)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(322, 21)
        Me.txtEmail.TabIndex = 16
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 141)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "有效期"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 57)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "状态"
        '
        'cmbCardState
        '
        Me.cmbCardState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCardState.FormattingEnabled = True
        Me.cmbCardState.Location = New System.Drawing.Point(85, 54)
        Me.cmbCardState.Name = "cmbCardState"
        Me.cmbCardState.Size = New System.Drawing.Size(117, 20)
        Me.cmbCardState.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(202, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(11, 12)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "*"
        '
        'dtpCardExpireDate
        '
        Me.dtpCardExpireDate.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpCardExpireDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCardExpireDate.Location = New System.Drawing.Point(297, 136)
        Me.dtpCardExpireDate.Name = "dtpCardExpireDate"
        Me.dtpCardExpireDate.ShowUpDown = True
        Me.dtpCardExpireDate.Size = New System.Drawing.Size(130, 21)
        Me.dtpCardExpireDate.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(294, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "车牌号"
        '
        'lblCarPlaceNo
        '
        Me.lblCarPlaceNo.AutoSize = True
        Me.lblCarPlaceNo.Location = New System.Drawing.Point(49, 226)
        Me.lblCarPlaceNo.Name = "lblCarPlaceNo"
        Me.lblCarPlaceNo.Size = New System.Drawing.Size(41, 12)
        Me.lblCarPlaceNo.TabIndex = 1
        Me.lblCarPlaceNo.Text = "车位号"
        '
        'txtCarNo
        '
        Me.txtCarNo.Location = New System.Drawing.Point(362, 14)
        Me.txtCarNo.Name = "txtCarNo"
        Me.txtCarNo.Size = New System.Drawing.Size(117, 21)
        Me.txtCarNo.TabIndex = 2
        '
        'cmbCarStyle
        '
        Me.cmbCarStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCarStyle.FormattingEnabled = True
        Me.cmbCarStyle.Location = New System.Drawing.Point(362, 54)
        Me.cmbCarStyle.Name = "cmbCarStyle"
        Me.cmbCarStyle.Size = New System.Drawing.Size(117, 20)
        Me.cmbCarStyle.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(295, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "车型"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(485, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(11, 12)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "*"
        '
        'btnGetUserID
        '
        Me.btnGetUserID.Location = New System.Drawing.Point(214, 12)
        Me.btnGetUserID.Name = "btnGetUserID"
        Me.btnGetUserID.Size = New System.Drawing.Size(64, 23)
        Me.btnGetUserID.TabIndex = 1
        Me.btnGetUserID.Text = "获取一个"
        Me.btnGetUserID.UseVisualStyleBackColor = True
        '
        'dtpCardExpireFrom
        '
        Me.dtpCardExpireFrom.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dtpCardExpireFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCardExpireFrom.Location = New System.Drawing.Point(109, 136)
        Me.dtpCardExpireFrom.Name = "dtpCardExpireFrom"
        Me.dtpCardExpireFrom.ShowUpDown = True
        Me.dtpCardExpireFrom.Size = New System.Drawing.Size(129, 21)
        Me.dtpCardExpireFrom.TabIndex = 13
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(261, 142)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(17, 12)
        Me.Label24.TabIndex = 36
        Me.Label24.Text = "到"
        '
        'lblCardStateTip
        '
        Me.lblCardStateTip.AutoSize = True
        Me.lblCardStateTip.ForeColor = System.Drawing.Color.Red
        Me.lblCardStateTip.Location = New System.Drawing.Point(214, 57)
        Me.lblCardStateTip.Name = "lblCardStateTip"
        Me.lblCardStateTip.Size = New System.Drawing.Size(17, 12)
        Me.lblCardStateTip.TabIndex = 38
        Me.lblCardStateTip.Text = "！"
        Me.lblCardStateTip.Visible = False
        '
        'cmbHouseFeeRatio
        '
        Me.cmbHouseFeeRatio.DropDownHeight = 250
        Me.cmbHouseFeeRatio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHouseFeeRatio.DropDownWidth = 200
        Me.cmbHouseFeeRatio.FormattingEnabled = True
        Me.cmbHouseFeeRatio.IntegralHeight = False
        Me.cmbHouseFeeRatio.Location = New System.Drawing.Point(362, 93)
        Me.cmbHouseFeeRatio.Name = "cmbHouseFeeRatio"
        Me.cmbHouseFeeRatio.Size = New System.Drawing.Size(96, 20)
        Me.cmbHouseFeeRatio.TabIndex = 41
        '
        'lb_zfbz
        '
        Me.lb_zfbz.AutoSize = True
        Me.lb_zfbz.Location = New System.Drawing.Point(295, 96)
        Me.lb_zfbz.Name = "lb_zfbz"
        Me.lb_zfbz.Size = New System.Drawing.Size(53, 12)
        Me.lb_zfbz.TabIndex = 42
        Me.lb_zfbz.Text = "资费标准"
        '
        'btn_zfbz
        '
        Me.btn_zfbz.Location = New System.Drawing.Point(467, 91)
        Me.btn_zfbz.Name = "btn_zfbz"
        Me.btn_zfbz.Size = New System.Drawing.Size(28, 23)
        Me.btn_zfbz.TabIndex = 43
        Me.btn_zfbz.Text = "..."
        Me.btn_zfbz.UseVisualStyleBackColor = True
        '
        'carplace
        '
        Me.carplace.Location = New System.Drawing.Point(96, 223)
        Me.carplace.Name = "carplace"
        Me.carplace.Size = New System.Drawing.Size(69, 21)
        Me.carplace.TabIndex = 44
        '
        'department
        '
        Me.department.AutoSize = True
        Me.department.Location = New System.Drawing.Point(261, 226)
        Me.department.Name = "department"
        Me.department.Size = New System.Drawing.Size(29, 12)
        Me.department.TabIndex = 45
        Me.department.Text = "部门"
        '
        'txtdepartment
        '
        Me.txtdepartment.Location = New System.Drawing.Point(324, 223)
        Me.txtdepartment.Name = "txtdepartment"
        Me.txtdepartment.Size = New System.Drawing.Size(155, 21)
        Me.txtdepartment.TabIndex = 46
        '
        'frm_parkCarAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 292)
        Me.Controls.Add(Me.txtdepartment)
        Me.Controls.Add(Me.department)
        Me.Controls.Add(Me.carplace)
        Me.Controls.Add(Me.btn_zfbz)
        Me.Controls.Add(Me.lb_zfbz)
        Me.Controls.Add(Me.cmbHouseFeeRatio)
        Me.Controls.Add(Me.lblCardStateTip)
        Me.Controls.Add(Me.dtpCardExpireFrom)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.btnGetUserID)
        Me.Controls.Add(Me.dtpCardExpireDate)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtCarNo)
        Me.Controls.Add(Me.txtPersonalPhone)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblCarPlaceNo)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmbCarStyle)
        Me.Controls.Add(Me.cmbCardState)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_parkCarAdd"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "新建车辆"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtPersonalPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbCardState As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dtpCardExpireDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCarPlaceNo As System.Windows.Forms.Label
    Friend WithEvents txtCarNo As System.Windows.Forms.TextBox
    Friend WithEvents cmbCarStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnGetUserID As System.Windows.Forms.Button
    Friend WithEvents dtpCardExpireFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblCardStateTip As System.Windows.Forms.Label
    Friend WithEvents cmbHouseFeeRatio As System.Windows.Forms.ComboBox
    Friend WithEvents lb_zfbz As System.Windows.Forms.Label
    Friend WithEvents btn_zfbz As System.Windows.Forms.Button
    Friend WithEvents carplace As System.Windows.Forms.TextBox
    Friend WithEvents department As System.Windows.Forms.Label
    Friend WithEvents txtdepartment As System.Windows.Forms.TextBox
End Class
