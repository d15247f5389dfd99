<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFind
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
        Me.btn_Find = New System.Windows.Forms.Button()
        Me.cbo_Name = New System.Windows.Forms.ComboBox()
        Me.txt_value = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_Item = New System.Windows.Forms.Label()
        Me.lbl_Value = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btn_Find
        '
        Me.btn_Find.Location = New System.Drawing.Point(363, 41)
        Me.btn_Find.Name = "btn_Find"
        Me.btn_Find.Size = New System.Drawing.Size(75, 23)
        Me.btn_Find.TabIndex = 0
        Me.btn_Find.Text = "查找"
        Me.btn_Find.UseVisualStyleBackColor = True
        '
        'cbo_Name
        '
        Me.cbo_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Name.FormattingEnabled = True
        Me.cbo_Name.Location = New System.Drawing.Point(48, 43)
        Me.cbo_Name.Name = "cbo_Name"
        Me.cbo_Name.Size = New System.Drawing.Size(121, 20)
        Me.cbo_Name.TabIndex = 1
        '
        'txt_value
        '
        Me.txt_value.Location = New System.Drawing.Point(223, 43)
        Me.txt_value.Name = "txt_value"
        Me.txt_value.Size = New System.Drawing.Size(100, 21)
        Me.txt_value.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(193, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "="
        '
        'lbl_Item
        '
        Me.lbl_Item.AutoSize = True
        Me.lbl_Item.Location = New System.Drawing.Point(46, 28)
        Me.lbl_Item.Name = "lbl_Item"
        Me.lbl_Item.Size = New System.Drawing.Size(17, 12)
        Me.lbl_Item.TabIndex = 3
        Me.lbl_Item.Text = "项"
        '
        'lbl_Value
        '
        Me.lbl_Value.AutoSize = True
        Me.lbl_Value.Location = New System.Drawing.Point(226, 28)
        Me.lbl_Value.Name = "lbl_Value"
        Me.lbl_Value.Size = New System.Drawing.Size(17, 12)
        Me.lbl_Value.TabIndex = 3
        Me.lbl_Value.Text = "值"
        '
        'frmFind
        '
        Me.AcceptButton = Me.btn_Find
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 98)
        Me.Controls.Add(Me.lbl_Value)
        Me.Controls.Add(Me.lbl_Item)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_value)
        Me.Controls.Add(Me.cbo_Name)
        Me.Controls.Add(Me.btn_Find)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFind"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "查找"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_Find As System.Windows.Forms.Button
    Friend WithEvents cbo_Name As System.Windows.Forms.ComboBox
    Friend WithEvents txt_value As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Item As System.Windows.Forms.Label
    Friend WithEvents lbl_Value As System.Windows.Forms.Label
End Class
