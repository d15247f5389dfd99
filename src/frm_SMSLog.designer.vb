<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SMSLog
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_Delete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Refresh = New System.Windows.Forms.ToolStripButton()
        Me.btn_Find = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_ShowDetail = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_Print = New System.Windows.Forms.ToolStripButton()
        Me.btn_Export = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn_Query = New System.Windows.Forms.Button()
        Me.lbl_To = New System.Windows.Forms.Label()
        Me.lbl_From = New System.Windows.Forms.Label()
        Me.dtp_To = New System.Windows.Forms.DateTimePicker()
        Me.dtp_From = New System.Windows.Forms.DateTimePicker()
        Me.chk_Date = New System.Windows.Forms.CheckBox()
        Me.pnlData = New System.Windows.Forms.Panel()
        Me.chkIsSuccess = New System.Windows.Forms.CheckBox()
        Me.radSuccess = New System.Windows.Forms.RadioButton()
        Me.radFail = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Delete, Me.ToolStripSeparator1, Me.btn_Refresh, Me.btn_Find, Me.ToolStripSeparator4, Me.btn_ShowDetail, Me.ToolStripSeparator3, Me.btn_Print, Me.btn_Export})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(753, 40)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Tag = "109"
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btn_Delete
        '
        Me.btn_Delete.Image = My.Resources.Resources.del
        Me.btn_Delete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Delete.Name = "btn_Delete"
        Me.btn_Delete.Size = New System.Drawing.Size(33, 37)
        Me.btn_Delete.Text = "删除"
        Me.btn_Delete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 40)
        '
        'btn_Refresh
        '
        Me.btn_Refresh.Image = My.Resources.Resources.refresh
        Me.btn_Refresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Refresh.Name = "btn_Refresh"
        Me.btn_Refresh.Size = New System.Drawing.Size(33, 37)
        Me.btn_Refresh.Text = "刷新"
        Me.btn_Refresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btn_Find
        '
        Me.btn_Find.Image = My.Resources.Resources.find
        Me.btn_Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Find.Name = "btn_Find"
        Me.btn_Find.Size = New System.Drawing.Size(33, 37)
        Me.btn_Find.Text = "查找"
        Me.btn_Find.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 40)
        '
        'btn_ShowDetail
        '
        Me.btn_ShowDetail.Image = My.Resources.Resources.add
        Me.btn_ShowDetail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_ShowDetail.Name = "btn_ShowDetail"
        Me.btn_ShowDetail.Size = New System.Drawing.Size(45, 37)
        Me.btn_ShowDetail.Text = "Detail"
        Me.btn_ShowDetail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btn_ShowDetail.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 40)
        Me.ToolStripSeparator3.Visible = False
        '
        'btn_Print
        '
        Me.btn_Print.Image = My.Resources.Resources.printer
        Me.btn_Print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Print.Name = "btn_Print"
        Me.btn_Print.Size = New System.Drawing.Size(33, 37)
        Me.btn_Print.Text = "打印"
        Me.btn_Print.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btn_Export
        '
        Me.btn_Export.Image = My.Resources.Resources.excel
        Me.btn_Export.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Export.Name = "btn_Export"
        Me.btn_Export.Size = New System.Drawing.Size(33, 37)
        Me.btn_Export.Text = "导出"
        Me.btn_Export.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.radFail)
        Me.Panel1.Controls.Add(Me.radSuccess)
        Me.Panel1.Controls.Add(Me.chkIsSuccess)
        Me.Panel1.Controls.Add(Me.btn_Query)
        Me.Panel1.Controls.Add(Me.lbl_To)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.lbl_From)
        Me.Panel1.Controls.Add(Me.dtp_To)
        Me.Panel1.Controls.Add(Me.dtp_From)
        Me.Panel1.Controls.Add(Me.chk_Date)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(753, 61)
        Me.Panel1.TabIndex = 5
        '
        'btn_Query
        '
        Me.btn_Query.Location = New System.Drawing.Point(534, 8)
        Me.btn_Query.Name = "btn_Query"
        Me.btn_Query.Size = New System.Drawing.Size(75, 23)
        Me.btn_Query.TabIndex = 4
        Me.btn_Query.Text = "查询"
        Me.btn_Query.UseVisualStyleBackColor = True
        '
        'lbl_To
        '
        Me.lbl_To.Location = New System.Drawing.Point(244, 13)
        Me.lbl_To.Name = "lbl_To"
        Me.lbl_To.Size = New System.Drawing.Size(80, 12)
        Me.lbl_To.TabIndex = 3
        Me.lbl_To.Text = "到"
        Me.lbl_To.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_From
        '
        Me.lbl_From.Location = New System.Drawing.Point(32, 13)
        Me.lbl_From.Name = "lbl_From"
        Me.lbl_From.Size = New System.Drawing.Size(80, 12)
        Me.lbl_From.TabIndex = 3
        Me.lbl_From.Text = "从"
        Me.lbl_From.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtp_To
        '
        Me.dtp_To.CustomFormat = "yyyy-MM-dd"
        Me.dtp_To.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_To.Location = New System.Drawing.Point(327, 8)
        Me.dtp_To.Name = "dtp_To"
        Me.dtp_To.Size = New System.Drawing.Size(127, 21)
        Me.dtp_To.TabIndex = 2
        '
        'dtp_From
        '
        Me.dtp_From.CustomFormat = "yyyy-MM-dd"
        Me.dtp_From.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_From.Location = New System.Drawing.Point(116, 8)
        Me.dtp_From.Name = "dtp_From"
        Me.dtp_From.Size = New System.Drawing.Size(127, 21)
        Me.dtp_From.TabIndex = 1
        '
        'chk_Date
        '
        Me.chk_Date.AutoSize = True
        Me.chk_Date.Location = New System.Drawing.Point(16, 12)
        Me.chk_Date.Name = "chk_Date"
        Me.chk_Date.Size = New System.Drawing.Size(15, 14)
        Me.chk_Date.TabIndex = 0
        Me.chk_Date.UseVisualStyleBackColor = True
        '
        'pnlData
        '
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 101)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(753, 381)
        Me.pnlData.TabIndex = 6
        '
        'chkIsSuccess
        '
        Me.chkIsSuccess.AutoSize = True
        Me.chkIsSuccess.Location = New System.Drawing.Point(16, 41)
        Me.chkIsSuccess.Name = "chkIsSuccess"
        Me.chkIsSuccess.Size = New System.Drawing.Size(15, 14)
        Me.chkIsSuccess.TabIndex = 5
        Me.chkIsSuccess.UseVisualStyleBackColor = True
        '
        'radSuccess
        '
        Me.radSuccess.AutoSize = True
        Me.radSuccess.Checked = True
        Me.radSuccess.Enabled = False
        Me.radSuccess.Location = New System.Drawing.Point(116, 40)
        Me.radSuccess.Name = "radSuccess"
        Me.radSuccess.Size = New System.Drawing.Size(47, 16)
        Me.radSuccess.TabIndex = 6
        Me.radSuccess.TabStop = True
        Me.radSuccess.Text = "成功"
        Me.radSuccess.UseVisualStyleBackColor = True
        '
        'radFail
        '
        Me.radFail.AutoSize = True
        Me.radFail.Enabled = False
        Me.radFail.Location = New System.Drawing.Point(196, 40)
        Me.radFail.Name = "radFail"
        Me.radFail.Size = New System.Drawing.Size(47, 16)
        Me.radFail.TabIndex = 6
        Me.radFail.Text = "失败"
        Me.radFail.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(52, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "是否成功"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frm_SMSLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 482)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "frm_SMSLog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Tag = "717"
        Me.Text = "发送日志"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_Delete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_Refresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Find As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_Print As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_Export As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_ShowDetail As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbl_To As System.Windows.Forms.Label
    Friend WithEvents lbl_From As System.Windows.Forms.Label
    Friend WithEvents dtp_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk_Date As CheckBox
    Friend WithEvents btn_Query As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents pnlData As Panel
    Friend WithEvents radFail As RadioButton
    Friend WithEvents radSuccess As RadioButton
    Friend WithEvents chkIsSuccess As CheckBox
    Friend WithEvents Label1 As Label
End Class
