<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindHouse
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.cmbBox = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnFind = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HSize = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Email = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.HStyle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OwnerName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OwnerPhone = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FamilyPhone = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FullName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ShortName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Products = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BossName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BossPhone = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Note = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Department = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.txtValue)
        Me.Panel1.Controls.Add(Me.cmbBox)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnFind)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(890, 79)
        Me.Panel1.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(735, 28)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "确认选中"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(301, 30)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(203, 21)
        Me.txtValue.TabIndex = 0
        '
        'cmbBox
        '
        Me.cmbBox.DropDownHeight = 300
        Me.cmbBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBox.FormattingEnabled = True
        Me.cmbBox.IntegralHeight = False
        Me.cmbBox.Location = New System.Drawing.Point(108, 31)
        Me.cmbBox.Name = "cmbBox"
        Me.cmbBox.Size = New System.Drawing.Size(121, 20)
        Me.cmbBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(258, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "="
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(73, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "项"
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(583, 28)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(75, 23)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "查找"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.HNo, Me.HSize, Me.Email, Me.HStyle, Me.OwnerName, Me.OwnerPhone, Me.FamilyPhone, Me.FullName, Me.ShortName, Me.Products, Me.BossName, Me.BossPhone, Me.Note, Me.Department})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 79)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(890, 323)
        Me.DataGridView1.TabIndex = 1
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        '
        'HNo
        '
        Me.HNo.DataPropertyName = "HNo"
        Me.HNo.HeaderText = "房号"
        Me.HNo.Name = "HNo"
        Me.HNo.ReadOnly = True
        '
        'HSize
        '
        Me.HSize.DataPropertyName = "HSize"
        Me.HSize.HeaderText = "住房面积"
        Me.HSize.Name = "HSize"
        Me.HSize.ReadOnly = True
        '
        'Email
        '
        Me.Email.DataPropertyName = "Email"
        Me.Email.HeaderText = "邮箱"
        Me.Email.Name = "Email"
        Me.Email.ReadOnly = True
        '
        'HStyle
        '
        Me.HStyle.DataPropertyName = "HStyle"
        Me.HStyle.HeaderText = "户型"
        Me.HStyle.Name = "HStyle"
        Me.HStyle.ReadOnly = True
        '
        'OwnerName
        '
        Me.OwnerName.DataPropertyName = "OwnerName"
        Me.OwnerName.HeaderText = "户主姓名"
        Me.OwnerName.Name = "OwnerName"
        Me.OwnerName.ReadOnly = True
        '
        'OwnerPhone
        '
        Me.OwnerPhone.DataPropertyName = "OwnerPhone"
        Me.OwnerPhone.HeaderText = "联系电话"
        Me.OwnerPhone.Name = "OwnerPhone"
        Me.OwnerPhone.ReadOnly = True
        '
        'FamilyPhone
        '
        Me.FamilyPhone.DataPropertyName = "FamilyPhone"
        Me.FamilyPhone.HeaderText = "家庭电话"
        Me.FamilyPhone.Name = "FamilyPhone"
        Me.FamilyPhone.ReadOnly = True
        '
        'FullName
        '
        Me.FullName.DataPropertyName = "FullName"
        Me.FullName.HeaderText = "商铺全称"
        Me.FullName.Name = "FullName"
        Me.FullName.ReadOnly = True
        '
        'ShortName
        '
        Me.ShortName.DataPropertyName = "ShortName"
        Me.ShortName.HeaderText = "商铺简称"
        Me.ShortName.Name = "ShortName"
        Me.ShortName.ReadOnly = True
        '
        'Products
        '
        Me.Products.DataPropertyName = "Products"
        Me.Products.HeaderText = "经营项目"
        Me.Products.Name = "Products"
        Me.Products.ReadOnly = True
        '
        'BossName
        '
        Me.BossName.DataPropertyName = "BossName"
        Me.BossName.HeaderText = "负责人姓名"
        Me.BossName.Name = "BossName"
        Me.BossName.ReadOnly = True
        '
        'BossPhone
        '
        Me.BossPhone.DataPropertyName = "BossPhone"
        Me.BossPhone.HeaderText = "负责人电话"
        Me.BossPhone.Name = "BossPhone"
        Me.BossPhone.ReadOnly = True
        '
        'Note
        '
        Me.Note.DataPropertyName = "Note"
        Me.Note.HeaderText = "备注"
        Me.Note.MinimumWidth = 120
        Me.Note.Name = "Note"
        Me.Note.ReadOnly = True
        Me.Note.Width = 120
        '
        'Department
        '
        Me.Department.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Department.DataPropertyName = "Department"
        Me.Department.HeaderText = "物业地址"
        Me.Department.MinimumWidth = 120
        Me.Department.Name = "Department"
        Me.Department.ReadOnly = True
        '
        'frmFindOwner
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(890, 402)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFindOwner"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "查找"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents cmbBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Email As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HStyle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OwnerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OwnerPhone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FamilyPhone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FullName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShortName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Products As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BossName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BossPhone As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Note As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Department As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
