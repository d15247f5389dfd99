<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Users_Add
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_UserName = New System.Windows.Forms.TextBox()
        Me.txt_NickName = New System.Windows.Forms.TextBox()
        Me.txt_Password = New System.Windows.Forms.TextBox()
        Me.txt_PasswordConfirm = New System.Windows.Forms.TextBox()
        Me.cbo_Roles = New System.Windows.Forms.ComboBox()
        Me.txt_Note = New System.Windows.Forms.TextBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "用户名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "昵称"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "密码"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "确认密码"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(40, 164)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "角色"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(40, 198)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "备注"
        '
        'txt_UserName
        '
        Me.txt_UserName.Location = New System.Drawing.Point(110, 24)
        Me.txt_UserName.MaxLength = 50
        Me.txt_UserName.Name = "txt_UserName"
        Me.txt_UserName.Size = New System.Drawing.Size(200, 21)
        Me.txt_UserName.TabIndex = 1
        '
        'txt_NickName
        '
        Me.txt_NickName.Location = New System.Drawing.Point(110, 58)
        Me.txt_NickName.MaxLength = 50
        Me.txt_NickName.Name = "txt_NickName"
        Me.txt_NickName.Size = New System.Drawing.Size(200, 21)
        Me.txt_NickName.TabIndex = 3
        '
        'txt_Password
        '
        Me.txt_Password.Location = New System.Drawing.Point(110, 92)
        Me.txt_Password.MaxLength = 20
        Me.txt_Password.Name = "txt_Password"
        Me.txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_Password.Size = New System.Drawing.Size(200, 21)
        Me.txt_Password.TabIndex = 5
        '
        'txt_PasswordConfirm
        '
        Me.txt_PasswordConfirm.Location = New System.Drawing.Point(110, 126)
        Me.txt_PasswordConfirm.MaxLength = 20
        Me.txt_PasswordConfirm.Name = "txt_PasswordConfirm"
        Me.txt_PasswordConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_PasswordConfirm.Size = New System.Drawing.Size(200, 21)
        Me.txt_PasswordConfirm.TabIndex = 7
        '
        'cbo_Roles
        '
        Me.cbo_Roles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Roles.FormattingEnabled = True
        Me.cbo_Roles.Location = New System.Drawing.Point(110, 160)
        Me.cbo_Roles.Name = "cbo_Roles"
        Me.cbo_Roles.Size = New System.Drawing.Size(200, 20)
        Me.cbo_Roles.TabIndex = 9
        '
        'txt_Note
        '
        Me.txt_Note.Location = New System.Drawing.Point(110, 194)
        Me.txt_Note.MaxLength = 200
        Me.txt_Note.Name = "txt_Note"
        Me.txt_Note.Size = New System.Drawing.Size(200, 21)
        Me.txt_Note.TabIndex = 11
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(70, 240)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(90, 29)
        Me.btn_OK.TabIndex = 12
        Me.btn_OK.Text = "确定"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(190, 240)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(90, 29)
        Me.btn_Cancel.TabIndex = 13
        Me.btn_Cancel.Text = "取消"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'frm_Users_Add
        '
        Me.AcceptButton = Me.btn_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(354, 290)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.txt_Note)
        Me.Controls.Add(Me.cbo_Roles)
        Me.Controls.Add(Me.txt_PasswordConfirm)
        Me.Controls.Add(Me.txt_Password)
        Me.Controls.Add(Me.txt_NickName)
        Me.Controls.Add(Me.txt_UserName)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Users_Add"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "用户"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_UserName As System.Windows.Forms.TextBox
    Friend WithEvents txt_NickName As System.Windows.Forms.TextBox
    Friend WithEvents txt_Password As System.Windows.Forms.TextBox
    Friend WithEvents txt_PasswordConfirm As System.Windows.Forms.TextBox
    Friend WithEvents cbo_Roles As System.Windows.Forms.ComboBox
    Friend WithEvents txt_Note As System.Windows.Forms.TextBox
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
End Class
