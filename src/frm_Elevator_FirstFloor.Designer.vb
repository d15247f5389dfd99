<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Elevator_FirstFloor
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.nud_StartFloor = New System.Windows.Forms.NumericUpDown()
        Me.lblStartFloor = New System.Windows.Forms.Label()
        CType(Me.nud_StartFloor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(115, 141)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(196, 141)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'nud_StartFloor
        '
        Me.nud_StartFloor.Location = New System.Drawing.Point(42, 64)
        Me.nud_StartFloor.Name = "nud_StartFloor"
        Me.nud_StartFloor.Size = New System.Drawing.Size(100, 21)
        Me.nud_StartFloor.TabIndex = 2
        '
        'lblStartFloor
        '
        Me.lblStartFloor.AutoSize = True
        Me.lblStartFloor.BackColor = System.Drawing.Color.Transparent
        Me.lblStartFloor.Location = New System.Drawing.Point(21, 30)
        Me.lblStartFloor.Name = "lblStartFloor"
        Me.lblStartFloor.Size = New System.Drawing.Size(107, 12)
        Me.lblStartFloor.TabIndex = 3
        Me.lblStartFloor.Text = "电梯最底层的楼层号"
        '
        'frm_Elevator_FirstFloor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(292, 177)
        Me.Controls.Add(Me.lblStartFloor)
        Me.Controls.Add(Me.nud_StartFloor)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Elevator_FirstFloor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "设置首层"
        CType(Me.nud_StartFloor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents nud_StartFloor As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblStartFloor As System.Windows.Forms.Label
End Class
