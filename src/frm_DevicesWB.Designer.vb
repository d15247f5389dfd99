<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DevicesWB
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
        Me.pnlLeft = New System.Windows.Forms.Panel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.edtDeviceMan = New System.Windows.Forms.TextBox
        Me.cbxDeviceStyle = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.edtDeviceMoney = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.edtDeviceSize = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.edtDeviceName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.edtDeviceNO = New System.Windows.Forms.TextBox
        Me.pan_btn = New System.Windows.Forms.Panel
        Me.chb_wei = New System.Windows.Forms.CheckBox
        Me.btn_WBDelete = New System.Windows.Forms.Button
        Me.btn_WB = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.dgvOwner = New System.Windows.Forms.DataGridView
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DepartmentEx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceNO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceSize = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceStyle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceMoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColDeviceMan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColOperator = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColAdddate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dgvOwnerWB = New System.Windows.Forms.DataGridView
        Me.IDWB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceDate = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceDateEnd = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDeviceMoney = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceBaoyang = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceBaoyangCorp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceCorp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceLinker = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceLinkerTel = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.adddateWB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.operatorWB = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceText = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlTop.SuspendLayout()
        Me.pan_btn.SuspendLayout()
        CType(Me.dgvOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvOwnerWB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(202, 473)
        Me.pnlLeft.TabIndex = 2
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.Controls.Add(Me.edtDeviceMan)
        Me.pnlTop.Controls.Add(Me.cbxDeviceStyle)
        Me.pnlTop.Controls.Add(Me.Label6)
        Me.pnlTop.Controls.Add(Me.Label5)
        Me.pnlTop.Controls.Add(Me.edtDeviceMoney)
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.edtDeviceSize)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.edtDeviceName)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.edtDeviceNO)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(202, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(634, 70)
        Me.pnlTop.TabIndex = 3
        '
        'edtDeviceMan
        '
        Me.edtDeviceMan.Location = New System.Drawing.Point(465, 33)
        Me.edtDeviceMan.Name = "edtDeviceMan"
        Me.edtDeviceMan.Size = New System.Drawing.Size(147, 21)
        Me.edtDeviceMan.TabIndex = 36
        '
        'cbxDeviceStyle
        '
        Me.cbxDeviceStyle.FormattingEnabled = True
        Me.cbxDeviceStyle.Location = New System.Drawing.Point(85, 34)
        Me.cbxDeviceStyle.Name = "cbxDeviceStyle"
        Me.cbxDeviceStyle.Size = New System.Drawing.Size(111, 20)
        Me.cbxDeviceStyle.TabIndex = 35
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(395, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "负责人"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(213, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "广告位价格"
        '
        'edtDeviceMoney
        '
        Me.edtDeviceMoney.Location = New System.Drawing.Point(280, 33)
        Me.edtDeviceMoney.Name = "edtDeviceMoney"
        Me.edtDeviceMoney.Size = New System.Drawing.Size(100, 21)
        Me.edtDeviceMoney.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "投放方式"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(395, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "广告位大小"
        '
        'edtDeviceSize
        '
        Me.edtDeviceSize.Location = New System.Drawing.Point(465, 6)
        Me.edtDeviceSize.Name = "edtDeviceSize"
        Me.edtDeviceSize.Size = New System.Drawing.Size(147, 21)
        Me.edtDeviceSize.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(213, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "广告位名称"
        '
        'edtDeviceName
        '
        Me.edtDeviceName.Location = New System.Drawing.Point(280, 6)
        Me.edtDeviceName.Name = "edtDeviceName"
        Me.edtDeviceName.Size = New System.Drawing.Size(100, 21)
        Me.edtDeviceName.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "广告位编号"
        '
        'edtDeviceNO
        '
        Me.edtDeviceNO.Location = New System.Drawing.Point(85, 6)
        Me.edtDeviceNO.Name = "edtDeviceNO"
        Me.edtDeviceNO.Size = New System.Drawing.Size(111, 21)
        Me.edtDeviceNO.TabIndex = 0
        '
        'pan_btn
        '
        Me.pan_btn.Controls.Add(Me.chb_wei)
        Me.pan_btn.Controls.Add(Me.btn_WBDelete)
        Me.pan_btn.Controls.Add(Me.btn_WB)
        Me.pan_btn.Controls.Add(Me.btnAdd)
        Me.pan_btn.Controls.Add(Me.btnEdit)
        Me.pan_btn.Controls.Add(Me.btnDelete)
        Me.pan_btn.Dock = System.Windows.Forms.DockStyle.Top
        Me.pan_btn.Location = New System.Drawing.Point(202, 70)
        Me.pan_btn.Name = "pan_btn"
        Me.pan_btn.Size = New System.Drawing.Size(634, 32)
        Me.pan_btn.TabIndex = 5
        '
        'chb_wei
        '
        Me.chb_wei.AutoSize = True
        Me.chb_wei.Dock = System.Windows.Forms.DockStyle.Right
        Me.chb_wei.Location = New System.Drawing.Point(550, 0)
        Me.chb_wei.Name = "chb_wei"
        Me.chb_wei.Size = New System.Drawing.Size(84, 32)
        Me.chb_wei.TabIndex = 41
        Me.chb_wei.Text = "空闲广告位"
        Me.chb_wei.UseVisualStyleBackColor = True
        '
        'btn_WBDelete
        '
        Me.btn_WBDelete.Location = New System.Drawing.Point(330, 3)
        Me.btn_WBDelete.Name = "btn_WBDelete"
        Me.btn_WBDelete.Size = New System.Drawing.Size(100, 23)
        Me.btn_WBDelete.TabIndex = 40
        Me.btn_WBDelete.Text = "删除广告投放记录"
        Me.btn_WBDelete.UseVisualStyleBackColor = True
        '
        'btn_WB
        '
        Me.btn_WB.Location = New System.Drawing.Point(195, 3)
        Me.btn_WB.Name = "btn_WB"
        Me.btn_WB.Size = New System.Drawing.Size(129, 23)
        Me.btn_WB.TabIndex = 39
        Me.btn_WB.Text = "登记广告投放记录"
        Me.btn_WB.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(0, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(59, 23)
        Me.btnAdd.TabIndex = 32
        Me.btnAdd.Text = "增加"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(65, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(59, 23)
        Me.btnEdit.TabIndex = 33
        Me.btnEdit.Text = "修改"
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(130, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(59, 23)
        Me.btnDelete.TabIndex = 34
        Me.btnDelete.Text = "删除"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'dgvOwner
        '
        Me.dgvOwner.AllowUserToAddRows = False
        Me.dgvOwner.AllowUserToDeleteRows = False
        Me.dgvOwner.AllowUserToResizeRows = False
        Me.dgvOwner.BackgroundColor = System.Drawing.Color.White
        Me.dgvOwner.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvOwner.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOwner.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.DepartmentEx, Me.DeviceNO, Me.DeviceName, Me.DeviceSize, Me.DeviceStyle, Me.DeviceMoney, Me.ColDeviceMan, Me.ColOperator, Me.ColAdddate})
        Me.dgvOwner.Location = New System.Drawing.Point(208, 125)
        Me.dgvOwner.Name = "dgvOwner"
        Me.dgvOwner.ReadOnly = True
        Me.dgvOwner.RowHeadersVisible = False
        Me.dgvOwner.RowTemplate.Height = 20
        Me.dgvOwner.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOwner.Size = New System.Drawing.Size(616, 127)
        Me.dgvOwner.TabIndex = 6
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        '
        'DepartmentEx
        '
        Me.DepartmentEx.DataPropertyName = "DepartmentEx"
        Me.DepartmentEx.HeaderText = "DepartmentEx"
        Me.DepartmentEx.Name = "DepartmentEx"
        Me.DepartmentEx.ReadOnly = True
        Me.DepartmentEx.Visible = False
        '
        'DeviceNO
        '
        Me.DeviceNO.DataPropertyName = "DeviceNO"
        Me.DeviceNO.HeaderText = "广告位编号"
        Me.DeviceNO.Name = "DeviceNO"
        Me.DeviceNO.ReadOnly = True
        '
        'DeviceName
        '
        Me.DeviceName.DataPropertyName = "DeviceName"
        Me.DeviceName.HeaderText = "广告位名称"
        Me.DeviceName.Name = "DeviceName"
        Me.DeviceName.ReadOnly = True
        '
        'DeviceSize
        '
        Me.DeviceSize.DataPropertyName = "DeviceSize"
        Me.DeviceSize.HeaderText = "广告位大小"
        Me.DeviceSize.Name = "DeviceSize"
        Me.DeviceSize.ReadOnly = True
        '
        'DeviceStyle
        '
        Me.DeviceStyle.DataPropertyName = "DeviceStyle"
        Me.DeviceStyle.HeaderText = "投放方式"
        Me.DeviceStyle.Name = "DeviceStyle"
        Me.DeviceStyle.ReadOnly = True
        '
        'DeviceMoney
        '
        Me.DeviceMoney.DataPropertyName = "DeviceMoney"
        Me.DeviceMoney.HeaderText = "广告位价格"
        Me.DeviceMoney.Name = "DeviceMoney"
        Me.DeviceMoney.ReadOnly = True
        '
        'ColDeviceMan
        '
        Me.ColDeviceMan.DataPropertyName = "DeviceMan"
        Me.ColDeviceMan.HeaderText = "负责人"
        Me.ColDeviceMan.Name = "ColDeviceMan"
        Me.ColDeviceMan.ReadOnly = True
        '
        'ColOperator
        '
        Me.ColOperator.DataPropertyName = "Operator"
        Me.ColOperator.HeaderText = "操作员"
        Me.ColOperator.Name = "ColOperator"
        Me.ColOperator.ReadOnly = True
        '
        'ColAdddate
        '
        Me.ColAdddate.DataPropertyName = "Adddate"
        Me.ColAdddate.HeaderText = "录入时间"
        Me.ColAdddate.Name = "ColAdddate"
        Me.ColAdddate.ReadOnly = True
        '
        'dgvOwnerWB
        '
        Me.dgvOwnerWB.AllowUserToAddRows = False
        Me.dgvOwnerWB.AllowUserToDeleteRows = False
        Me.dgvOwnerWB.AllowUserToResizeRows = False
        Me.dgvOwnerWB.BackgroundColor = System.Drawing.Color.White
        Me.dgvOwnerWB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvOwnerWB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvOwnerWB.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDWB, Me.DeviceDate, Me.DeviceDateEnd, Me.colDeviceMoney, Me.DeviceBaoyang, Me.DeviceBaoyangCorp, Me.DeviceCorp, Me.DeviceLinker, Me.DeviceLinkerTel, Me.adddateWB, Me.operatorWB, Me.DeviceText})
        Me.dgvOwnerWB.Location = New System.Drawing.Point(208, 278)
        Me.dgvOwnerWB.Name = "dgvOwnerWB"
        Me.dgvOwnerWB.ReadOnly = True
        Me.dgvOwnerWB.RowHeadersVisible = False
        Me.dgvOwnerWB.RowTemplate.Height = 20
        Me.dgvOwnerWB.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvOwnerWB.Size = New System.Drawing.Size(606, 183)
        Me.dgvOwnerWB.TabIndex = 7
        '
        'IDWB
        '
        Me.IDWB.DataPropertyName = "ID"
        Me.IDWB.HeaderText = "ID"
        Me.IDWB.Name = "IDWB"
        Me.IDWB.ReadOnly = True
        Me.IDWB.Visible = False
        '
        'DeviceDate
        '
        Me.DeviceDate.DataPropertyName = "DeviceDate"
        Me.DeviceDate.HeaderText = "开始投放日期"
        Me.DeviceDate.Name = "DeviceDate"
        Me.DeviceDate.ReadOnly = True
        '
        'DeviceDateEnd
        '
        Me.DeviceDateEnd.DataPropertyName = "DeviceDateEnd"
        Me.DeviceDateEnd.HeaderText = "结束投放日期"
        Me.DeviceDateEnd.Name = "DeviceDateEnd"
        Me.DeviceDateEnd.ReadOnly = True
        '
        'colDeviceMoney
        '
        Me.colDeviceMoney.DataPropertyName = "DeviceMoney"
        Me.colDeviceMoney.HeaderText = "实际投放价格"
        Me.colDeviceMoney.Name = "colDeviceMoney"
        Me.colDeviceMoney.ReadOnly = True
        '
        'DeviceBaoyang
        '
        Me.DeviceBaoyang.DataPropertyName = "DeviceBaoyang"
        Me.DeviceBaoyang.HeaderText = "保养人员"
        Me.DeviceBaoyang.Name = "DeviceBaoyang"
        Me.DeviceBaoyang.ReadOnly = True
        '
        'DeviceBaoyangCorp
        '
        Me.DeviceBaoyangCorp.DataPropertyName = "DeviceBaoyangCorp"
        Me.DeviceBaoyangCorp.HeaderText = "保养公司"
        Me.DeviceBaoyangCorp.Name = "DeviceBaoyangCorp"
        Me.DeviceBaoyangCorp.ReadOnly = True
        '
        'DeviceCorp
        '
        Me.DeviceCorp.DataPropertyName = "DeviceCorp"
        Me.DeviceCorp.HeaderText = "投放公司"
        Me.DeviceCorp.Name = "DeviceCorp"
        Me.DeviceCorp.ReadOnly = True
        '
        'DeviceLinker
        '
        Me.DeviceLinker.DataPropertyName = "DeviceLinker"
        Me.DeviceLinker.HeaderText = "投放联系人"
        Me.DeviceLinker.Name = "DeviceLinker"
        Me.DeviceLinker.ReadOnly = True
        '
        'DeviceLinkerTel
        '
        Me.DeviceLinkerTel.DataPropertyName = "DeviceLinkerTel"
        Me.DeviceLinkerTel.HeaderText = "投放联系人电话"
        Me.DeviceLinkerTel.Name = "DeviceLinkerTel"
        Me.DeviceLinkerTel.ReadOnly = True
        '
        'adddateWB
        '
        Me.adddateWB.DataPropertyName = "adddate"
        Me.adddateWB.HeaderText = "录入日期"
        Me.adddateWB.Name = "adddateWB"
        Me.adddateWB.ReadOnly = True
        '
        'operatorWB
        '
        Me.operatorWB.DataPropertyName = "operator"
        Me.operatorWB.HeaderText = "操作员"
        Me.operatorWB.Name = "operatorWB"
        Me.operatorWB.ReadOnly = True
        '
        'DeviceText
        '
        Me.DeviceText.DataPropertyName = "DeviceText"
        Me.DeviceText.HeaderText = "备注"
        Me.DeviceText.Name = "DeviceText"
        Me.DeviceText.ReadOnly = True
        '
        'frm_DevicesWB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(836, 473)
        Me.Controls.Add(Me.dgvOwnerWB)
        Me.Controls.Add(Me.dgvOwner)
        Me.Controls.Add(Me.pan_btn)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlLeft)
        Me.Name = "frm_DevicesWB"
        Me.Text = "广告位信息"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pan_btn.ResumeLayout(False)
        Me.pan_btn.PerformLayout()
        CType(Me.dgvOwner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvOwnerWB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents cbxDeviceStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents edtDeviceMoney As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents edtDeviceSize As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents edtDeviceName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents edtDeviceNO As System.Windows.Forms.TextBox
    Friend WithEvents pan_btn As System.Windows.Forms.Panel
    Friend WithEvents chb_wei As System.Windows.Forms.CheckBox
    Friend WithEvents btn_WBDelete As System.Windows.Forms.Button
    Friend WithEvents btn_WB As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents dgvOwner As System.Windows.Forms.DataGridView
    Friend WithEvents dgvOwnerWB As System.Windows.Forms.DataGridView
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DepartmentEx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceNO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceStyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceMoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDeviceMan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOperator As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColAdddate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents edtDeviceMan As System.Windows.Forms.TextBox
    Friend WithEvents IDWB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceDateEnd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDeviceMoney As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceBaoyang As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceBaoyangCorp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceCorp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceLinker As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceLinkerTel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents adddateWB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents operatorWB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceText As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
