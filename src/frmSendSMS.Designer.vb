<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSendSMS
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
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.btnCancel = New System.Windows.Forms.Button
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
		Me.lblPercent = New System.Windows.Forms.Label
		Me.DataGridView1 = New System.Windows.Forms.DataGridView
		Me.Phone = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.IsSuccess = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.AddDate = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Memo = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Panel1.SuspendLayout()
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.btnCancel)
		Me.Panel1.Controls.Add(Me.ProgressBar1)
		Me.Panel1.Controls.Add(Me.lblPercent)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(560, 100)
		Me.Panel1.TabIndex = 0
		'
		'btnCancel
		'
		Me.btnCancel.Location = New System.Drawing.Point(427, 63)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(107, 31)
		Me.btnCancel.TabIndex = 2
		Me.btnCancel.Text = "取消"
		Me.btnCancel.UseVisualStyleBackColor = True
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Location = New System.Drawing.Point(28, 19)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(506, 23)
		Me.ProgressBar1.TabIndex = 1
		'
		'lblPercent
		'
		Me.lblPercent.Location = New System.Drawing.Point(214, 45)
		Me.lblPercent.Name = "lblPercent"
		Me.lblPercent.Size = New System.Drawing.Size(156, 20)
		Me.lblPercent.TabIndex = 0
		Me.lblPercent.Text = "1/100"
		Me.lblPercent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'DataGridView1
		'
		Me.DataGridView1.AllowUserToAddRows = False
		Me.DataGridView1.AllowUserToDeleteRows = False
		Me.DataGridView1.AllowUserToResizeRows = False
		Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
		Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Phone, Me.IsSuccess, Me.AddDate, Me.Memo})
		Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.DataGridView1.Location = New System.Drawing.Point(0, 100)
		Me.DataGridView1.Name = "DataGridView1"
		Me.DataGridView1.ReadOnly = True
		Me.DataGridView1.RowHeadersVisible = False
		Me.DataGridView1.RowTemplate.Height = 20
		Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.DataGridView1.Size = New System.Drawing.Size(560, 291)
		Me.DataGridView1.TabIndex = 1
		'
		'Phone
		'
		Me.Phone.DataPropertyName = "Phone"
		Me.Phone.HeaderText = "手机"
		Me.Phone.Name = "Phone"
		Me.Phone.ReadOnly = True
		Me.Phone.Width = 150
		'
		'IsSuccess
		'
		Me.IsSuccess.DataPropertyName = "IsSuccess"
		Me.IsSuccess.HeaderText = "状态"
		Me.IsSuccess.Name = "IsSuccess"
		Me.IsSuccess.ReadOnly = True
		Me.IsSuccess.Width = 75
		'
		'AddDate
		'
		Me.AddDate.DataPropertyName = "AddDate"
		Me.AddDate.HeaderText = "时间"
		Me.AddDate.Name = "AddDate"
		Me.AddDate.ReadOnly = True
		Me.AddDate.Width = 120
		'
		'Memo
		'
		Me.Memo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
		Me.Memo.DataPropertyName = "Memo"
		Me.Memo.HeaderText = "说明"
		Me.Memo.Name = "Memo"
		Me.Memo.ReadOnly = True
		'
		'frmSendSMS
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(560, 391)
		Me.Controls.Add(Me.DataGridView1)
		Me.Controls.Add(Me.Panel1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.Name = "frmSendSMS"
		Me.ShowIcon = False
		Me.Text = "正在执行"
		Me.Panel1.ResumeLayout(False)
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Friend WithEvents lblPercent As System.Windows.Forms.Label
	Friend WithEvents Phone As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents IsSuccess As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents AddDate As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents Memo As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
