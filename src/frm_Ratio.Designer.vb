<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Ratio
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
        Me.TabHouse = New System.Windows.Forms.TabPage()
        Me.txtFeeHouse = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNameHouse = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtIDHourse = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvHouse = New System.Windows.Forms.DataGridView()
        Me.HouseID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HouseName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HouseFee = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDeleteHouse = New System.Windows.Forms.Button()
        Me.btnModifyHouse = New System.Windows.Forms.Button()
        Me.btnAddHouse = New System.Windows.Forms.Button()
        Me.TabCompany = New System.Windows.Forms.TabPage()
        Me.txtFeeCompany = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNameCompany = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtIDCompany = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dgvCompany = New System.Windows.Forms.DataGridView()
        Me.CompanyID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CompanyNames = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CompanyFee = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDeleteCompany = New System.Windows.Forms.Button()
        Me.btnModifyCompany = New System.Windows.Forms.Button()
        Me.btnAddCompany = New System.Windows.Forms.Button()
        Me.TabTempCar = New System.Windows.Forms.TabPage()
        Me.dgvTempCar = New System.Windows.Forms.DataGridView()
        Me.TempCarID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TempCarName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TempCarStartTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TempCarEndTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TempCarFee = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDeleteTempCar = New System.Windows.Forms.Button()
        Me.btnModifyTempCar = New System.Windows.Forms.Button()
        Me.btnAddTempCar = New System.Windows.Forms.Button()
        Me.txtFeeTempCar = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEndTimeTempCar = New System.Windows.Forms.TextBox()
        Me.txtStartTimeTempCar = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtNameTempCar = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtIDTempCar = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabCar = New System.Windows.Forms.TabPage()
        Me.cmbUnitCar = New System.Windows.Forms.ComboBox()
        Me.cmbCarType = New System.Windows.Forms.ComboBox()
        Me.dgvCar = New System.Windows.Forms.DataGridView()
        Me.CarID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CarName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CarType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CarTypeString = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CarCountString = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CarCountNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CarCountUnit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CarFee = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnDeleteCar = New System.Windows.Forms.Button()
        Me.btnModifyCar = New System.Windows.Forms.Button()
        Me.btnAddCar = New System.Windows.Forms.Button()
        Me.txtFeeCar = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtNumberCar = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtNameCar = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtIDCar = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabHouse.SuspendLayout()
        CType(Me.dgvHouse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCompany.SuspendLayout()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTempCar.SuspendLayout()
        CType(Me.dgvTempCar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCar.SuspendLayout()
        CType(Me.dgvCar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabHouse)
        Me.TabControl1.Controls.Add(Me.TabCompany)
        Me.TabControl1.Controls.Add(Me.TabTempCar)
        Me.TabControl1.Controls.Add(Me.TabCar)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(476, 364)
        Me.TabControl1.TabIndex = 0
        '
        'TabHouse
        '
        Me.TabHouse.Controls.Add(Me.txtFeeHouse)
        Me.TabHouse.Controls.Add(Me.Label3)
        Me.TabHouse.Controls.Add(Me.txtNameHouse)
        Me.TabHouse.Controls.Add(Me.Label4)
        Me.TabHouse.Controls.Add(Me.Label2)
        Me.TabHouse.Controls.Add(Me.txtIDHourse)
        Me.TabHouse.Controls.Add(Me.Label1)
        Me.TabHouse.Controls.Add(Me.dgvHouse)
        Me.TabHouse.Controls.Add(Me.btnDeleteHouse)
        Me.TabHouse.Controls.Add(Me.btnModifyHouse)
        Me.TabHouse.Controls.Add(Me.btnAddHouse)
        Me.TabHouse.Location = New System.Drawing.Point(4, 22)
        Me.TabHouse.Name = "TabHouse"
        Me.TabHouse.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHouse.Size = New System.Drawing.Size(468, 338)
        Me.TabHouse.TabIndex = 0
        Me.TabHouse.Text = "住宅物业费率"
        Me.TabHouse.UseVisualStyleBackColor = True
        '
        'txtFeeHouse
        '
        Me.txtFeeHouse.Location = New System.Drawing.Point(57, 51)
        Me.txtFeeHouse.MaxLength = 7
        Me.txtFeeHouse.Name = "txtFeeHouse"
        Me.txtFeeHouse.Size = New System.Drawing.Size(72, 21)
        Me.txtFeeHouse.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "每月"
        '
        'txtNameHouse
        '
        Me.txtNameHouse.Location = New System.Drawing.Point(210, 17)
        Me.txtNameHouse.MaxLength = 10
        Me.txtNameHouse.Name = "txtNameHouse"
        Me.txtNameHouse.Size = New System.Drawing.Size(140, 21)
        Me.txtNameHouse.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(132, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "元/㎡"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(176, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "名称"
        '
        'txtIDHourse
        '
        Me.txtIDHourse.Location = New System.Drawing.Point(57, 17)
        Me.txtIDHourse.MaxLength = 2
        Me.txtIDHourse.Name = "txtIDHourse"
        Me.txtIDHourse.Size = New System.Drawing.Size(72, 21)
        Me.txtIDHourse.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "编号"
        '
        'dgvHouse
        '
        Me.dgvHouse.AllowUserToAddRows = False
        Me.dgvHouse.AllowUserToDeleteRows = False
        Me.dgvHouse.AllowUserToResizeRows = False
        Me.dgvHouse.BackgroundColor = System.Drawing.Color.White
        Me.dgvHouse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvHouse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHouse.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.HouseID, Me.HouseName, Me.HouseFee})
        Me.dgvHouse.Location = New System.Drawing.Point(15, 97)
        Me.dgvHouse.Name = "dgvHouse"
        Me.dgvHouse.ReadOnly = True
        Me.dgvHouse.RowHeadersVisible = False
        Me.dgvHouse.RowTemplate.Height = 20
        Me.dgvHouse.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvHouse.Size = New System.Drawing.Size(435, 236)
        Me.dgvHouse.TabIndex = 7
        '
        'HouseID
        '
        Me.HouseID.DataPropertyName = "FID"
        Me.HouseID.HeaderText = "编号"
        Me.HouseID.Name = "HouseID"
        Me.HouseID.ReadOnly = True
        '
        'HouseName
        '
        Me.HouseName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.HouseName.DataPropertyName = "FName"
        Me.HouseName.HeaderText = "名称"
        Me.HouseName.Name = "HouseName"
        Me.HouseName.ReadOnly = True
        '
        'HouseFee
        '
        Me.HouseFee.DataPropertyName = "FValue"
        Me.HouseFee.HeaderText = "元/㎡"
        Me.HouseFee.Name = "HouseFee"
        Me.HouseFee.ReadOnly = True
        '
        'btnDeleteHouse
        '
        Me.btnDeleteHouse.Location = New System.Drawing.Point(375, 73)
        Me.btnDeleteHouse.Name = "btnDeleteHouse"
        Me.btnDeleteHouse.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteHouse.TabIndex = 5
        Me.btnDeleteHouse.Text = "删除"
        Me.btnDeleteHouse.UseVisualStyleBackColor = True
        '
        'btnModifyHouse
        '
        Me.btnModifyHouse.Location = New System.Drawing.Point(375, 44)
        Me.btnModifyHouse.Name = "btnModifyHouse"
        Me.btnModifyHouse.Size = New System.Drawing.Size(75, 23)
        Me.btnModifyHouse.TabIndex = 4
        Me.btnModifyHouse.Text = "修改"
        Me.btnModifyHouse.UseVisualStyleBackColor = True
        '
        'btnAddHouse
        '
        Me.btnAddHouse.Location = New System.Drawing.Point(375, 15)
        Me.btnAddHouse.Name = "btnAddHouse"
        Me.btnAddHouse.Size = New System.Drawing.Size(75, 23)
        Me.btnAddHouse.TabIndex = 3
        Me.btnAddHouse.Text = "新增"
        Me.btnAddHouse.UseVisualStyleBackColor = True
        '
        'TabCompany
        '
        Me.TabCompany.Controls.Add(Me.txtFeeCompany)
        Me.TabCompany.Controls.Add(Me.Label5)
        Me.TabCompany.Controls.Add(Me.txtNameCompany)
        Me.TabCompany.Controls.Add(Me.Label6)
        Me.TabCompany.Controls.Add(Me.Label7)
        Me.TabCompany.Controls.Add(Me.txtIDCompany)
        Me.TabCompany.Controls.Add(Me.Label8)
        Me.TabCompany.Controls.Add(Me.dgvCompany)
        Me.TabCompany.Controls.Add(Me.btnDeleteCompany)
        Me.TabCompany.Controls.Add(Me.btnModifyCompany)
        Me.TabCompany.Controls.Add(Me.btnAddCompany)
        Me.TabCompany.Location = New System.Drawing.Point(4, 22)
        Me.TabCompany.Name = "TabCompany"
        Me.TabCompany.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCompany.Size = New System.Drawing.Size(468, 338)
        Me.TabCompany.TabIndex = 1
        Me.TabCompany.Text = "商铺物业费率"
        Me.TabCompany.UseVisualStyleBackColor = True
        '
        'txtFeeCompany
        '
        Me.txtFeeCompany.Location = New System.Drawing.Point(60, 49)
        Me.txtFeeCompany.MaxLength = 7
        Me.txtFeeCompany.Name = "txtFeeCompany"
        Me.txtFeeCompany.Size = New System.Drawing.Size(72, 21)
        Me.txtFeeCompany.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(27, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "每月"
        '
        'txtNameCompany
        '
        Me.txtNameCompany.Location = New System.Drawing.Point(213, 15)
        Me.txtNameCompany.MaxLength = 10
        Me.txtNameCompany.Name = "txtNameCompany"
        Me.txtNameCompany.Size = New System.Drawing.Size(140, 21)
        Me.txtNameCompany.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(135, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 12)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "元/㎡"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(179, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "名称"
        '
        'txtIDCompany
        '
        Me.txtIDCompany.Location = New System.Drawing.Point(60, 15)
        Me.txtIDCompany.MaxLength = 2
        Me.txtIDCompany.Name = "txtIDCompany"
        Me.txtIDCompany.Size = New System.Drawing.Size(72, 21)
        Me.txtIDCompany.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(27, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "编号"
        '
        'dgvCompany
        '
        Me.dgvCompany.AllowUserToAddRows = False
        Me.dgvCompany.AllowUserToDeleteRows = False
        Me.dgvCompany.AllowUserToResizeRows = False
        Me.dgvCompany.BackgroundColor = System.Drawing.Color.White
        Me.dgvCompany.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvCompany.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCompany.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CompanyID, Me.CompanyNames, Me.CompanyFee})
        Me.dgvCompany.Location = New System.Drawing.Point(15, 95)
        Me.dgvCompany.Name = "dgvCompany"
        Me.dgvCompany.ReadOnly = True
        Me.dgvCompany.RowHeadersVisible = False
        Me.dgvCompany.RowTemplate.Height = 20
        Me.dgvCompany.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCompany.Size = New System.Drawing.Size(434, 238)
        Me.dgvCompany.TabIndex = 7
        '
        'CompanyID
        '
        Me.CompanyID.DataPropertyName = "FID"
        Me.CompanyID.HeaderText = "编号"
        Me.CompanyID.Name = "CompanyID"
        Me.CompanyID.ReadOnly = True
        '
        'CompanyNames
        '
        Me.CompanyNames.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CompanyNames.DataPropertyName = "FName"
        Me.CompanyNames.HeaderText = "名称"
        Me.CompanyNames.Name = "CompanyNames"
        Me.CompanyNames.ReadOnly = True
        '
        'CompanyFee
        '
        Me.CompanyFee.DataPropertyName = "FValue"
        Me.CompanyFee.HeaderText = "元/㎡"
        Me.CompanyFee.Name = "CompanyFee"
        Me.CompanyFee.ReadOnly = True
        '
        'btnDeleteCompany
        '
        Me.btnDeleteCompany.Location = New System.Drawing.Point(374, 71)
        Me.btnDeleteCompany.Name = "btnDeleteCompany"
        Me.btnDeleteCompany.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteCompany.TabIndex = 5
        Me.btnDeleteCompany.Text = "删除"
        Me.btnDeleteCompany.UseVisualStyleBackColor = True
        '
        'btnModifyCompany
        '
        Me.btnModifyCompany.Location = New System.Drawing.Point(374, 42)
        Me.btnModifyCompany.Name = "btnModifyCompany"
        Me.btnModifyCompany.Size = New System.Drawing.Size(75, 23)
        Me.btnModifyCompany.TabIndex = 4
        Me.btnModifyCompany.Text = "修改"
        Me.btnModifyCompany.UseVisualStyleBackColor = True
        '
        'btnAddCompany
        '
        Me.btnAddCompany.Location = New System.Drawing.Point(374, 13)
        Me.btnAddCompany.Name = "btnAddCompany"
        Me.btnAddCompany.Size = New System.Drawing.Size(75, 23)
        Me.btnAddCompany.TabIndex = 3
        Me.btnAddCompany.Text = "新增"
        Me.btnAddCompany.UseVisualStyleBackColor = True
        '
        'TabTempCar
        '
        Me.TabTempCar.Controls.Add(Me.dgvTempCar)
        Me.TabTempCar.Controls.Add(Me.btnDeleteTempCar)
        Me.TabTempCar.Controls.Add(Me.btnModifyTempCar)
        Me.TabTempCar.Controls.Add(Me.btnAddTempCar)
        Me.TabTempCar.Controls.Add(Me.txtFeeTempCar)
        Me.TabTempCar.Controls.Add(Me.Label14)
        Me.TabTempCar.Controls.Add(Me.txtEndTimeTempCar)
        Me.TabTempCar.Controls.Add(Me.txtStartTimeTempCar)
        Me.TabTempCar.Controls.Add(Me.Label9)
        Me.TabTempCar.Controls.Add(Me.Label13)
        Me.TabTempCar.Controls.Add(Me.Label15)
        Me.TabTempCar.Controls.Add(Me.txtNameTempCar)
        Me.TabTempCar.Controls.Add(Me.Label10)
        Me.TabTempCar.Controls.Add(Me.Label11)
        Me.TabTempCar.Controls.Add(Me.txtIDTempCar)
        Me.TabTempCar.Controls.Add(Me.Label12)
        Me.TabTempCar.Location = New System.Drawing.Point(4, 22)
        Me.TabTempCar.Name = "TabTempCar"
        Me.TabTempCar.Size = New System.Drawing.Size(468, 338)
        Me.TabTempCar.TabIndex = 2
        Me.TabTempCar.Text = "临时车辆停车费费率"
        Me.TabTempCar.UseVisualStyleBackColor = True
        '
        'dgvTempCar
        '
        Me.dgvTempCar.AllowUserToAddRows = False
        Me.dgvTempCar.AllowUserToDeleteRows = False
        Me.dgvTempCar.AllowUserToResizeRows = False
        Me.dgvTempCar.BackgroundColor = System.Drawing.Color.White
        Me.dgvTempCar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvTempCar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvTempCar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TempCarID, Me.TempCarName, Me.TempCarStartTime, Me.TempCarEndTime, Me.TempCarFee})
        Me.dgvTempCar.Location = New System.Drawing.Point(17, 96)
        Me.dgvTempCar.Name = "dgvTempCar"
        Me.dgvTempCar.ReadOnly = True
        Me.dgvTempCar.RowHeadersVisible = False
        Me.dgvTempCar.RowTemplate.Height = 20
        Me.dgvTempCar.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTempCar.Size = New System.Drawing.Size(434, 239)
        Me.dgvTempCar.TabIndex = 8
        '
        'TempCarID
        '
        Me.TempCarID.DataPropertyName = "FID"
        Me.TempCarID.HeaderText = "编号"
        Me.TempCarID.Name = "TempCarID"
        Me.TempCarID.ReadOnly = True
        Me.TempCarID.Width = 50
        '
        'TempCarName
        '
        Me.TempCarName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TempCarName.DataPropertyName = "FName"
        Me.TempCarName.HeaderText = "名称"
        Me.TempCarName.MinimumWidth = 100
        Me.TempCarName.Name = "TempCarName"
        Me.TempCarName.ReadOnly = True
        '
        'TempCarStartTime
        '
        Me.TempCarStartTime.DataPropertyName = "FStartTime"
        Me.TempCarStartTime.HeaderText = "停留时间从"
        Me.TempCarStartTime.Name = "TempCarStartTime"
        Me.TempCarStartTime.ReadOnly = True
        Me.TempCarStartTime.Width = 90
        '
        'TempCarEndTime
        '
        Me.TempCarEndTime.DataPropertyName = "FEndTime"
        Me.TempCarEndTime.HeaderText = "至(分钟)"
        Me.TempCarEndTime.Name = "TempCarEndTime"
        Me.TempCarEndTime.ReadOnly = True
        Me.TempCarEndTime.Width = 90
        '
        'TempCarFee
        '
        Me.TempCarFee.DataPropertyName = "FValue"
        Me.TempCarFee.HeaderText = "共收费"
        Me.TempCarFee.Name = "TempCarFee"
        Me.TempCarFee.ReadOnly = True
        Me.TempCarFee.Width = 70
        '
        'btnDeleteTempCar
        '
        Me.btnDeleteTempCar.Location = New System.Drawing.Point(376, 67)
        Me.btnDeleteTempCar.Name = "btnDeleteTempCar"
        Me.btnDeleteTempCar.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteTempCar.TabIndex = 7
        Me.btnDeleteTempCar.Text = "删除"
        Me.btnDeleteTempCar.UseVisualStyleBackColor = True
        '
        'btnModifyTempCar
        '
        Me.btnModifyTempCar.Location = New System.Drawing.Point(376, 38)
        Me.btnModifyTempCar.Name = "btnModifyTempCar"
        Me.btnModifyTempCar.Size = New System.Drawing.Size(75, 23)
        Me.btnModifyTempCar.TabIndex = 6
        Me.btnModifyTempCar.Text = "修改"
        Me.btnModifyTempCar.UseVisualStyleBackColor = True
        '
        'btnAddTempCar
        '
        Me.btnAddTempCar.Location = New System.Drawing.Point(376, 9)
        Me.btnAddTempCar.Name = "btnAddTempCar"
        Me.btnAddTempCar.Size = New System.Drawing.Size(75, 23)
        Me.btnAddTempCar.TabIndex = 5
        Me.btnAddTempCar.Text = "新增"
        Me.btnAddTempCar.UseVisualStyleBackColor = True
        '
        'txtFeeTempCar
        '
        Me.txtFeeTempCar.Location = New System.Drawing.Point(98, 65)
        Me.txtFeeTempCar.MaxLength = 7
        Me.txtFeeTempCar.Name = "txtFeeTempCar"
        Me.txtFeeTempCar.Size = New System.Drawing.Size(72, 21)
        Me.txtFeeTempCar.TabIndex = 4
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(51, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "共收费"
        '
        'txtEndTimeTempCar
        '
        Me.txtEndTimeTempCar.Location = New System.Drawing.Point(230, 38)
        Me.txtEndTimeTempCar.MaxLength = 7
        Me.txtEndTimeTempCar.Name = "txtEndTimeTempCar"
        Me.txtEndTimeTempCar.Size = New System.Drawing.Size(72, 21)
        Me.txtEndTimeTempCar.TabIndex = 3
        '
        'txtStartTimeTempCar
        '
        Me.txtStartTimeTempCar.Location = New System.Drawing.Point(98, 38)
        Me.txtStartTimeTempCar.MaxLength = 7
        Me.txtStartTimeTempCar.Name = "txtStartTimeTempCar"
        Me.txtStartTimeTempCar.Size = New System.Drawing.Size(72, 21)
        Me.txtStartTimeTempCar.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(39, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "停留时间"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(173, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "元"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(305, 43)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "分钟内"
        '
        'txtNameTempCar
        '
        Me.txtNameTempCar.Location = New System.Drawing.Point(230, 11)
        Me.txtNameTempCar.MaxLength = 10
        Me.txtNameTempCar.Name = "txtNameTempCar"
        Me.txtNameTempCar.Size = New System.Drawing.Size(140, 21)
        Me.txtNameTempCar.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(196, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "至"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(196, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "名称"
        '
        'txtIDTempCar
        '
        Me.txtIDTempCar.Location = New System.Drawing.Point(98, 11)
        Me.txtIDTempCar.MaxLength = 2
        Me.txtIDTempCar.Name = "txtIDTempCar"
        Me.txtIDTempCar.Size = New System.Drawing.Size(72, 21)
        Me.txtIDTempCar.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(65, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "编号"
        '
        'TabCar
        '
        Me.TabCar.Controls.Add(Me.cmbUnitCar)
        Me.TabCar.Controls.Add(Me.cmbCarType)
        Me.TabCar.Controls.Add(Me.dgvCar)
        Me.TabCar.Controls.Add(Me.btnDeleteCar)
        Me.TabCar.Controls.Add(Me.btnModifyCar)
        Me.TabCar.Controls.Add(Me.btnAddCar)
        Me.TabCar.Controls.Add(Me.txtFeeCar)
        Me.TabCar.Controls.Add(Me.Label17)
        Me.TabCar.Controls.Add(Me.txtNumberCar)
        Me.TabCar.Controls.Add(Me.Label18)
        Me.TabCar.Controls.Add(Me.Label19)
        Me.TabCar.Controls.Add(Me.Label20)
        Me.TabCar.Controls.Add(Me.Label21)
        Me.TabCar.Controls.Add(Me.txtNameCar)
        Me.TabCar.Controls.Add(Me.Label23)
        Me.TabCar.Controls.Add(Me.txtIDCar)
        Me.TabCar.Controls.Add(Me.Label24)
        Me.TabCar.Location = New System.Drawing.Point(4, 22)
        Me.TabCar.Name = "TabCar"
        Me.TabCar.Size = New System.Drawing.Size(468, 338)
        Me.TabCar.TabIndex = 3
        Me.TabCar.Text = "固定车辆收费标准"
        Me.TabCar.UseVisualStyleBackColor = True
        '
        'cmbUnitCar
        '
        Me.cmbUnitCar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitCar.FormattingEnabled = True
        Me.cmbUnitCar.Items.AddRange(New Object() {"月", "季度", "年"})
        Me.cmbUnitCar.Location = New System.Drawing.Point(155, 62)
        Me.cmbUnitCar.Name = "cmbUnitCar"
        Me.cmbUnitCar.Size = New System.Drawing.Size(58, 20)
        Me.cmbUnitCar.TabIndex = 4
        '
        'cmbCarType
        '
        Me.cmbCarType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCarType.FormattingEnabled = True
        Me.cmbCarType.Items.AddRange(New Object() {"小型车", "中型车", "大型车", "电动车", "摩托车"})
        Me.cmbCarType.Location = New System.Drawing.Point(77, 36)
        Me.cmbCarType.Name = "cmbCarType"
        Me.cmbCarType.Size = New System.Drawing.Size(76, 20)
        Me.cmbCarType.TabIndex = 2
        '
        'dgvCar
        '
        Me.dgvCar.AllowUserToAddRows = False
        Me.dgvCar.AllowUserToDeleteRows = False
        Me.dgvCar.AllowUserToResizeRows = False
        Me.dgvCar.BackgroundColor = System.Drawing.Color.White
        Me.dgvCar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvCar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvCar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CarID, Me.CarName, Me.CarType, Me.CarTypeString, Me.CarCountString, Me.CarCountNumber, Me.CarCountUnit, Me.CarFee})
        Me.dgvCar.Location = New System.Drawing.Point(18, 93)
        Me.dgvCar.Name = "dgvCar"
        Me.dgvCar.ReadOnly = True
        Me.dgvCar.RowHeadersVisible = False
        Me.dgvCar.RowTemplate.Height = 20
        Me.dgvCar.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCar.Size = New System.Drawing.Size(434, 239)
        Me.dgvCar.TabIndex = 9
        '
        'CarID
        '
        Me.CarID.DataPropertyName = "FID"
        Me.CarID.HeaderText = "编号"
        Me.CarID.Name = "CarID"
        Me.CarID.ReadOnly = True
        Me.CarID.Width = 50
        '
        'CarName
        '
        Me.CarName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CarName.DataPropertyName = "FName"
        Me.CarName.HeaderText = "名称"
        Me.CarName.MinimumWidth = 100
        Me.CarName.Name = "CarName"
        Me.CarName.ReadOnly = True
        '
        'CarType
        '
        Me.CarType.DataPropertyName = "FCarType"
        Me.CarType.HeaderText = "CarType"
        Me.CarType.Name = "CarType"
        Me.CarType.ReadOnly = True
        Me.CarType.Visible = False
        Me.CarType.Width = 90
        '
        'CarTypeString
        '
        Me.CarTypeString.DataPropertyName = "FCarTypeString"
        Me.CarTypeString.HeaderText = "车型"
        Me.CarTypeString.Name = "CarTypeString"
        Me.CarTypeString.ReadOnly = True
        '
        'CarCountString
        '
        Me.CarCountString.DataPropertyName = "FCountString"
        Me.CarCountString.HeaderText = "周期"
        Me.CarCountString.Name = "CarCountString"
        Me.CarCountString.ReadOnly = True
        Me.CarCountString.Width = 90
        '
        'CarCountNumber
        '
        Me.CarCountNumber.DataPropertyName = "FCountNumber"
        Me.CarCountNumber.HeaderText = "CarCountNumber"
        Me.CarCountNumber.Name = "CarCountNumber"
        Me.CarCountNumber.ReadOnly = True
        Me.CarCountNumber.Visible = False
        '
        'CarCountUnit
        '
        Me.CarCountUnit.DataPropertyName = "FCountUnit"
        Me.CarCountUnit.HeaderText = "CarCountUnit"
        Me.CarCountUnit.Name = "CarCountUnit"
        Me.CarCountUnit.ReadOnly = True
        Me.CarCountUnit.Visible = False
        '
        'CarFee
        '
        Me.CarFee.DataPropertyName = "FValue"
        Me.CarFee.HeaderText = "应缴费"
        Me.CarFee.Name = "CarFee"
        Me.CarFee.ReadOnly = True
        Me.CarFee.Width = 70
        '
        'btnDeleteCar
        '
        Me.btnDeleteCar.Location = New System.Drawing.Point(377, 64)
        Me.btnDeleteCar.Name = "btnDeleteCar"
        Me.btnDeleteCar.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteCar.TabIndex = 8
        Me.btnDeleteCar.Text = "删除"
        Me.btnDeleteCar.UseVisualStyleBackColor = True
        '
        'btnModifyCar
        '
        Me.btnModifyCar.Location = New System.Drawing.Point(377, 35)
        Me.btnModifyCar.Name = "btnModifyCar"
        Me.btnModifyCar.Size = New System.Drawing.Size(75, 23)
        Me.btnModifyCar.TabIndex = 7
        Me.btnModifyCar.Text = "修改"
        Me.btnModifyCar.UseVisualStyleBackColor = True
        '
        'btnAddCar
        '
        Me.btnAddCar.Location = New System.Drawing.Point(377, 6)
        Me.btnAddCar.Name = "btnAddCar"
        Me.btnAddCar.Size = New System.Drawing.Size(75, 23)
        Me.btnAddCar.TabIndex = 6
        Me.btnAddCar.Text = "新增"
        Me.btnAddCar.UseVisualStyleBackColor = True
        '
        'txtFeeCar
        '
        Me.txtFeeCar.Location = New System.Drawing.Point(284, 62)
        Me.txtFeeCar.MaxLength = 7
        Me.txtFeeCar.Name = "txtFeeCar"
        Me.txtFeeCar.Size = New System.Drawing.Size(61, 21)
        Me.txtFeeCar.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(239, 67)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "应缴费"
        '
        'txtNumberCar
        '
        Me.txtNumberCar.Location = New System.Drawing.Point(77, 62)
        Me.txtNumberCar.MaxLength = 7
        Me.txtNumberCar.Name = "txtNumberCar"
        Me.txtNumberCar.Size = New System.Drawing.Size(53, 21)
        Me.txtNumberCar.TabIndex = 3
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(54, 67)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(17, 12)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "每"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(42, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 12)
        Me.Label19.TabIndex = 34
        Me.Label19.Text = "车型"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(348, 67)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(17, 12)
        Me.Label20.TabIndex = 29
        Me.Label20.Text = "元"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(136, 67)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(17, 12)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "个"
        '
        'txtNameCar
        '
        Me.txtNameCar.Location = New System.Drawing.Point(231, 8)
        Me.txtNameCar.MaxLength = 10
        Me.txtNameCar.Name = "txtNameCar"
        Me.txtNameCar.Size = New System.Drawing.Size(140, 21)
        Me.txtNameCar.TabIndex = 1
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(197, 13)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 12)
        Me.Label23.TabIndex = 27
        Me.Label23.Text = "名称"
        '
        'txtIDCar
        '
        Me.txtIDCar.Location = New System.Drawing.Point(77, 8)
        Me.txtIDCar.MaxLength = 2
        Me.txtIDCar.Name = "txtIDCar"
        Me.txtIDCar.Size = New System.Drawing.Size(72, 21)
        Me.txtIDCar.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(44, 13)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(29, 12)
        Me.Label24.TabIndex = 28
        Me.Label24.Text = "编号"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(468, 338)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "微信支付打折费率"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label16.Location = New System.Drawing.Point(86, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "物业管理费费率"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(246, 34)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 21)
        Me.TextBox1.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(92, 73)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 12)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "注："
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(128, 73)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(273, 48)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Text = "实际缴纳物业费=打折费率*应缴物业费。公摊水电费不打折。打折费率值大于0，小于1。等于1认为没有折扣，按原价执行。"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(86, 148)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(136, 16)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "每月应收公摊水费"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.Location = New System.Drawing.Point(85, 193)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(136, 16)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "每月应收公摊电费"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(243, 148)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(51, 21)
        Me.TextBox3.TabIndex = 7
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(243, 193)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(51, 21)
        Me.TextBox4.TabIndex = 8
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label27.Location = New System.Drawing.Point(310, 151)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 16)
        Me.Label27.TabIndex = 9
        Me.Label27.Text = "元"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(310, 193)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 16)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "元"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button1.Location = New System.Drawing.Point(175, 264)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(136, 43)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "确认"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frm_Ratio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 388)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Ratio"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "305"
        Me.Text = "费率设置"
        Me.TabControl1.ResumeLayout(False)
        Me.TabHouse.ResumeLayout(False)
        Me.TabHouse.PerformLayout()
        CType(Me.dgvHouse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCompany.ResumeLayout(False)
        Me.TabCompany.PerformLayout()
        CType(Me.dgvCompany, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTempCar.ResumeLayout(False)
        Me.TabTempCar.PerformLayout()
        CType(Me.dgvTempCar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCar.ResumeLayout(False)
        Me.TabCar.PerformLayout()
        CType(Me.dgvCar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabHouse As System.Windows.Forms.TabPage
    Friend WithEvents TabCompany As System.Windows.Forms.TabPage
    Friend WithEvents TabTempCar As System.Windows.Forms.TabPage
    Friend WithEvents dgvHouse As System.Windows.Forms.DataGridView
    Friend WithEvents btnDeleteHouse As System.Windows.Forms.Button
    Friend WithEvents btnModifyHouse As System.Windows.Forms.Button
    Friend WithEvents btnAddHouse As System.Windows.Forms.Button
    Friend WithEvents txtFeeHouse As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNameHouse As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtIDHourse As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtFeeCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNameCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtIDCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dgvCompany As System.Windows.Forms.DataGridView
    Friend WithEvents btnDeleteCompany As System.Windows.Forms.Button
    Friend WithEvents btnModifyCompany As System.Windows.Forms.Button
    Friend WithEvents btnAddCompany As System.Windows.Forms.Button
    Friend WithEvents TabCar As System.Windows.Forms.TabPage
    Friend WithEvents btnModifyTempCar As System.Windows.Forms.Button
    Friend WithEvents btnAddTempCar As System.Windows.Forms.Button
    Friend WithEvents txtFeeTempCar As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtEndTimeTempCar As System.Windows.Forms.TextBox
    Friend WithEvents txtStartTimeTempCar As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtNameTempCar As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtIDTempCar As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dgvTempCar As System.Windows.Forms.DataGridView
    Friend WithEvents btnDeleteTempCar As System.Windows.Forms.Button
    Friend WithEvents dgvCar As System.Windows.Forms.DataGridView
    Friend WithEvents btnDeleteCar As System.Windows.Forms.Button
    Friend WithEvents btnModifyCar As System.Windows.Forms.Button
    Friend WithEvents btnAddCar As System.Windows.Forms.Button
    Friend WithEvents txtFeeCar As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtNumberCar As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtNameCar As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtIDCar As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbUnitCar As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCarType As System.Windows.Forms.ComboBox
    Friend WithEvents CarID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarTypeString As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarCountString As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarCountNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarCountUnit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CarFee As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HouseID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HouseName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HouseFee As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CompanyID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CompanyNames As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CompanyFee As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TempCarID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TempCarName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TempCarStartTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TempCarEndTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TempCarFee As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
End Class
