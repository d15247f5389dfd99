<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ChooseTerminal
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
        Me.btn_OK = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.ChannelID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IsChoosed = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TerminalID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label6 = New System.Windows.Forms.Label
        Me.btn_SelectAll = New System.Windows.Forms.Button
        Me.btn_SelectedOposite = New System.Windows.Forms.Button
        Me.lbl_Tip = New System.Windows.Forms.Label
        Me.rad_OneByOne = New System.Windows.Forms.RadioButton
        Me.rad_Sync = New System.Windows.Forms.RadioButton
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_OK
        '
        Me.btn_OK.Location = New System.Drawing.Point(266, 277)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 0
        Me.btn_OK.Text = "OK"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(347, 277)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 1
        Me.btn_Cancel.Text = "Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ChannelID, Me.IsChoosed, Me.Status, Me.TerminalID, Me.NameColumn})
        Me.DataGridView1.Location = New System.Drawing.Point(13, 20)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 10
        Me.DataGridView1.RowTemplate.Height = 20
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.ShowCellToolTips = False
        Me.DataGridView1.Size = New System.Drawing.Size(408, 216)
        Me.DataGridView1.TabIndex = 2
        '
        'ChannelID
        '
        Me.ChannelID.DataPropertyName = "ChannelID"
        Me.ChannelID.HeaderText = "ChannelID"
        Me.ChannelID.Name = "ChannelID"
        Me.ChannelID.ReadOnly = True
        Me.ChannelID.Visible = False
        '
        'IsChoosed
        '
        Me.IsChoosed.HeaderText = ""
        Me.IsChoosed.Name = "IsChoosed"
        Me.IsChoosed.ReadOnly = True
        Me.IsChoosed.Width = 25
        '
        'Status
        '
        Me.Status.DataPropertyName = "Status"
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Status.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Status.Width = 80
        '
        'TerminalID
        '
        Me.TerminalID.DataPropertyName = "TerminalID"
        Me.TerminalID.HeaderText = "TerminalID"
        Me.TerminalID.Name = "TerminalID"
        Me.TerminalID.ReadOnly = True
        '
        'NameColumn
        '
        Me.NameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NameColumn.DataPropertyName = "Name"
        Me.NameColumn.HeaderText = "TerminalName"
        Me.NameColumn.Name = "NameColumn"
        Me.NameColumn.ReadOnly = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label6.Location = New System.Drawing.Point(6, 266)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(420, 1)
        Me.Label6.TabIndex = 3
        '
        'btn_SelectAll
        '
        Me.btn_SelectAll.Location = New System.Drawing.Point(12, 238)
        Me.btn_SelectAll.Name = "btn_SelectAll"
        Me.btn_SelectAll.Size = New System.Drawing.Size(75, 23)
        Me.btn_SelectAll.TabIndex = 4
        Me.btn_SelectAll.Text = "SelectAll"
        Me.btn_SelectAll.UseVisualStyleBackColor = True
        '
        'btn_SelectedOposite
        '
        Me.btn_SelectedOposite.Location = New System.Drawing.Point(93, 238)
        Me.btn_SelectedOposite.Name = "btn_SelectedOposite"
        Me.btn_SelectedOposite.Size = New System.Drawing.Size(75, 23)
        Me.btn_SelectedOposite.TabIndex = 5
        Me.btn_SelectedOposite.Text = "Opposite"
        Me.btn_SelectedOposite.UseVisualStyleBackColor = True
        '
        'lbl_Tip
        '
        Me.lbl_Tip.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Tip.Location = New System.Drawing.Point(174, 243)
        Me.lbl_Tip.Name = "lbl_Tip"
        Me.lbl_Tip.Size = New System.Drawing.Size(240, 12)
        Me.lbl_Tip.TabIndex = 6
        Me.lbl_Tip.Text = "Only Online Can be selected"
        Me.lbl_Tip.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rad_OneByOne
        '
        Me.rad_OneByOne.AutoSize = True
        Me.rad_OneByOne.BackColor = System.Drawing.Color.Transparent
        Me.rad_OneByOne.Location = New System.Drawing.Point(8, 269)
        Me.rad_OneByOne.Name = "rad_OneByOne"
        Me.rad_OneByOne.Size = New System.Drawing.Size(131, 16)
        Me.rad_OneByOne.TabIndex = 7
        Me.rad_OneByOne.Text = "Execute One-by-One"
        Me.rad_OneByOne.UseVisualStyleBackColor = False
        '
        'rad_Sync
        '
        Me.rad_Sync.AutoSize = True
        Me.rad_Sync.BackColor = System.Drawing.Color.Transparent
        Me.rad_Sync.Location = New System.Drawing.Point(8, 288)
        Me.rad_Sync.Name = "rad_Sync"
        Me.rad_Sync.Size = New System.Drawing.Size(149, 16)
        Me.rad_Sync.TabIndex = 8
        Me.rad_Sync.Text = "Execute Synchronously"
        Me.rad_Sync.UseVisualStyleBackColor = False
        '
        'frm_ChooseTerminal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 316)
        Me.Controls.Add(Me.rad_Sync)
        Me.Controls.Add(Me.rad_OneByOne)
        Me.Controls.Add(Me.lbl_Tip)
        Me.Controls.Add(Me.btn_SelectedOposite)
        Me.Controls.Add(Me.btn_SelectAll)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_ChooseTerminal"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Terminal"
        Me.TopMost = True
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btn_SelectAll As System.Windows.Forms.Button
    Friend WithEvents btn_SelectedOposite As System.Windows.Forms.Button
    Friend WithEvents lbl_Tip As System.Windows.Forms.Label
    Friend WithEvents ChannelID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsChoosed As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TerminalID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rad_OneByOne As System.Windows.Forms.RadioButton
    Friend WithEvents rad_Sync As System.Windows.Forms.RadioButton
End Class
