<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Option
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
        Me.txtCompany = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkListenIPMode = New System.Windows.Forms.CheckBox()
        Me.txtListenIP = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtListenPort = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtClientPortSDK = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chk_dtgl = New System.Windows.Forms.CheckBox()
        Me.chk_fkgl = New System.Windows.Forms.CheckBox()
        Me.chk_ssjk = New System.Windows.Forms.CheckBox()
        Me.chkEnableGroundFloor = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "小区名称"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(90, 18)
        Me.txtCompany.MaxLength = 100
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(280, 21)
        Me.txtCompany.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkListenIPMode)
        Me.GroupBox1.Controls.Add(Me.txtListenIP)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtListenPort)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtClientPortSDK)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 52)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(350, 110)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "通讯"
        '
        'chkListenIPMode
        '
        Me.chkListenIPMode.AutoSize = True
        Me.chkListenIPMode.Location = New System.Drawing.Point(15, 22)
        Me.chkListenIPMode.Name = "chkListenIPMode"
        Me.chkListenIPMode.Size = New System.Drawing.Size(108, 16)
        Me.chkListenIPMode.TabIndex = 0
        Me.chkListenIPMode.Text = "监听指定IP地址"
        Me.chkListenIPMode.UseVisualStyleBackColor = True
        '
        'txtListenIP
        '
        Me.txtListenIP.Enabled = False
        Me.txtListenIP.Location = New System.Drawing.Point(160, 20)
        Me.txtListenIP.MaxLength = 50
        Me.txtListenIP.Name = "txtListenIP"
        Me.txtListenIP.Size = New System.Drawing.Size(170, 21)
        Me.txtListenIP.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "控制器监听端口"
        '
        'txtListenPort
        '
        Me.txtListenPort.Location = New System.Drawing.Point(160, 48)
        Me.txtListenPort.MaxLength = 5
        Me.txtListenPort.Name = "txtListenPort"
        Me.txtListenPort.Size = New System.Drawing.Size(80, 21)
        Me.txtListenPort.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "远程客户端端口"
        '
        'txtClientPortSDK
        '
        Me.txtClientPortSDK.Location = New System.Drawing.Point(160, 76)
        Me.txtClientPortSDK.MaxLength = 5
        Me.txtClientPortSDK.Name = "txtClientPortSDK"
        Me.txtClientPortSDK.Size = New System.Drawing.Size(80, 21)
        Me.txtClientPortSDK.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chk_dtgl)
        Me.GroupBox2.Controls.Add(Me.chk_fkgl)
        Me.GroupBox2.Controls.Add(Me.chk_ssjk)
        Me.GroupBox2.Controls.Add(Me.chkEnableGroundFloor)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 172)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 80)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "功能模块"
        '
        'chk_dtgl
        '
        Me.chk_dtgl.AutoSize = True
        Me.chk_dtgl.Location = New System.Drawing.Point(15, 22)
        Me.chk_dtgl.Name = "chk_dtgl"
        Me.chk_dtgl.Size = New System.Drawing.Size(72, 16)
        Me.chk_dtgl.TabIndex = 0
        Me.chk_dtgl.Text = "电梯管理"
        Me.chk_dtgl.UseVisualStyleBackColor = True
        '
        'chk_fkgl
        '
        Me.chk_fkgl.AutoSize = True
        Me.chk_fkgl.Location = New System.Drawing.Point(125, 22)
        Me.chk_fkgl.Name = "chk_fkgl"
        Me.chk_fkgl.Size = New System.Drawing.Size(72, 16)
        Me.chk_fkgl.TabIndex = 1
        Me.chk_fkgl.Text = "访客管理"
        Me.chk_fkgl.UseVisualStyleBackColor = True
        '
        'chk_ssjk
        '
        Me.chk_ssjk.AutoSize = True
        Me.chk_ssjk.Location = New System.Drawing.Point(235, 22)
        Me.chk_ssjk.Name = "chk_ssjk"
        Me.chk_ssjk.Size = New System.Drawing.Size(72, 16)
        Me.chk_ssjk.TabIndex = 2
        Me.chk_ssjk.Text = "实时监控"
        Me.chk_ssjk.UseVisualStyleBackColor = True
        '
        'chkEnableGroundFloor
        '
        Me.chkEnableGroundFloor.AutoSize = True
        Me.chkEnableGroundFloor.Location = New System.Drawing.Point(15, 50)
        Me.chkEnableGroundFloor.Name = "chkEnableGroundFloor"
        Me.chkEnableGroundFloor.Size = New System.Drawing.Size(168, 16)
        Me.chkEnableGroundFloor.TabIndex = 3
        Me.chkEnableGroundFloor.Text = "电梯楼层从0层(底楼)开始"
        Me.chkEnableGroundFloor.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(20, 262)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(161, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "修改后重新启动软件才能生效"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(80, 288)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(105, 29)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(210, 288)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(105, 29)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frm_Option
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(392, 334)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Option"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "选项"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkListenIPMode As System.Windows.Forms.CheckBox
    Friend WithEvents txtListenIP As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtListenPort As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtClientPortSDK As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_dtgl As System.Windows.Forms.CheckBox
    Friend WithEvents chk_fkgl As System.Windows.Forms.CheckBox
    Friend WithEvents chk_ssjk As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableGroundFloor As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
