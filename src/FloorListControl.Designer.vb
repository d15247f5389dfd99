<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FloorListControl
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn_SelectOpposite = New System.Windows.Forms.LinkLabel()
        Me.btn_SelectAll = New System.Windows.Forms.LinkLabel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.ColumnWidth = 50
        Me.CheckedListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(0, 0)
        Me.CheckedListBox1.MultiColumn = True
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(254, 164)
        Me.CheckedListBox1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btn_SelectOpposite)
        Me.Panel1.Controls.Add(Me.btn_SelectAll)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 177)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(254, 17)
        Me.Panel1.TabIndex = 1
        '
        'btn_SelectOpposite
        '
        Me.btn_SelectOpposite.AutoSize = True
        Me.btn_SelectOpposite.Location = New System.Drawing.Point(73, 0)
        Me.btn_SelectOpposite.Name = "btn_SelectOpposite"
        Me.btn_SelectOpposite.Size = New System.Drawing.Size(41, 12)
        Me.btn_SelectOpposite.TabIndex = 3
        Me.btn_SelectOpposite.TabStop = True
        Me.btn_SelectOpposite.Text = "全不选"
        '
        'btn_SelectAll
        '
        Me.btn_SelectAll.AutoSize = True
        Me.btn_SelectAll.Location = New System.Drawing.Point(2, 0)
        Me.btn_SelectAll.Name = "btn_SelectAll"
        Me.btn_SelectAll.Size = New System.Drawing.Size(29, 12)
        Me.btn_SelectAll.TabIndex = 2
        Me.btn_SelectAll.TabStop = True
        Me.btn_SelectAll.Text = "全选"
        '
        'FloorListControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FloorListControl"
        Me.Size = New System.Drawing.Size(254, 194)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn_SelectOpposite As System.Windows.Forms.LinkLabel
    Friend WithEvents btn_SelectAll As System.Windows.Forms.LinkLabel

End Class
