<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Sync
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Tab_Person = New System.Windows.Forms.TabPage()
        Me.pnlAutoSync = New System.Windows.Forms.Panel()
        Me.btnExecuteSyncNow = New System.Windows.Forms.Button()
        Me.pnl_AutoSync_Mode2 = New System.Windows.Forms.Panel()
        Me.lstSyncPersonTime = New System.Windows.Forms.ListBox()
        Me.btnSyncPersonRemove = New System.Windows.Forms.Button()
        Me.btnSyncPersonAdd = New System.Windows.Forms.Button()
        Me.dtp_Mode2_Time1 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnl_AutoSync_Mode1 = New System.Windows.Forms.Panel()
        Me.txt_Mode1_TimeInterval = New System.Windows.Forms.TextBox()
        Me.lbl_AutoSync_TimeInterval = New System.Windows.Forms.Label()
        Me.lbl_AutoSycn_Minute = New System.Windows.Forms.Label()
        Me.rad_AutoSync_Mode2 = New System.Windows.Forms.RadioButton()
        Me.rad_AutoSync_Mode1 = New System.Windows.Forms.RadioButton()
        Me.chk_AutoSync_EnableOrNot = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.Tab_Person.SuspendLayout()
        Me.pnlAutoSync.SuspendLayout()
        Me.pnl_AutoSync_Mode2.SuspendLayout()
        Me.pnl_AutoSync_Mode1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab_Person)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(429, 346)
        Me.TabControl1.TabIndex = 0
        '
        'Tab_Person
        '
        Me.Tab_Person.Controls.Add(Me.pnlAutoSync)
        Me.Tab_Person.Controls.Add(Me.chk_AutoSync_EnableOrNot)
        Me.Tab_Person.Location = New System.Drawing.Point(4, 22)
        Me.Tab_Person.Name = "Tab_Person"
        Me.Tab_Person.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Person.Size = New System.Drawing.Size(421, 320)
        Me.Tab_Person.TabIndex = 0
        Me.Tab_Person.Text = "人员资料"
        Me.Tab_Person.UseVisualStyleBackColor = True
        '
        'pnlAutoSync
        '
        Me.pnlAutoSync.Controls.Add(Me.btnExecuteSyncNow)
        Me.pnlAutoSync.Controls.Add(Me.pnl_AutoSync_Mode2)
        Me.pnlAutoSync.Controls.Add(Me.pnl_AutoSync_Mode1)
        Me.pnlAutoSync.Controls.Add(Me.rad_AutoSync_Mode2)
        Me.pnlAutoSync.Controls.Add(Me.rad_AutoSync_Mode1)
        Me.pnlAutoSync.Enabled = False
        Me.pnlAutoSync.Location = New System.Drawing.Point(24, 45)
        Me.pnlAutoSync.Name = "pnlAutoSync"
        Me.pnlAutoSync.Size = New System.Drawing.Size(385, 260)
        Me.pnlAutoSync.TabIndex = 18
        '
        'btnExecuteSyncNow
        '
        Me.btnExecuteSyncNow.Location = New System.Drawing.Point(297, 238)
        Me.btnExecuteSyncNow.Name = "btnExecuteSyncNow"
        Me.btnExecuteSyncNow.Size = New System.Drawing.Size(75, 23)
        Me.btnExecuteSyncNow.TabIndex = 16
        Me.btnExecuteSyncNow.Text = "立即执行"
        Me.btnExecuteSyncNow.UseVisualStyleBackColor = True
        Me.btnExecuteSyncNow.Visible = False
        '
        'pnl_AutoSync_Mode2
        '
        Me.pnl_AutoSync_Mode2.Controls.Add(Me.lstSyncPersonTime)
        Me.pnl_AutoSync_Mode2.Controls.Add(Me.btnSyncPersonRemove)
        Me.pnl_AutoSync_Mode2.Controls.Add(Me.btnSyncPersonAdd)
        Me.pnl_AutoSync_Mode2.Controls.Add(Me.dtp_Mode2_Time1)
        Me.pnl_AutoSync_Mode2.Controls.Add(Me.Label1)
        Me.pnl_AutoSync_Mode2.Enabled = False
        Me.pnl_AutoSync_Mode2.Location = New System.Drawing.Point(41, 78)
        Me.pnl_AutoSync_Mode2.Name = "pnl_AutoSync_Mode2"
        Me.pnl_AutoSync_Mode2.Size = New System.Drawing.Size(334, 146)
        Me.pnl_AutoSync_Mode2.TabIndex = 15
        '
        'lstSyncPersonTime
        '
        Me.lstSyncPersonTime.ColumnWidth = 80
        Me.lstSyncPersonTime.FormattingEnabled = True
        Me.lstSyncPersonTime.ItemHeight = 12
        Me.lstSyncPersonTime.Location = New System.Drawing.Point(15, 28)
        Me.lstSyncPersonTime.MultiColumn = True
        Me.lstSyncPersonTime.Name = "lstSyncPersonTime"
        Me.lstSyncPersonTime.Size = New System.Drawing.Size(235, 100)
        Me.lstSyncPersonTime.TabIndex = 18
        '
        'btnSyncPersonRemove
        '
        Me.btnSyncPersonRemove.Location = New System.Drawing.Point(256, 64)
        Me.btnSyncPersonRemove.Name = "btnSyncPersonRemove"
        Me.btnSyncPersonRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnSyncPersonRemove.TabIndex = 17
        Me.btnSyncPersonRemove.Text = "移除"
        Me.btnSyncPersonRemove.UseVisualStyleBackColor = True
        '
        'btnSyncPersonAdd
        '
        Me.btnSyncPersonAdd.Location = New System.Drawing.Point(256, 0)
        Me.btnSyncPersonAdd.Name = "btnSyncPersonAdd"
        Me.btnSyncPersonAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnSyncPersonAdd.TabIndex = 17
        Me.btnSyncPersonAdd.Text = "添加"
        Me.btnSyncPersonAdd.UseVisualStyleBackColor = True
        '
        'dtp_Mode2_Time1
        '
        Me.dtp_Mode2_Time1.CustomFormat = "HH:mm"
        Me.dtp_Mode2_Time1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_Mode2_Time1.Location = New System.Drawing.Point(154, 2)
        Me.dtp_Mode2_Time1.Name = "dtp_Mode2_Time1"
        Me.dtp_Mode2_Time1.ShowUpDown = True
        Me.dtp_Mode2_Time1.Size = New System.Drawing.Size(81, 21)
        Me.dtp_Mode2_Time1.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(112, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "时间"
        '
        'pnl_AutoSync_Mode1
        '
        Me.pnl_AutoSync_Mode1.Controls.Add(Me.txt_Mode1_TimeInterval)
        Me.pnl_AutoSync_Mode1.Controls.Add(Me.lbl_AutoSync_TimeInterval)
        Me.pnl_AutoSync_Mode1.Controls.Add(Me.lbl_AutoSycn_Minute)
        Me.pnl_AutoSync_Mode1.Enabled = False
        Me.pnl_AutoSync_Mode1.Location = New System.Drawing.Point(53, 27)
        Me.pnl_AutoSync_Mode1.Name = "pnl_AutoSync_Mode1"
        Me.pnl_AutoSync_Mode1.Size = New System.Drawing.Size(322, 26)
        Me.pnl_AutoSync_Mode1.TabIndex = 15
        '
        'txt_Mode1_TimeInterval
        '
        Me.txt_Mode1_TimeInterval.Location = New System.Drawing.Point(78, 1)
        Me.txt_Mode1_TimeInterval.Name = "txt_Mode1_TimeInterval"
        Me.txt_Mode1_TimeInterval.Size = New System.Drawing.Size(74, 21)
        Me.txt_Mode1_TimeInterval.TabIndex = 12
        '
        'lbl_AutoSync_TimeInterval
        '
        Me.lbl_AutoSync_TimeInterval.AutoSize = True
        Me.lbl_AutoSync_TimeInterval.Location = New System.Drawing.Point(56, 6)
        Me.lbl_AutoSync_TimeInterval.Name = "lbl_AutoSync_TimeInterval"
        Me.lbl_AutoSync_TimeInterval.Size = New System.Drawing.Size(17, 12)
        Me.lbl_AutoSync_TimeInterval.TabIndex = 11
        Me.lbl_AutoSync_TimeInterval.Text = "每"
        '
        'lbl_AutoSycn_Minute
        '
        Me.lbl_AutoSycn_Minute.AutoSize = True
        Me.lbl_AutoSycn_Minute.Location = New System.Drawing.Point(158, 7)
        Me.lbl_AutoSycn_Minute.Name = "lbl_AutoSycn_Minute"
        Me.lbl_AutoSycn_Minute.Size = New System.Drawing.Size(101, 12)
        Me.lbl_AutoSycn_Minute.TabIndex = 13
        Me.lbl_AutoSycn_Minute.Text = "分钟执行一次同步"
        '
        'rad_AutoSync_Mode2
        '
        Me.rad_AutoSync_Mode2.AutoSize = True
        Me.rad_AutoSync_Mode2.Location = New System.Drawing.Point(24, 56)
        Me.rad_AutoSync_Mode2.Name = "rad_AutoSync_Mode2"
        Me.rad_AutoSync_Mode2.Size = New System.Drawing.Size(95, 16)
        Me.rad_AutoSync_Mode2.TabIndex = 14
        Me.rad_AutoSync_Mode2.TabStop = True
        Me.rad_AutoSync_Mode2.Text = "模式二(每天)"
        Me.rad_AutoSync_Mode2.UseVisualStyleBackColor = True
        '
        'rad_AutoSync_Mode1
        '
        Me.rad_AutoSync_Mode1.AutoSize = True
        Me.rad_AutoSync_Mode1.Checked = True
        Me.rad_AutoSync_Mode1.Location = New System.Drawing.Point(24, 6)
        Me.rad_AutoSync_Mode1.Name = "rad_AutoSync_Mode1"
        Me.rad_AutoSync_Mode1.Size = New System.Drawing.Size(95, 16)
        Me.rad_AutoSync_Mode1.TabIndex = 14
        Me.rad_AutoSync_Mode1.TabStop = True
        Me.rad_AutoSync_Mode1.Text = "模式一(间隔)"
        Me.rad_AutoSync_Mode1.UseVisualStyleBackColor = True
        '
        'chk_AutoSync_EnableOrNot
        '
        Me.chk_AutoSync_EnableOrNot.AutoSize = True
        Me.chk_AutoSync_EnableOrNot.Location = New System.Drawing.Point(31, 25)
        Me.chk_AutoSync_EnableOrNot.Name = "chk_AutoSync_EnableOrNot"
        Me.chk_AutoSync_EnableOrNot.Size = New System.Drawing.Size(168, 16)
        Me.chk_AutoSync_EnableOrNot.TabIndex = 17
        Me.chk_AutoSync_EnableOrNot.Text = "启用人员资料自动同步功能"
        Me.chk_AutoSync_EnableOrNot.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(281, 364)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "确定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(362, 364)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frm_Sync
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(457, 392)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Sync"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "110"
        Me.Text = "同步"
        Me.TabControl1.ResumeLayout(False)
        Me.Tab_Person.ResumeLayout(False)
        Me.Tab_Person.PerformLayout()
        Me.pnlAutoSync.ResumeLayout(False)
        Me.pnlAutoSync.PerformLayout()
        Me.pnl_AutoSync_Mode2.ResumeLayout(False)
        Me.pnl_AutoSync_Mode2.PerformLayout()
        Me.pnl_AutoSync_Mode1.ResumeLayout(False)
        Me.pnl_AutoSync_Mode1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Tab_Person As System.Windows.Forms.TabPage
    Friend WithEvents pnlAutoSync As System.Windows.Forms.Panel
    Friend WithEvents btnExecuteSyncNow As System.Windows.Forms.Button
    Friend WithEvents pnl_AutoSync_Mode2 As System.Windows.Forms.Panel
    Friend WithEvents lstSyncPersonTime As System.Windows.Forms.ListBox
    Friend WithEvents btnSyncPersonRemove As System.Windows.Forms.Button
    Friend WithEvents btnSyncPersonAdd As System.Windows.Forms.Button
    Friend WithEvents dtp_Mode2_Time1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnl_AutoSync_Mode1 As System.Windows.Forms.Panel
    Friend WithEvents txt_Mode1_TimeInterval As System.Windows.Forms.TextBox
    Friend WithEvents lbl_AutoSync_TimeInterval As System.Windows.Forms.Label
    Friend WithEvents lbl_AutoSycn_Minute As System.Windows.Forms.Label
    Friend WithEvents rad_AutoSync_Mode2 As System.Windows.Forms.RadioButton
    Friend WithEvents rad_AutoSync_Mode1 As System.Windows.Forms.RadioButton
    Friend WithEvents chk_AutoSync_EnableOrNot As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
