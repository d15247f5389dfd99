<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Roles_Add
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
        Me.txt_RoleID = New System.Windows.Forms.TextBox()
        Me.txt_Name = New System.Windows.Forms.TextBox()
        Me.txt_Note = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.RolesModuleAccessionControl1 = New Solledex.RolesModuleAccessionControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.RoleTerminalDepartmentAccessionControl1 = New Solledex.RoleTerminalDepartmentAccessionControl()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "编号"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(165, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "名称"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "备注"
        '
        'txt_RoleID
        '
        Me.txt_RoleID.Location = New System.Drawing.Point(55, 14)
        Me.txt_RoleID.MaxLength = 9
        Me.txt_RoleID.Name = "txt_RoleID"
        Me.txt_RoleID.Size = New System.Drawing.Size(90, 21)
        Me.txt_RoleID.TabIndex = 1
        '
        'txt_Name
        '
        Me.txt_Name.Location = New System.Drawing.Point(205, 14)
        Me.txt_Name.MaxLength = 50
        Me.txt_Name.Name = "txt_Name"
        Me.txt_Name.Size = New System.Drawing.Size(265, 21)
        Me.txt_Name.TabIndex = 3
        '
        'txt_Note
        '
        Me.txt_Note.Location = New System.Drawing.Point(55, 46)
        Me.txt_Note.MaxLength = 200
        Me.txt_Note.Name = "txt_Note"
        Me.txt_Note.Size = New System.Drawing.Size(415, 21)
        Me.txt_Note.TabIndex = 5
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 80)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(476, 450)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.RolesModuleAccessionControl1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(468, 424)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "模块权限"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'RolesModuleAccessionControl1
        '
        Me.RolesModuleAccessionControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RolesModuleAccessionControl1.Location = New System.Drawing.Point(0, 0)
        Me.RolesModuleAccessionControl1.Name = "RolesModuleAccessionControl1"
        Me.RolesModuleAccessionControl1.Size = New System.Drawing.Size(468, 424)
        Me.RolesModuleAccessionControl1.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.RoleTerminalDepartmentAccessionControl1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(468, 424)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "数据范围"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'RoleTerminalDepartmentAccessionControl1
        '
        Me.RoleTerminalDepartmentAccessionControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RoleTerminalDepartmentAccessionControl1.Location = New System.Drawing.Point(0, 0)
        Me.RoleTerminalDepartmentAccessionControl1.Name = "RoleTerminalDepartmentAccessionControl1"
        Me.RoleTerminalDepartmentAccessionControl1.Size = New System.Drawing.Size(468, 424)
        Me.RoleTerminalDepartmentAccessionControl1.TabIndex = 0
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(140, 540)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(90, 29)
        Me.btn_OK.TabIndex = 7
        Me.btn_OK.Text = "确定"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(270, 540)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(90, 29)
        Me.btn_Cancel.TabIndex = 8
        Me.btn_Cancel.Text = "取消"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'frm_Roles_Add
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(500, 580)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txt_Note)
        Me.Controls.Add(Me.txt_Name)
        Me.Controls.Add(Me.txt_RoleID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Roles_Add"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "角色"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_RoleID As System.Windows.Forms.TextBox
    Friend WithEvents txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents txt_Note As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents RolesModuleAccessionControl1 As Solledex.RolesModuleAccessionControl
    Friend WithEvents RoleTerminalDepartmentAccessionControl1 As Solledex.RoleTerminalDepartmentAccessionControl
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
End Class
