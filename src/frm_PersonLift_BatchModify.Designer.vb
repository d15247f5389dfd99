<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_PersonLift_BatchModify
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
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.lbl_SelectedPerson = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_FloorAccession = New System.Windows.Forms.Label()
        Me.btn_WriteCard = New System.Windows.Forms.Button()
        Me.btn_ReadCard = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(362, 387)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 0
        Me.btn_OK.Text = "保存"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(443, 387)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 0
        Me.btn_Cancel.Text = "取消"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'lbl_SelectedPerson
        '
        Me.lbl_SelectedPerson.BackColor = System.Drawing.Color.Transparent
        Me.lbl_SelectedPerson.Location = New System.Drawing.Point(2, 1)
        Me.lbl_SelectedPerson.Name = "lbl_SelectedPerson"
        Me.lbl_SelectedPerson.Size = New System.Drawing.Size(146, 18)
        Me.lbl_SelectedPerson.TabIndex = 2
        Me.lbl_SelectedPerson.Text = "人员列表"
        Me.lbl_SelectedPerson.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(4, 22)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(113, 388)
        Me.ListBox1.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(123, 22)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(395, 359)
        Me.Panel1.TabIndex = 3
        '
        'lbl_FloorAccession
        '
        Me.lbl_FloorAccession.BackColor = System.Drawing.Color.Transparent
        Me.lbl_FloorAccession.Location = New System.Drawing.Point(126, 1)
        Me.lbl_FloorAccession.Name = "lbl_FloorAccession"
        Me.lbl_FloorAccession.Size = New System.Drawing.Size(146, 18)
        Me.lbl_FloorAccession.TabIndex = 2
        Me.lbl_FloorAccession.Text = "楼层权限"
        Me.lbl_FloorAccession.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_WriteCard
        '
        Me.btn_WriteCard.Location = New System.Drawing.Point(204, 387)
        Me.btn_WriteCard.Name = "btn_WriteCard"
        Me.btn_WriteCard.Size = New System.Drawing.Size(75, 23)
        Me.btn_WriteCard.TabIndex = 5
        Me.btn_WriteCard.Text = "写卡"
        Me.btn_WriteCard.UseVisualStyleBackColor = True
        '
        'btn_ReadCard
        '
        Me.btn_ReadCard.Location = New System.Drawing.Point(123, 387)
        Me.btn_ReadCard.Name = "btn_ReadCard"
        Me.btn_ReadCard.Size = New System.Drawing.Size(75, 23)
        Me.btn_ReadCard.TabIndex = 4
        Me.btn_ReadCard.Text = "读卡"
        Me.btn_ReadCard.UseVisualStyleBackColor = True
        '
        'frm_PersonLift_BatchModify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(530, 419)
        Me.Controls.Add(Me.btn_WriteCard)
        Me.Controls.Add(Me.btn_ReadCard)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lbl_FloorAccession)
        Me.Controls.Add(Me.lbl_SelectedPerson)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_PersonLift_BatchModify"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "批量修改"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents lbl_SelectedPerson As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_FloorAccession As System.Windows.Forms.Label
    Friend WithEvents btn_WriteCard As System.Windows.Forms.Button
    Friend WithEvents btn_ReadCard As System.Windows.Forms.Button
End Class
