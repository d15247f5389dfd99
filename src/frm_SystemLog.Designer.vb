<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SystemLog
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.txt_Detail = New System.Windows.Forms.TextBox()
        Me.lbl_Detail = New System.Windows.Forms.Label()
        Me.txt_Action = New System.Windows.Forms.TextBox()
        Me.lbl_Action = New System.Windows.Forms.Label()
        Me.txt_Time = New System.Windows.Forms.TextBox()
        Me.lbl_Time = New System.Windows.Forms.Label()
        Me.txt_Date = New System.Windows.Forms.TextBox()
        Me.lbl_Date = New System.Windows.Forms.Label()
        Me.txt_ClientIP = New System.Windows.Forms.TextBox()
        Me.lbl_ClientIP = New System.Windows.Forms.Label()
        Me.txt_UserName = New System.Windows.Forms.TextBox()
        Me.lbl_UserName = New System.Windows.Forms.Label()
        Me.lbl_Description = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn_Query = New System.Windows.Forms.Button()
        Me.lbl_To = New System.Windows.Forms.Label()
        Me.lbl_From = New System.Windows.Forms.Label()
        Me.dtp_To = New System.Windows.Forms.DateTimePicker()
        Me.dtp_From = New System.Windows.Forms.DateTimePicker()
        Me.chk_Date = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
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
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 114)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.txt_Detail)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lbl_Detail)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txt_Action)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lbl_Action)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txt_Time)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lbl_Time)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txt_Date)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lbl_Date)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txt_ClientIP)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lbl_ClientIP)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txt_UserName)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lbl_UserName)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lbl_Description)
        Me.SplitContainer1.Size = New System.Drawing.Size(559, 339)
        Me.SplitContainer1.SplitterDistance = 363
        Me.SplitContainer1.TabIndex = 4
        '
        'txt_Detail
        '
        Me.txt_Detail.BackColor = System.Drawing.Color.White
        Me.txt_Detail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Detail.Location = New System.Drawing.Point(0, 315)
        Me.txt_Detail.Multiline = True
        Me.txt_Detail.Name = "txt_Detail"
        Me.txt_Detail.ReadOnly = True
        Me.txt_Detail.Size = New System.Drawing.Size(192, 24)
        Me.txt_Detail.TabIndex = 1
        Me.txt_Detail.Text = "Detail"
        '
        'lbl_Detail
        '
        Me.lbl_Detail.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Detail.Location = New System.Drawing.Point(0, 285)
        Me.lbl_Detail.Name = "lbl_Detail"
        Me.lbl_Detail.Size = New System.Drawing.Size(192, 30)
        Me.lbl_Detail.TabIndex = 0
        Me.lbl_Detail.Text = "Detail"
        Me.lbl_Detail.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txt_Action
        '
        Me.txt_Action.BackColor = System.Drawing.Color.White
        Me.txt_Action.Dock = System.Windows.Forms.DockStyle.Top
        Me.txt_Action.Location = New System.Drawing.Point(0, 264)
        Me.txt_Action.Name = "txt_Action"
        Me.txt_Action.ReadOnly = True
        Me.txt_Action.Size = New System.Drawing.Size(192, 21)
        Me.txt_Action.TabIndex = 1
        Me.txt_Action.Text = "Action"
        '
        'lbl_Action
        '
        Me.lbl_Action.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Action.Location = New System.Drawing.Point(0, 234)
        Me.lbl_Action.Name = "lbl_Action"
        Me.lbl_Action.Size = New System.Drawing.Size(192, 30)
        Me.lbl_Action.TabIndex = 0
        Me.lbl_Action.Text = "Action"
        Me.lbl_Action.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txt_Time
        '
        Me.txt_Time.BackColor = System.Drawing.Color.White
        Me.txt_Time.Dock = System.Windows.Forms.DockStyle.Top
        Me.txt_Time.Location = New System.Drawing.Point(0, 213)
        Me.txt_Time.Name = "txt_Time"
        Me.txt_Time.ReadOnly = True
        Me.txt_Time.Size = New System.Drawing.Size(192, 21)
        Me.txt_Time.TabIndex = 1
        Me.txt_Time.Text = "Time"
        '
        'lbl_Time
        '
        Me.lbl_Time.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Time.Location = New System.Drawing.Point(0, 183)
        Me.lbl_Time.Name = "lbl_Time"
        Me.lbl_Time.Size = New System.Drawing.Size(192, 30)
        Me.lbl_Time.TabIndex = 0
        Me.lbl_Time.Text = "Time"
        Me.lbl_Time.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txt_Date
        '
        Me.txt_Date.BackColor = System.Drawing.Color.White
        Me.txt_Date.Dock = System.Windows.Forms.DockStyle.Top
        Me.txt_Date.Location = New System.Drawing.Point(0, 162)
        Me.txt_Date.Name = "txt_Date"
        Me.txt_Date.ReadOnly = True
        Me.txt_Date.Size = New System.Drawing.Size(192, 21)
        Me.txt_Date.TabIndex = 1
        Me.txt_Date.Text = "Date"
        '
        'lbl_Date
        '
        Me.lbl_Date.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Date.Location = New System.Drawing.Point(0, 132)
        Me.lbl_Date.Name = "lbl_Date"
        Me.lbl_Date.Size = New System.Drawing.Size(192, 30)
        Me.lbl_Date.TabIndex = 0
        Me.lbl_Date.Text = "Date"
        Me.lbl_Date.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txt_ClientIP
        '
        Me.txt_ClientIP.BackColor = System.Drawing.Color.White
        Me.txt_ClientIP.Dock = System.Windows.Forms.DockStyle.Top
        Me.txt_ClientIP.Location = New System.Drawing.Point(0, 111)
        Me.txt_ClientIP.Name = "txt_ClientIP"
        Me.txt_ClientIP.ReadOnly = True
        Me.txt_ClientIP.Size = New System.Drawing.Size(192, 21)
        Me.txt_ClientIP.TabIndex = 1
        Me.txt_ClientIP.Text = "ClientIP"
        '
        'lbl_ClientIP
        '
        Me.lbl_ClientIP.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_ClientIP.Location = New System.Drawing.Point(0, 81)
        Me.lbl_ClientIP.Name = "lbl_ClientIP"
        Me.lbl_ClientIP.Size = New System.Drawing.Size(192, 30)
        Me.lbl_ClientIP.TabIndex = 0
        Me.lbl_ClientIP.Text = "IP"
        Me.lbl_ClientIP.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'txt_UserName
        '
        Me.txt_UserName.BackColor = System.Drawing.Color.White
        Me.txt_UserName.Dock = System.Windows.Forms.DockStyle.Top
        Me.txt_UserName.Location = New System.Drawing.Point(0, 60)
        Me.txt_UserName.Name = "txt_UserName"
        Me.txt_UserName.ReadOnly = True
        Me.txt_UserName.Size = New System.Drawing.Size(192, 21)
        Me.txt_UserName.TabIndex = 1
        Me.txt_UserName.Text = "UserName"
        '
        'lbl_UserName
        '
        Me.lbl_UserName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_UserName.Location = New System.Drawing.Point(0, 30)
        Me.lbl_UserName.Name = "lbl_UserName"
        Me.lbl_UserName.Size = New System.Drawing.Size(192, 30)
        Me.lbl_UserName.TabIndex = 0
        Me.lbl_UserName.Text = "Account"
        Me.lbl_UserName.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lbl_Description
        '
        Me.lbl_Description.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Description.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lbl_Description.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Description.Name = "lbl_Description"
        Me.lbl_Description.Size = New System.Drawing.Size(192, 30)
        Me.lbl_Description.TabIndex = 2
        Me.lbl_Description.Text = "详细信息"
        Me.lbl_Description.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btn_Query)
        Me.Panel1.Controls.Add(Me.lbl_To)
        Me.Panel1.Controls.Add(Me.lbl_From)
        Me.Panel1.Controls.Add(Me.dtp_To)
        Me.Panel1.Controls.Add(Me.dtp_From)
        Me.Panel1.Controls.Add(Me.chk_Date)
        Me.Panel1.Location = New System.Drawing.Point(12, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(686, 38)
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
        'frm_SystemLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 482)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "frm_SystemLog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Tag = "717"
        Me.Text = "操作日志"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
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
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lbl_Action As System.Windows.Forms.Label
    Friend WithEvents lbl_Time As System.Windows.Forms.Label
    Friend WithEvents lbl_Date As System.Windows.Forms.Label
    Friend WithEvents lbl_ClientIP As System.Windows.Forms.Label
    Friend WithEvents lbl_UserName As System.Windows.Forms.Label
    Friend WithEvents txt_Action As System.Windows.Forms.TextBox
    Friend WithEvents txt_Time As System.Windows.Forms.TextBox
    Friend WithEvents txt_Date As System.Windows.Forms.TextBox
    Friend WithEvents txt_ClientIP As System.Windows.Forms.TextBox
    Friend WithEvents txt_UserName As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Detail As System.Windows.Forms.Label
    Friend WithEvents txt_Detail As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Description As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_To As System.Windows.Forms.Label
    Friend WithEvents lbl_From As System.Windows.Forms.Label
    Friend WithEvents dtp_To As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_From As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk_Date As System.Windows.Forms.CheckBox
    Friend WithEvents btn_Query As System.Windows.Forms.Button
End Class
