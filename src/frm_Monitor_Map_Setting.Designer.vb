<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Monitor_Map_Setting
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
        Me.Tab_ActivatedEvent = New System.Windows.Forms.TabPage()
        Me.Tab_AlarmEvent = New System.Windows.Forms.TabPage()
        Me.Tab_ImportantInOutEvent = New System.Windows.Forms.TabPage()
        Me.Tab_CapturedImageEvent = New System.Windows.Forms.TabPage()
        Me.lbl_DoorIconSize = New System.Windows.Forms.Label()
        Me.cbo_DoorIconSize = New System.Windows.Forms.ComboBox()
        Me.lbl_AnimationType = New System.Windows.Forms.Label()
        Me.cbo_AnimationType = New System.Windows.Forms.ComboBox()
        Me.lbl_LatchedTime = New System.Windows.Forms.Label()
        Me.nup_LatchedTime = New System.Windows.Forms.NumericUpDown()
        Me.chk_ShowInOutDetail = New System.Windows.Forms.CheckBox()
        Me.lbl_TipInterval = New System.Windows.Forms.Label()
        Me.nup_TipInterval = New System.Windows.Forms.NumericUpDown()
        Me.lbl_CapturedImageMode = New System.Windows.Forms.Label()
        Me.cbo_CapturedImageMode = New System.Windows.Forms.ComboBox()
        Me.lbl_CapturedImageSize = New System.Windows.Forms.Label()
        Me.cbo_CapturedImageSize = New System.Windows.Forms.ComboBox()
        Me.lbl_CapturedImageAmount = New System.Windows.Forms.Label()
        Me.nup_CapturedImageAmount = New System.Windows.Forms.NumericUpDown()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.Tab_General.SuspendLayout()
        CType(Me.nup_LatchedTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nup_TipInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nup_CapturedImageAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab_General)
        Me.TabControl1.Controls.Add(Me.Tab_ActivatedEvent)
        Me.TabControl1.Controls.Add(Me.Tab_AlarmEvent)
        Me.TabControl1.Controls.Add(Me.Tab_ImportantInOutEvent)
        Me.TabControl1.Controls.Add(Me.Tab_CapturedImageEvent)
        Me.TabControl1.Location = New System.Drawing.Point(7, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(489, 302)
        Me.TabControl1.TabIndex = 0
        '
        'Tab_General
        '
        Me.Tab_General.Controls.Add(Me.lbl_DoorIconSize)
        Me.Tab_General.Controls.Add(Me.cbo_DoorIconSize)
        Me.Tab_General.Controls.Add(Me.lbl_AnimationType)
        Me.Tab_General.Controls.Add(Me.cbo_AnimationType)
        Me.Tab_General.Controls.Add(Me.lbl_LatchedTime)
        Me.Tab_General.Controls.Add(Me.nup_LatchedTime)
        Me.Tab_General.Controls.Add(Me.chk_ShowInOutDetail)
        Me.Tab_General.Controls.Add(Me.lbl_TipInterval)
        Me.Tab_General.Controls.Add(Me.nup_TipInterval)
        Me.Tab_General.Controls.Add(Me.lbl_CapturedImageMode)
        Me.Tab_General.Controls.Add(Me.cbo_CapturedImageMode)
        Me.Tab_General.Controls.Add(Me.lbl_CapturedImageSize)
        Me.Tab_General.Controls.Add(Me.cbo_CapturedImageSize)
        Me.Tab_General.Controls.Add(Me.lbl_CapturedImageAmount)
        Me.Tab_General.Controls.Add(Me.nup_CapturedImageAmount)
        Me.Tab_General.Location = New System.Drawing.Point(4, 21)
        Me.Tab_General.Name = "Tab_General"
        Me.Tab_General.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_General.Size = New System.Drawing.Size(481, 277)
        Me.Tab_General.TabIndex = 0
        Me.Tab_General.Text = "常规"
        Me.Tab_General.UseVisualStyleBackColor = True
        '
        'Tab_ActivatedEvent
        '
        Me.Tab_ActivatedEvent.Location = New System.Drawing.Point(4, 21)
        Me.Tab_ActivatedEvent.Name = "Tab_ActivatedEvent"
        Me.Tab_ActivatedEvent.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_ActivatedEvent.Size = New System.Drawing.Size(481, 277)
        Me.Tab_ActivatedEvent.TabIndex = 1
        Me.Tab_ActivatedEvent.Text = "联动事件"
        Me.Tab_ActivatedEvent.UseVisualStyleBackColor = True
        '
        'Tab_AlarmEvent
        '
        Me.Tab_AlarmEvent.Location = New System.Drawing.Point(4, 21)
        Me.Tab_AlarmEvent.Name = "Tab_AlarmEvent"
        Me.Tab_AlarmEvent.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_AlarmEvent.Size = New System.Drawing.Size(481, 277)
        Me.Tab_AlarmEvent.TabIndex = 2
        Me.Tab_AlarmEvent.Text = "声音报警"
        Me.Tab_AlarmEvent.UseVisualStyleBackColor = True
        '
        'Tab_ImportantInOutEvent
        '
        Me.Tab_ImportantInOutEvent.Location = New System.Drawing.Point(4, 21)
        Me.Tab_ImportantInOutEvent.Name = "Tab_ImportantInOutEvent"
        Me.Tab_ImportantInOutEvent.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_ImportantInOutEvent.Size = New System.Drawing.Size(481, 277)
        Me.Tab_ImportantInOutEvent.TabIndex = 3
        Me.Tab_ImportantInOutEvent.Text = "手工关闭提示"
        Me.Tab_ImportantInOutEvent.UseVisualStyleBackColor = True
        '
        'Tab_CapturedImageEvent
        '
        Me.Tab_CapturedImageEvent.Location = New System.Drawing.Point(4, 21)
        Me.Tab_CapturedImageEvent.Name = "Tab_CapturedImageEvent"
        Me.Tab_CapturedImageEvent.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_CapturedImageEvent.Size = New System.Drawing.Size(481, 277)
        Me.Tab_CapturedImageEvent.TabIndex = 4
        Me.Tab_CapturedImageEvent.Text = "抓拍事件"
        Me.Tab_CapturedImageEvent.UseVisualStyleBackColor = True
        '
        'lbl_DoorIconSize
        '
        Me.lbl_DoorIconSize.Location = New System.Drawing.Point(-5, 24)
        Me.lbl_DoorIconSize.Name = "lbl_DoorIconSize"
        Me.lbl_DoorIconSize.Size = New System.Drawing.Size(150, 12)
        Me.lbl_DoorIconSize.TabIndex = 0
        Me.lbl_DoorIconSize.Text = "门图标大小"
        Me.lbl_DoorIconSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbo_DoorIconSize
        '
        Me.cbo_DoorIconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_DoorIconSize.FormattingEnabled = True
        Me.cbo_DoorIconSize.Items.AddRange(New Object() {"16 X 16", "24 X 24", "32 X 32", "48 X 48"})
        Me.cbo_DoorIconSize.Location = New System.Drawing.Point(148, 20)
        Me.cbo_DoorIconSize.Name = "cbo_DoorIconSize"
        Me.cbo_DoorIconSize.Size = New System.Drawing.Size(121, 20)
        Me.cbo_DoorIconSize.TabIndex = 1
        '
        'lbl_AnimationType
        '
        Me.lbl_AnimationType.Location = New System.Drawing.Point(-5, 51)
        Me.lbl_AnimationType.Name = "lbl_AnimationType"
        Me.lbl_AnimationType.Size = New System.Drawing.Size(150, 12)
        Me.lbl_AnimationType.TabIndex = 2
        Me.lbl_AnimationType.Text = "图标动画"
        Me.lbl_AnimationType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbo_AnimationType
        '
        Me.cbo_AnimationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_AnimationType.FormattingEnabled = True
        Me.cbo_AnimationType.Items.AddRange(New Object() {"闪烁", "放大缩小", "高亮颜色"})
        Me.cbo_AnimationType.Location = New System.Drawing.Point(148, 47)
        Me.cbo_AnimationType.Name = "cbo_AnimationType"
        Me.cbo_AnimationType.Size = New System.Drawing.Size(121, 20)
        Me.cbo_AnimationType.TabIndex = 3
        '
        'lbl_LatchedTime
        '
        Me.lbl_LatchedTime.Location = New System.Drawing.Point(-5, 78)
        Me.lbl_LatchedTime.Name = "lbl_LatchedTime"
        Me.lbl_LatchedTime.Size = New System.Drawing.Size(150, 12)
        Me.lbl_LatchedTime.TabIndex = 4
        Me.lbl_LatchedTime.Text = "动画时长(秒)"
        Me.lbl_LatchedTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nup_LatchedTime
        '
        Me.nup_LatchedTime.Location = New System.Drawing.Point(148, 74)
        Me.nup_LatchedTime.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nup_LatchedTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nup_LatchedTime.Name = "nup_LatchedTime"
        Me.nup_LatchedTime.Size = New System.Drawing.Size(121, 21)
        Me.nup_LatchedTime.Value = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nup_LatchedTime.TabIndex = 5
        '
        'chk_ShowInOutDetail
        '
        Me.chk_ShowInOutDetail.Location = New System.Drawing.Point(148, 101)
        Me.chk_ShowInOutDetail.Name = "chk_ShowInOutDetail"
        Me.chk_ShowInOutDetail.Size = New System.Drawing.Size(240, 20)
        Me.chk_ShowInOutDetail.Text = "弹出进出门详细信息"
        Me.chk_ShowInOutDetail.UseVisualStyleBackColor = True
        Me.chk_ShowInOutDetail.TabIndex = 6
        '
        'lbl_TipInterval
        '
        Me.lbl_TipInterval.Location = New System.Drawing.Point(-5, 132)
        Me.lbl_TipInterval.Name = "lbl_TipInterval"
        Me.lbl_TipInterval.Size = New System.Drawing.Size(150, 12)
        Me.lbl_TipInterval.TabIndex = 7
        Me.lbl_TipInterval.Text = "提示框显示时长(秒)"
        Me.lbl_TipInterval.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nup_TipInterval
        '
        Me.nup_TipInterval.Location = New System.Drawing.Point(148, 128)
        Me.nup_TipInterval.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.nup_TipInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nup_TipInterval.Name = "nup_TipInterval"
        Me.nup_TipInterval.Size = New System.Drawing.Size(121, 21)
        Me.nup_TipInterval.Value = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nup_TipInterval.TabIndex = 8
        '
        'lbl_CapturedImageMode
        '
        Me.lbl_CapturedImageMode.Location = New System.Drawing.Point(-5, 159)
        Me.lbl_CapturedImageMode.Name = "lbl_CapturedImageMode"
        Me.lbl_CapturedImageMode.Size = New System.Drawing.Size(150, 12)
        Me.lbl_CapturedImageMode.TabIndex = 9
        Me.lbl_CapturedImageMode.Text = "抓拍图片"
        Me.lbl_CapturedImageMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbo_CapturedImageMode
        '
        Me.cbo_CapturedImageMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_CapturedImageMode.FormattingEnabled = True
        Me.cbo_CapturedImageMode.Items.AddRange(New Object() {"不显示", "只显示非法事件", "显示所有事件"})
        Me.cbo_CapturedImageMode.Location = New System.Drawing.Point(148, 155)
        Me.cbo_CapturedImageMode.Name = "cbo_CapturedImageMode"
        Me.cbo_CapturedImageMode.Size = New System.Drawing.Size(121, 20)
        Me.cbo_CapturedImageMode.TabIndex = 10
        '
        'lbl_CapturedImageSize
        '
        Me.lbl_CapturedImageSize.Location = New System.Drawing.Point(-5, 186)
        Me.lbl_CapturedImageSize.Name = "lbl_CapturedImageSize"
        Me.lbl_CapturedImageSize.Size = New System.Drawing.Size(150, 12)
        Me.lbl_CapturedImageSize.TabIndex = 11
        Me.lbl_CapturedImageSize.Text = "抓拍图片宽度"
        Me.lbl_CapturedImageSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbo_CapturedImageSize
        '
        Me.cbo_CapturedImageSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_CapturedImageSize.FormattingEnabled = True
        Me.cbo_CapturedImageSize.Items.AddRange(New Object() {"160", "320", "480"})
        Me.cbo_CapturedImageSize.Location = New System.Drawing.Point(148, 182)
        Me.cbo_CapturedImageSize.Name = "cbo_CapturedImageSize"
        Me.cbo_CapturedImageSize.Size = New System.Drawing.Size(121, 20)
        Me.cbo_CapturedImageSize.TabIndex = 12
        '
        'lbl_CapturedImageAmount
        '
        Me.lbl_CapturedImageAmount.Location = New System.Drawing.Point(-5, 213)
        Me.lbl_CapturedImageAmount.Name = "lbl_CapturedImageAmount"
        Me.lbl_CapturedImageAmount.Size = New System.Drawing.Size(150, 12)
        Me.lbl_CapturedImageAmount.TabIndex = 13
        Me.lbl_CapturedImageAmount.Text = "抓拍图片数量"
        Me.lbl_CapturedImageAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nup_CapturedImageAmount
        '
        Me.nup_CapturedImageAmount.Location = New System.Drawing.Point(148, 209)
        Me.nup_CapturedImageAmount.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nup_CapturedImageAmount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nup_CapturedImageAmount.Name = "nup_CapturedImageAmount"
        Me.nup_CapturedImageAmount.Size = New System.Drawing.Size(121, 21)
        Me.nup_CapturedImageAmount.Value = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nup_CapturedImageAmount.TabIndex = 14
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
        'frm_Monitor_Map_Setting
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
        Me.Name = "frm_Monitor_Map_Setting"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "设置"
        Me.TabControl1.ResumeLayout(False)
        Me.Tab_General.ResumeLayout(False)
        CType(Me.nup_LatchedTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nup_TipInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nup_CapturedImageAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Tab_General As System.Windows.Forms.TabPage
    Friend WithEvents Tab_ActivatedEvent As System.Windows.Forms.TabPage
    Friend WithEvents Tab_AlarmEvent As System.Windows.Forms.TabPage
    Friend WithEvents Tab_ImportantInOutEvent As System.Windows.Forms.TabPage
    Friend WithEvents Tab_CapturedImageEvent As System.Windows.Forms.TabPage
    Friend WithEvents lbl_DoorIconSize As System.Windows.Forms.Label
    Friend WithEvents cbo_DoorIconSize As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_AnimationType As System.Windows.Forms.Label
    Friend WithEvents cbo_AnimationType As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_LatchedTime As System.Windows.Forms.Label
    Friend WithEvents nup_LatchedTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents chk_ShowInOutDetail As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_TipInterval As System.Windows.Forms.Label
    Friend WithEvents nup_TipInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_CapturedImageMode As System.Windows.Forms.Label
    Friend WithEvents cbo_CapturedImageMode As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_CapturedImageSize As System.Windows.Forms.Label
    Friend WithEvents cbo_CapturedImageSize As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_CapturedImageAmount As System.Windows.Forms.Label
    Friend WithEvents nup_CapturedImageAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
End Class
