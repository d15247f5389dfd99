<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DevicesAdd
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.edt_DeviceAddr = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.edt_DeviceResult = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.edt_DeviceBug = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.edt_DeviceProject = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.edt_DeviceBaoyang = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.edt_DeviceFactory = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lb_Caption = New System.Windows.Forms.Label()
        Me.edt_Date = New System.Windows.Forms.DateTimePicker()
        Me.edt_Time = New System.Windows.Forms.DateTimePicker()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.lb_ID = New System.Windows.Forms.Label()
        Me.edt_DeviceText = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "维保时间"
        '
        'edt_DeviceAddr
        '
        Me.edt_DeviceAddr.Location = New System.Drawing.Point(416, 28)
        Me.edt_DeviceAddr.Name = "edt_DeviceAddr"
        Me.edt_DeviceAddr.Size = New System.Drawing.Size(165, 21)
        Me.edt_DeviceAddr.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(357, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "维保地点"
        '
        'edt_DeviceResult
        '
        Me.edt_DeviceResult.Location = New System.Drawing.Point(71, 187)
        Me.edt_DeviceResult.Multiline = True
        Me.edt_DeviceResult.Name = "edt_DeviceResult"
        Me.edt_DeviceResult.Size = New System.Drawing.Size(510, 60)
        Me.edt_DeviceResult.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 190)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "处理结果"
        '
        'edt_DeviceBug
        '
        Me.edt_DeviceBug.Location = New System.Drawing.Point(71, 55)
        Me.edt_DeviceBug.Multiline = True
        Me.edt_DeviceBug.Name = "edt_DeviceBug"
        Me.edt_DeviceBug.Size = New System.Drawing.Size(510, 60)
        Me.edt_DeviceBug.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "故障信息"
        '
        'edt_DeviceProject
        '
        Me.edt_DeviceProject.Location = New System.Drawing.Point(71, 121)
        Me.edt_DeviceProject.Multiline = True
        Me.edt_DeviceProject.Name = "edt_DeviceProject"
        Me.edt_DeviceProject.Size = New System.Drawing.Size(510, 60)
        Me.edt_DeviceProject.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "处理方案"
        '
        'edt_DeviceBaoyang
        '
        Me.edt_DeviceBaoyang.Location = New System.Drawing.Point(71, 318)
        Me.edt_DeviceBaoyang.Name = "edt_DeviceBaoyang"
        Me.edt_DeviceBaoyang.Size = New System.Drawing.Size(100, 21)
        Me.edt_DeviceBaoyang.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 321)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 12)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "维保人员"
        '
        'edt_DeviceFactory
        '
        Me.edt_DeviceFactory.Location = New System.Drawing.Point(247, 318)
        Me.edt_DeviceFactory.Name = "edt_DeviceFactory"
        Me.edt_DeviceFactory.Size = New System.Drawing.Size(334, 21)
        Me.edt_DeviceFactory.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(188, 321)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "维保厂家"
        '
        'lb_Caption
        '
        Me.lb_Caption.AutoSize = True
        Me.lb_Caption.Location = New System.Drawing.Point(12, 9)
        Me.lb_Caption.Name = "lb_Caption"
        Me.lb_Caption.Size = New System.Drawing.Size(53, 12)
        Me.lb_Caption.TabIndex = 16
        Me.lb_Caption.Text = "物品设施"
        '
        'edt_Date
        '
        Me.edt_Date.Location = New System.Drawing.Point(71, 28)
        Me.edt_Date.Name = "edt_Date"
        Me.edt_Date.Size = New System.Drawing.Size(129, 21)
        Me.edt_Date.TabIndex = 17
        '
        'edt_Time
        '
        Me.edt_Time.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.edt_Time.Location = New System.Drawing.Point(206, 28)
        Me.edt_Time.Name = "edt_Time"
        Me.edt_Time.Size = New System.Drawing.Size(129, 21)
        Me.edt_Time.TabIndex = 18
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(416, 365)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 23)
        Me.btn_ok.TabIndex = 7
        Me.btn_ok.Text = "确定"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btn_cancel
        '
        Me.btn_cancel.Location = New System.Drawing.Point(506, 365)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_cancel.TabIndex = 8
        Me.btn_cancel.Text = "取消"
        Me.btn_cancel.UseVisualStyleBackColor = True
        '
        'lb_ID
        '
        Me.lb_ID.AutoSize = True
        Me.lb_ID.Location = New System.Drawing.Point(12, 376)
        Me.lb_ID.Name = "lb_ID"
        Me.lb_ID.Size = New System.Drawing.Size(0, 12)
        Me.lb_ID.TabIndex = 19
        Me.lb_ID.Visible = False
        '
        'edt_DeviceText
        '
        Me.edt_DeviceText.Location = New System.Drawing.Point(71, 252)
        Me.edt_DeviceText.Multiline = True
        Me.edt_DeviceText.Name = "edt_DeviceText"
        Me.edt_DeviceText.Size = New System.Drawing.Size(510, 60)
        Me.edt_DeviceText.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 255)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "备注"
        '
        'frm_DevicesAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 406)
        Me.Controls.Add(Me.edt_DeviceText)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lb_ID)
        Me.Controls.Add(Me.btn_cancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.edt_Time)
        Me.Controls.Add(Me.edt_Date)
        Me.Controls.Add(Me.lb_Caption)
        Me.Controls.Add(Me.edt_DeviceFactory)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.edt_DeviceBaoyang)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.edt_DeviceProject)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.edt_DeviceBug)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.edt_DeviceResult)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.edt_DeviceAddr)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Name = "frm_DevicesAdd"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "维保记录登记"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents edt_DeviceAddr As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents edt_DeviceResult As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents edt_DeviceBug As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents edt_DeviceProject As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents edt_DeviceBaoyang As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents edt_DeviceFactory As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lb_Caption As System.Windows.Forms.Label
    Friend WithEvents edt_Date As System.Windows.Forms.DateTimePicker
    Friend WithEvents edt_Time As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents lb_ID As System.Windows.Forms.Label
    Friend WithEvents edt_DeviceText As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
