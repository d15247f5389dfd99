<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_PasswordConfig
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_OK_Logon = New System.Windows.Forms.Button()
        Me.btn_Cancel_Logon = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Tab_WebLogon = New System.Windows.Forms.TabPage()
        Me.lbl_Tip_WebLogon = New System.Windows.Forms.Label()
        Me.txt_PasswordLogon_User = New System.Windows.Forms.TextBox()
        Me.txt_PasswordLogon_Operator = New System.Windows.Forms.TextBox()
        Me.txt_PasswordLogon_Admin = New System.Windows.Forms.TextBox()
        Me.txt_UserNameLogon_User = New System.Windows.Forms.TextBox()
        Me.txt_UserNameLogon_Operator = New System.Windows.Forms.TextBox()
        Me.txt_UserNameLogon_Admin = New System.Windows.Forms.TextBox()
        Me.lbl_PasswordLogon_User = New System.Windows.Forms.Label()
        Me.lbl_UserNameLogon_User = New System.Windows.Forms.Label()
        Me.lbl_PasswordLogon_Operator = New System.Windows.Forms.Label()
        Me.lbl_UserNameLogon_Operator = New System.Windows.Forms.Label()
        Me.lbl_PasswordLogon_Admin = New System.Windows.Forms.Label()
        Me.lbl_UserNameLogon_Admin = New System.Windows.Forms.Label()
        Me.Tab_AccessPassword = New System.Windows.Forms.TabPage()
        Me.lbl_Tip_AccessPassword = New System.Windows.Forms.Label()
        Me.btn_Cancel_Access = New System.Windows.Forms.Button()
        Me.btn_OK_Access = New System.Windows.Forms.Button()
        Me.txt_AccessPassword_Common = New System.Windows.Forms.TextBox()
        Me.txt_AccessPassword_Admin = New System.Windows.Forms.TextBox()
        Me.lbl_AccessPassword_Common = New System.Windows.Forms.Label()
        Me.lbl_AccessPassword_Admin = New System.Windows.Forms.Label()
        Me.pnl_AdminAccess = New System.Windows.Forms.Panel()
        Me.TabControl1.SuspendLayout()
        Me.Tab_WebLogon.SuspendLayout()
        Me.Tab_AccessPassword.SuspendLayout()
        Me.pnl_AdminAccess.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_OK_Logon
        '
        Me.btn_OK_Logon.Location = New System.Drawing.Point(248, 205)
        Me.btn_OK_Logon.Name = "btn_OK_Logon"
        Me.btn_OK_Logon.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK_Logon.TabIndex = 0
        Me.btn_OK_Logon.Text = "确定"
        Me.btn_OK_Logon.UseVisualStyleBackColor = True
        '
        'btn_Cancel_Logon
        '
        Me.btn_Cancel_Logon.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel_Logon.Location = New System.Drawing.Point(329, 205)
        Me.btn_Cancel_Logon.Name = "btn_Cancel_Logon"
        Me.btn_Cancel_Logon.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel_Logon.TabIndex = 0
        Me.btn_Cancel_Logon.Text = "取消"
        Me.btn_Cancel_Logon.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab_WebLogon)
        Me.TabControl1.Controls.Add(Me.Tab_AccessPassword)
        Me.TabControl1.Location = New System.Drawing.Point(12, 9)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(449, 257)
        Me.TabControl1.TabIndex = 3
        '
        'Tab_WebLogon
        '
        Me.Tab_WebLogon.Controls.Add(Me.lbl_Tip_WebLogon)
        Me.Tab_WebLogon.Controls.Add(Me.txt_PasswordLogon_User)
        Me.Tab_WebLogon.Controls.Add(Me.btn_Cancel_Logon)
        Me.Tab_WebLogon.Controls.Add(Me.btn_OK_Logon)
        Me.Tab_WebLogon.Controls.Add(Me.txt_PasswordLogon_Operator)
        Me.Tab_WebLogon.Controls.Add(Me.txt_PasswordLogon_Admin)
        Me.Tab_WebLogon.Controls.Add(Me.txt_UserNameLogon_User)
        Me.Tab_WebLogon.Controls.Add(Me.txt_UserNameLogon_Operator)
        Me.Tab_WebLogon.Controls.Add(Me.txt_UserNameLogon_Admin)
        Me.Tab_WebLogon.Controls.Add(Me.lbl_PasswordLogon_User)
        Me.Tab_WebLogon.Controls.Add(Me.lbl_UserNameLogon_User)
        Me.Tab_WebLogon.Controls.Add(Me.lbl_PasswordLogon_Operator)
        Me.Tab_WebLogon.Controls.Add(Me.lbl_UserNameLogon_Operator)
        Me.Tab_WebLogon.Controls.Add(Me.lbl_PasswordLogon_Admin)
        Me.Tab_WebLogon.Controls.Add(Me.lbl_UserNameLogon_Admin)
        Me.Tab_WebLogon.Location = New System.Drawing.Point(4, 21)
        Me.Tab_WebLogon.Name = "Tab_WebLogon"
        Me.Tab_WebLogon.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_WebLogon.Size = New System.Drawing.Size(441, 232)
        Me.Tab_WebLogon.TabIndex = 0
        Me.Tab_WebLogon.Text = "Web Logon"
        Me.Tab_WebLogon.UseVisualStyleBackColor = True
        '
        'lbl_Tip_WebLogon
        '
        Me.lbl_Tip_WebLogon.Location = New System.Drawing.Point(6, 200)
        Me.lbl_Tip_WebLogon.Name = "lbl_Tip_WebLogon"
        Me.lbl_Tip_WebLogon.Size = New System.Drawing.Size(236, 37)
        Me.lbl_Tip_WebLogon.TabIndex = 2
        Me.lbl_Tip_WebLogon.Text = "Tip"
        Me.lbl_Tip_WebLogon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_PasswordLogon_User
        '
        Me.txt_PasswordLogon_User.Location = New System.Drawing.Point(248, 168)
        Me.txt_PasswordLogon_User.MaxLength = 35
        Me.txt_PasswordLogon_User.Name = "txt_PasswordLogon_User"
        Me.txt_PasswordLogon_User.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_PasswordLogon_User.Size = New System.Drawing.Size(134, 21)
        Me.txt_PasswordLogon_User.TabIndex = 1
        '
        'txt_PasswordLogon_Operator
        '
        Me.txt_PasswordLogon_Operator.Location = New System.Drawing.Point(248, 107)
        Me.txt_PasswordLogon_Operator.MaxLength = 35
        Me.txt_PasswordLogon_Operator.Name = "txt_PasswordLogon_Operator"
        Me.txt_PasswordLogon_Operator.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_PasswordLogon_Operator.Size = New System.Drawing.Size(134, 21)
        Me.txt_PasswordLogon_Operator.TabIndex = 1
        '
        'txt_PasswordLogon_Admin
        '
        Me.txt_PasswordLogon_Admin.Location = New System.Drawing.Point(248, 43)
        Me.txt_PasswordLogon_Admin.MaxLength = 35
        Me.txt_PasswordLogon_Admin.Name = "txt_PasswordLogon_Admin"
        Me.txt_PasswordLogon_Admin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_PasswordLogon_Admin.Size = New System.Drawing.Size(134, 21)
        Me.txt_PasswordLogon_Admin.TabIndex = 1
        '
        'txt_UserNameLogon_User
        '
        Me.txt_UserNameLogon_User.Location = New System.Drawing.Point(248, 141)
        Me.txt_UserNameLogon_User.MaxLength = 47
        Me.txt_UserNameLogon_User.Name = "txt_UserNameLogon_User"
        Me.txt_UserNameLogon_User.Size = New System.Drawing.Size(134, 21)
        Me.txt_UserNameLogon_User.TabIndex = 1
        '
        'txt_UserNameLogon_Operator
        '
        Me.txt_UserNameLogon_Operator.Location = New System.Drawing.Point(248, 80)
        Me.txt_UserNameLogon_Operator.MaxLength = 47
        Me.txt_UserNameLogon_Operator.Name = "txt_UserNameLogon_Operator"
        Me.txt_UserNameLogon_Operator.Size = New System.Drawing.Size(134, 21)
        Me.txt_UserNameLogon_Operator.TabIndex = 1
        '
        'txt_UserNameLogon_Admin
        '
        Me.txt_UserNameLogon_Admin.Location = New System.Drawing.Point(248, 16)
        Me.txt_UserNameLogon_Admin.MaxLength = 47
        Me.txt_UserNameLogon_Admin.Name = "txt_UserNameLogon_Admin"
        Me.txt_UserNameLogon_Admin.Size = New System.Drawing.Size(134, 21)
        Me.txt_UserNameLogon_Admin.TabIndex = 1
        '
        'lbl_PasswordLogon_User
        '
        Me.lbl_PasswordLogon_User.Location = New System.Drawing.Point(42, 171)
        Me.lbl_PasswordLogon_User.Name = "lbl_PasswordLogon_User"
        Me.lbl_PasswordLogon_User.Size = New System.Drawing.Size(200, 12)
        Me.lbl_PasswordLogon_User.TabIndex = 0
        Me.lbl_PasswordLogon_User.Text = "User Web Logon Password"
        Me.lbl_PasswordLogon_User.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_UserNameLogon_User
        '
        Me.lbl_UserNameLogon_User.Location = New System.Drawing.Point(42, 146)
        Me.lbl_UserNameLogon_User.Name = "lbl_UserNameLogon_User"
        Me.lbl_UserNameLogon_User.Size = New System.Drawing.Size(200, 12)
        Me.lbl_UserNameLogon_User.TabIndex = 0
        Me.lbl_UserNameLogon_User.Text = "User Web Logon User Name "
        Me.lbl_UserNameLogon_User.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_PasswordLogon_Operator
        '
        Me.lbl_PasswordLogon_Operator.Location = New System.Drawing.Point(42, 111)
        Me.lbl_PasswordLogon_Operator.Name = "lbl_PasswordLogon_Operator"
        Me.lbl_PasswordLogon_Operator.Size = New System.Drawing.Size(200, 12)
        Me.lbl_PasswordLogon_Operator.TabIndex = 0
        Me.lbl_PasswordLogon_Operator.Text = "Operator Web Logon Password"
        Me.lbl_PasswordLogon_Operator.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_UserNameLogon_Operator
        '
        Me.lbl_UserNameLogon_Operator.Location = New System.Drawing.Point(42, 86)
        Me.lbl_UserNameLogon_Operator.Name = "lbl_UserNameLogon_Operator"
        Me.lbl_UserNameLogon_Operator.Size = New System.Drawing.Size(200, 12)
        Me.lbl_UserNameLogon_Operator.TabIndex = 0
        Me.lbl_UserNameLogon_Operator.Text = "Operator Web Logon UserName"
        Me.lbl_UserNameLogon_Operator.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_PasswordLogon_Admin
        '
        Me.lbl_PasswordLogon_Admin.Location = New System.Drawing.Point(42, 46)
        Me.lbl_PasswordLogon_Admin.Name = "lbl_PasswordLogon_Admin"
        Me.lbl_PasswordLogon_Admin.Size = New System.Drawing.Size(200, 12)
        Me.lbl_PasswordLogon_Admin.TabIndex = 0
        Me.lbl_PasswordLogon_Admin.Text = "Administrator Web Logon Password"
        Me.lbl_PasswordLogon_Admin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_UserNameLogon_Admin
        '
        Me.lbl_UserNameLogon_Admin.Location = New System.Drawing.Point(42, 21)
        Me.lbl_UserNameLogon_Admin.Name = "lbl_UserNameLogon_Admin"
        Me.lbl_UserNameLogon_Admin.Size = New System.Drawing.Size(200, 12)
        Me.lbl_UserNameLogon_Admin.TabIndex = 0
        Me.lbl_UserNameLogon_Admin.Text = "Administrator Web Logon UserName"
        Me.lbl_UserNameLogon_Admin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Tab_AccessPassword
        '
        Me.Tab_AccessPassword.Controls.Add(Me.pnl_AdminAccess)
        Me.Tab_AccessPassword.Controls.Add(Me.lbl_Tip_AccessPassword)
        Me.Tab_AccessPassword.Controls.Add(Me.btn_Cancel_Access)
        Me.Tab_AccessPassword.Controls.Add(Me.btn_OK_Access)
        Me.Tab_AccessPassword.Controls.Add(Me.txt_AccessPassword_Common)
        Me.Tab_AccessPassword.Controls.Add(Me.lbl_AccessPassword_Common)
        Me.Tab_AccessPassword.Location = New System.Drawing.Point(4, 21)
        Me.Tab_AccessPassword.Name = "Tab_AccessPassword"
        Me.Tab_AccessPassword.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_AccessPassword.Size = New System.Drawing.Size(441, 232)
        Me.Tab_AccessPassword.TabIndex = 1
        Me.Tab_AccessPassword.Text = "Access Password"
        Me.Tab_AccessPassword.UseVisualStyleBackColor = True
        '
        'lbl_Tip_AccessPassword
        '
        Me.lbl_Tip_AccessPassword.Location = New System.Drawing.Point(8, 186)
        Me.lbl_Tip_AccessPassword.Name = "lbl_Tip_AccessPassword"
        Me.lbl_Tip_AccessPassword.Size = New System.Drawing.Size(222, 37)
        Me.lbl_Tip_AccessPassword.TabIndex = 5
        Me.lbl_Tip_AccessPassword.Text = "Tip"
        Me.lbl_Tip_AccessPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_Cancel_Access
        '
        Me.btn_Cancel_Access.Location = New System.Drawing.Point(328, 193)
        Me.btn_Cancel_Access.Name = "btn_Cancel_Access"
        Me.btn_Cancel_Access.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel_Access.TabIndex = 4
        Me.btn_Cancel_Access.Text = "取消"
        Me.btn_Cancel_Access.UseVisualStyleBackColor = True
        '
        'btn_OK_Access
        '
        Me.btn_OK_Access.Location = New System.Drawing.Point(247, 194)
        Me.btn_OK_Access.Name = "btn_OK_Access"
        Me.btn_OK_Access.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK_Access.TabIndex = 4
        Me.btn_OK_Access.Text = "确定"
        Me.btn_OK_Access.UseVisualStyleBackColor = True
        '
        'txt_AccessPassword_Common
        '
        Me.txt_AccessPassword_Common.Location = New System.Drawing.Point(229, 73)
        Me.txt_AccessPassword_Common.MaxLength = 8
        Me.txt_AccessPassword_Common.Name = "txt_AccessPassword_Common"
        Me.txt_AccessPassword_Common.Size = New System.Drawing.Size(128, 21)
        Me.txt_AccessPassword_Common.TabIndex = 1
        '
        'txt_AccessPassword_Admin
        '
        Me.txt_AccessPassword_Admin.Location = New System.Drawing.Point(219, 3)
        Me.txt_AccessPassword_Admin.MaxLength = 8
        Me.txt_AccessPassword_Admin.Name = "txt_AccessPassword_Admin"
        Me.txt_AccessPassword_Admin.Size = New System.Drawing.Size(128, 21)
        Me.txt_AccessPassword_Admin.TabIndex = 1
        '
        'lbl_AccessPassword_Common
        '
        Me.lbl_AccessPassword_Common.Location = New System.Drawing.Point(24, 76)
        Me.lbl_AccessPassword_Common.Name = "lbl_AccessPassword_Common"
        Me.lbl_AccessPassword_Common.Size = New System.Drawing.Size(200, 12)
        Me.lbl_AccessPassword_Common.TabIndex = 0
        Me.lbl_AccessPassword_Common.Text = "Common Password "
        Me.lbl_AccessPassword_Common.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_AccessPassword_Admin
        '
        Me.lbl_AccessPassword_Admin.Location = New System.Drawing.Point(14, 6)
        Me.lbl_AccessPassword_Admin.Name = "lbl_AccessPassword_Admin"
        Me.lbl_AccessPassword_Admin.Size = New System.Drawing.Size(200, 12)
        Me.lbl_AccessPassword_Admin.TabIndex = 0
        Me.lbl_AccessPassword_Admin.Text = "Administrator Password "
        Me.lbl_AccessPassword_Admin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_AdminAccess
        '
        Me.pnl_AdminAccess.Controls.Add(Me.txt_AccessPassword_Admin)
        Me.pnl_AdminAccess.Controls.Add(Me.lbl_AccessPassword_Admin)
        Me.pnl_AdminAccess.Location = New System.Drawing.Point(10, 40)
        Me.pnl_AdminAccess.Name = "pnl_AdminAccess"
        Me.pnl_AdminAccess.Size = New System.Drawing.Size(419, 27)
        Me.pnl_AdminAccess.TabIndex = 6
        '
        'frm_PasswordConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(485, 277)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_PasswordConfig"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "密码设定"
        Me.TabControl1.ResumeLayout(False)
        Me.Tab_WebLogon.ResumeLayout(False)
        Me.Tab_WebLogon.PerformLayout()
        Me.Tab_AccessPassword.ResumeLayout(False)
        Me.Tab_AccessPassword.PerformLayout()
        Me.pnl_AdminAccess.ResumeLayout(False)
        Me.pnl_AdminAccess.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_OK_Logon As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel_Logon As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Tab_WebLogon As System.Windows.Forms.TabPage
    Friend WithEvents Tab_AccessPassword As System.Windows.Forms.TabPage
    Friend WithEvents lbl_PasswordLogon_User As System.Windows.Forms.Label
    Friend WithEvents lbl_UserNameLogon_User As System.Windows.Forms.Label
    Friend WithEvents lbl_PasswordLogon_Operator As System.Windows.Forms.Label
    Friend WithEvents lbl_UserNameLogon_Operator As System.Windows.Forms.Label
    Friend WithEvents lbl_PasswordLogon_Admin As System.Windows.Forms.Label
    Friend WithEvents lbl_UserNameLogon_Admin As System.Windows.Forms.Label
    Friend WithEvents lbl_AccessPassword_Common As System.Windows.Forms.Label
    Friend WithEvents lbl_AccessPassword_Admin As System.Windows.Forms.Label
    Friend WithEvents txt_PasswordLogon_User As System.Windows.Forms.TextBox
    Friend WithEvents txt_PasswordLogon_Operator As System.Windows.Forms.TextBox
    Friend WithEvents txt_PasswordLogon_Admin As System.Windows.Forms.TextBox
    Friend WithEvents txt_UserNameLogon_User As System.Windows.Forms.TextBox
    Friend WithEvents txt_UserNameLogon_Operator As System.Windows.Forms.TextBox
    Friend WithEvents txt_UserNameLogon_Admin As System.Windows.Forms.TextBox
    Friend WithEvents txt_AccessPassword_Common As System.Windows.Forms.TextBox
    Friend WithEvents txt_AccessPassword_Admin As System.Windows.Forms.TextBox
    Friend WithEvents btn_Cancel_Access As System.Windows.Forms.Button
    Friend WithEvents btn_OK_Access As System.Windows.Forms.Button
    Friend WithEvents lbl_Tip_WebLogon As System.Windows.Forms.Label
    Friend WithEvents lbl_Tip_AccessPassword As System.Windows.Forms.Label
    Friend WithEvents pnl_AdminAccess As System.Windows.Forms.Panel
End Class
