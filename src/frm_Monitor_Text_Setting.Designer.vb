<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Monitor_Text_Setting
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
        Me.Tab_General = New System.Windows.Forms.TabPage()
        Me.chk_LogShownAtTop = New System.Windows.Forms.CheckBox()
        Me.nup_MaxRecordAmount = New System.Windows.Forms.NumericUpDown()
        Me.lbl_MaxRecordAmount = New System.Windows.Forms.Label()
        Me.Tab_ActivatedEvent = New System.Windows.Forms.TabPage()
        Me.Tab_EventColor = New System.Windows.Forms.TabPage()
        Me.Tab_AlarmEvent = New System.Windows.Forms.TabPage()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.Tab_General.SuspendLayout()
        CType(Me.nup_MaxRecordAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab_General)
        Me.TabControl1.Controls.Add(Me.Tab_ActivatedEvent)
        Me.TabControl1.Controls.Add(Me.Tab_EventColor)
        Me.TabControl1.Controls.Add(Me.Tab_AlarmEvent)
        Me.TabControl1.Location = New System.Drawing.Point(7, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(489, 302)
        Me.TabControl1.TabIndex = 0
        '
        'Tab_General
        '
        Me.Tab_General.Controls.Add(Me.chk_LogShownAtTop)
        Me.Tab_General.Controls.Add(Me.nup_MaxRecordAmount)
        Me.Tab_General.Controls.Add(Me.lbl_MaxRecordAmount)
        Me.Tab_General.Location = New System.Drawing.Point(4, 21)
        Me.Tab_General.Name = "Tab_General"
        Me.Tab_General.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_General.Size = New System.Drawing.Size(481, 277)
        Me.Tab_General.TabIndex = 0
        Me.Tab_General.Text = "常规"
        Me.Tab_General.UseVisualStyleBackColor = True
        '
        'lbl_MaxRecordAmount
        '
        Me.lbl_MaxRecordAmount.Location = New System.Drawing.Point(-5, 24)
        Me.lbl_MaxRecordAmount.Name = "lbl_MaxRecordAmount"
        Me.lbl_MaxRecordAmount.Size = New System.Drawing.Size(150, 12)
        Me.lbl_MaxRecordAmount.TabIndex = 0
        Me.lbl_MaxRecordAmount.Text = "显示最大记录数"
        Me.lbl_MaxRecordAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nup_MaxRecordAmount
        '
        Me.nup_MaxRecordAmount.Location = New System.Drawing.Point(148, 20)
        Me.nup_MaxRecordAmount.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nup_MaxRecordAmount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nup_MaxRecordAmount.Name = "nup_MaxRecordAmount"
        Me.nup_MaxRecordAmount.Size = New System.Drawing.Size(121, 21)
        Me.nup_MaxRecordAmount.TabIndex = 1
        Me.nup_MaxRecordAmount.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'chk_LogShownAtTop
        '
        Me.chk_LogShownAtTop.Location = New System.Drawing.Point(148, 52)
        Me.chk_LogShownAtTop.Name = "chk_LogShownAtTop"
        Me.chk_LogShownAtTop.Size = New System.Drawing.Size(240, 20)
        Me.chk_LogShownAtTop.TabIndex = 2
        Me.chk_LogShownAtTop.Text = "始终显示最新的记录"
        Me.chk_LogShownAtTop.UseVisualStyleBackColor = True
        '
        'Tab_ActivatedEvent
        '
        Me.Tab_ActivatedEvent.Location = New System.Drawing.Point(4, 21)
        Me.Tab_ActivatedEvent.Name = "Tab_ActivatedEvent"
        Me.Tab_ActivatedEvent.Size = New System.Drawing.Size(481, 277)
        Me.Tab_ActivatedEvent.TabIndex = 1
        Me.Tab_ActivatedEvent.Text = "事件"
        Me.Tab_ActivatedEvent.UseVisualStyleBackColor = True
        '
        'Tab_EventColor
        '
        Me.Tab_EventColor.Location = New System.Drawing.Point(4, 21)
        Me.Tab_EventColor.Name = "Tab_EventColor"
        Me.Tab_EventColor.Size = New System.Drawing.Size(481, 277)
        Me.Tab_EventColor.TabIndex = 2
        Me.Tab_EventColor.Text = "事件颜色"
        Me.Tab_EventColor.UseVisualStyleBackColor = True
        '
        'Tab_AlarmEvent
        '
        Me.Tab_AlarmEvent.Location = New System.Drawing.Point(4, 21)
        Me.Tab_AlarmEvent.Name = "Tab_AlarmEvent"
        Me.Tab_AlarmEvent.Size = New System.Drawing.Size(481, 277)
        Me.Tab_AlarmEvent.TabIndex = 3
        Me.Tab_AlarmEvent.Text = "声音报警"
        Me.Tab_AlarmEvent.UseVisualStyleBackColor = True
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(335, 320)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 1
        Me.btn_OK.Text = "确定"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Location = New System.Drawing.Point(416, 320)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 2
        Me.btn_Cancel.Text = "取消"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'frm_Monitor_Text_Setting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 348)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Monitor_Text_Setting"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "设置"
        Me.TabControl1.ResumeLayout(False)
        Me.Tab_General.ResumeLayout(False)
        CType(Me.nup_MaxRecordAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Tab_General As System.Windows.Forms.TabPage
    Friend WithEvents lbl_MaxRecordAmount As System.Windows.Forms.Label
    Friend WithEvents nup_MaxRecordAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_LogShownAtTop As System.Windows.Forms.CheckBox
    Friend WithEvents Tab_ActivatedEvent As System.Windows.Forms.TabPage
    Friend WithEvents Tab_EventColor As System.Windows.Forms.TabPage
    Friend WithEvents Tab_AlarmEvent As System.Windows.Forms.TabPage
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
End Class
