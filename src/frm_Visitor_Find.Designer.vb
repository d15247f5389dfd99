<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Visitor_Find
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtOwner = New System.Windows.Forms.TextBox()
        Me.txtVisitorMinor = New System.Windows.Forms.TextBox()
        Me.txtVisitor = New System.Windows.Forms.TextBox()
        Me.cmbOwner = New System.Windows.Forms.ComboBox()
        Me.cmbVisitorMinor = New System.Windows.Forms.ComboBox()
        Me.cmbVisitor = New System.Windows.Forms.ComboBox()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.chkOwner = New System.Windows.Forms.CheckBox()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.chkVisitorMinor = New System.Windows.Forms.CheckBox()
        Me.chkVisitor = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkdate = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgvDetail = New System.Windows.Forms.DataGridView()
        Me.UserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sex = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Address = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CardNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CredentialType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CredentialNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Belonging = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnReadCard = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnReadCard)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.txtOwner)
        Me.Panel1.Controls.Add(Me.txtVisitorMinor)
        Me.Panel1.Controls.Add(Me.txtVisitor)
        Me.Panel1.Controls.Add(Me.cmbOwner)
        Me.Panel1.Controls.Add(Me.cmbVisitorMinor)
        Me.Panel1.Controls.Add(Me.cmbVisitor)
        Me.Panel1.Controls.Add(Me.dtpTo)
        Me.Panel1.Controls.Add(Me.chkOwner)
        Me.Panel1.Controls.Add(Me.dtpFrom)
        Me.Panel1.Controls.Add(Me.chkVisitorMinor)
        Me.Panel1.Controls.Add(Me.chkVisitor)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.chkdate)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnFind)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(914, 80)
        Me.Panel1.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(673, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(94, 32)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "选中访客"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtOwner
        '
        Me.txtOwner.Enabled = False
        Me.txtOwner.Location = New System.Drawing.Point(331, 97)
        Me.txtOwner.Name = "txtOwner"
        Me.txtOwner.Size = New System.Drawing.Size(143, 21)
        Me.txtOwner.TabIndex = 6
        Me.txtOwner.Visible = False
        '
        'txtVisitorMinor
        '
        Me.txtVisitorMinor.Enabled = False
        Me.txtVisitorMinor.Location = New System.Drawing.Point(331, 71)
        Me.txtVisitorMinor.Name = "txtVisitorMinor"
        Me.txtVisitorMinor.Size = New System.Drawing.Size(143, 21)
        Me.txtVisitorMinor.TabIndex = 6
        Me.txtVisitorMinor.Visible = False
        '
        'txtVisitor
        '
        Me.txtVisitor.Enabled = False
        Me.txtVisitor.Location = New System.Drawing.Point(331, 45)
        Me.txtVisitor.Name = "txtVisitor"
        Me.txtVisitor.Size = New System.Drawing.Size(143, 21)
        Me.txtVisitor.TabIndex = 6
        '
        'cmbOwner
        '
        Me.cmbOwner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOwner.Enabled = False
        Me.cmbOwner.FormattingEnabled = True
        Me.cmbOwner.Location = New System.Drawing.Point(162, 98)
        Me.cmbOwner.Name = "cmbOwner"
        Me.cmbOwner.Size = New System.Drawing.Size(142, 20)
        Me.cmbOwner.TabIndex = 5
        Me.cmbOwner.Visible = False
        '
        'cmbVisitorMinor
        '
        Me.cmbVisitorMinor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisitorMinor.Enabled = False
        Me.cmbVisitorMinor.FormattingEnabled = True
        Me.cmbVisitorMinor.Location = New System.Drawing.Point(162, 72)
        Me.cmbVisitorMinor.Name = "cmbVisitorMinor"
        Me.cmbVisitorMinor.Size = New System.Drawing.Size(142, 20)
        Me.cmbVisitorMinor.TabIndex = 5
        Me.cmbVisitorMinor.Visible = False
        '
        'cmbVisitor
        '
        Me.cmbVisitor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVisitor.Enabled = False
        Me.cmbVisitor.FormattingEnabled = True
        Me.cmbVisitor.Location = New System.Drawing.Point(162, 46)
        Me.cmbVisitor.Name = "cmbVisitor"
        Me.cmbVisitor.Size = New System.Drawing.Size(142, 20)
        Me.cmbVisitor.TabIndex = 5
        '
        'dtpTo
        '
        Me.dtpTo.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpTo.Location = New System.Drawing.Point(331, 18)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.ShowUpDown = True
        Me.dtpTo.Size = New System.Drawing.Size(143, 21)
        Me.dtpTo.TabIndex = 4
        '
        'chkOwner
        '
        Me.chkOwner.AutoSize = True
        Me.chkOwner.Location = New System.Drawing.Point(37, 99)
        Me.chkOwner.Name = "chkOwner"
        Me.chkOwner.Size = New System.Drawing.Size(15, 14)
        Me.chkOwner.TabIndex = 3
        Me.chkOwner.UseVisualStyleBackColor = True
        Me.chkOwner.Visible = False
        '
        'dtpFrom
        '
        Me.dtpFrom.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFrom.Location = New System.Drawing.Point(162, 18)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.ShowUpDown = True
        Me.dtpFrom.Size = New System.Drawing.Size(143, 21)
        Me.dtpFrom.TabIndex = 4
        '
        'chkVisitorMinor
        '
        Me.chkVisitorMinor.AutoSize = True
        Me.chkVisitorMinor.Location = New System.Drawing.Point(37, 73)
        Me.chkVisitorMinor.Name = "chkVisitorMinor"
        Me.chkVisitorMinor.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitorMinor.TabIndex = 3
        Me.chkVisitorMinor.UseVisualStyleBackColor = True
        Me.chkVisitorMinor.Visible = False
        '
        'chkVisitor
        '
        Me.chkVisitor.AutoSize = True
        Me.chkVisitor.Location = New System.Drawing.Point(37, 48)
        Me.chkVisitor.Name = "chkVisitor"
        Me.chkVisitor.Size = New System.Drawing.Size(15, 14)
        Me.chkVisitor.TabIndex = 3
        Me.chkVisitor.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(93, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "被访人"
        Me.Label8.Visible = False
        '
        'chkdate
        '
        Me.chkdate.AutoSize = True
        Me.chkdate.Checked = True
        Me.chkdate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkdate.Location = New System.Drawing.Point(37, 23)
        Me.chkdate.Name = "chkdate"
        Me.chkdate.Size = New System.Drawing.Size(15, 14)
        Me.chkdate.TabIndex = 3
        Me.chkdate.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(311, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 12)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "="
        Me.Label7.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(93, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "随行人员"
        Me.Label3.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(311, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 12)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "="
        Me.Label6.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(93, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "主访客人"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(311, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "="
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(308, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "到"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(93, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "登记日期"
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(541, 24)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(94, 32)
        Me.btnFind.TabIndex = 1
        Me.btnFind.Text = "查找访客"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 80)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvDetail)
        Me.SplitContainer1.Panel2Collapsed = True
        Me.SplitContainer1.Size = New System.Drawing.Size(914, 441)
        Me.SplitContainer1.SplitterDistance = 547
        Me.SplitContainer1.TabIndex = 1
        '
        'dgvDetail
        '
        Me.dgvDetail.AllowUserToAddRows = False
        Me.dgvDetail.AllowUserToDeleteRows = False
        Me.dgvDetail.AllowUserToResizeRows = False
        Me.dgvDetail.BackgroundColor = System.Drawing.Color.White
        Me.dgvDetail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDetail.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UserName, Me.Sex, Me.Address, Me.CardNo, Me.CredentialType, Me.CredentialNo, Me.Belonging})
        Me.dgvDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDetail.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetail.Name = "dgvDetail"
        Me.dgvDetail.ReadOnly = True
        Me.dgvDetail.RowHeadersVisible = False
        Me.dgvDetail.RowTemplate.Height = 19
        Me.dgvDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetail.Size = New System.Drawing.Size(96, 100)
        Me.dgvDetail.TabIndex = 0
        '
        'UserName
        '
        Me.UserName.DataPropertyName = "UserName"
        Me.UserName.HeaderText = "姓名"
        Me.UserName.Name = "UserName"
        Me.UserName.ReadOnly = True
        '
        'Sex
        '
        Me.Sex.DataPropertyName = "Sex"
        Me.Sex.HeaderText = "性别"
        Me.Sex.Name = "Sex"
        Me.Sex.ReadOnly = True
        '
        'Address
        '
        Me.Address.DataPropertyName = "Address"
        Me.Address.HeaderText = "住址"
        Me.Address.Name = "Address"
        Me.Address.ReadOnly = True
        '
        'CardNo
        '
        Me.CardNo.DataPropertyName = "CardNo"
        Me.CardNo.HeaderText = "卡号"
        Me.CardNo.Name = "CardNo"
        Me.CardNo.ReadOnly = True
        '
        'CredentialType
        '
        Me.CredentialType.DataPropertyName = "CredentialTypeString"
        Me.CredentialType.HeaderText = "证件类型"
        Me.CredentialType.Name = "CredentialType"
        Me.CredentialType.ReadOnly = True
        '
        'CredentialNo
        '
        Me.CredentialNo.DataPropertyName = "CredentialNo"
        Me.CredentialNo.HeaderText = "证件号码"
        Me.CredentialNo.Name = "CredentialNo"
        Me.CredentialNo.ReadOnly = True
        '
        'Belonging
        '
        Me.Belonging.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Belonging.DataPropertyName = "Belonging"
        Me.Belonging.HeaderText = "携带物品"
        Me.Belonging.MinimumWidth = 130
        Me.Belonging.Name = "Belonging"
        Me.Belonging.ReadOnly = True
        '
        'btnReadCard
        '
        Me.btnReadCard.Location = New System.Drawing.Point(808, 24)
        Me.btnReadCard.Name = "btnReadCard"
        Me.btnReadCard.Size = New System.Drawing.Size(94, 32)
        Me.btnReadCard.TabIndex = 9
        Me.btnReadCard.Text = "读卡"
        Me.btnReadCard.UseVisualStyleBackColor = True
        '
        'frm_Visitor_Find
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 521)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frm_Visitor_Find"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "选择要离开的访客"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvDetail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents txtVisitor As System.Windows.Forms.TextBox
    Friend WithEvents cmbVisitor As System.Windows.Forms.ComboBox
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkVisitorMinor As System.Windows.Forms.CheckBox
    Friend WithEvents chkVisitor As System.Windows.Forms.CheckBox
    Friend WithEvents chkdate As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents txtVisitorMinor As System.Windows.Forms.TextBox
    Friend WithEvents cmbVisitorMinor As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOwner As System.Windows.Forms.TextBox
    Friend WithEvents cmbOwner As System.Windows.Forms.ComboBox
    Friend WithEvents chkOwner As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents UserName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sex As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Address As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CardNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CredentialType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CredentialNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Belonging As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnReadCard As System.Windows.Forms.Button
End Class
