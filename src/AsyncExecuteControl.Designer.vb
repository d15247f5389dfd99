<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AsyncExecuteControl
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lbl_Terminal = New System.Windows.Forms.Label
        Me.pnl_Status = New System.Windows.Forms.Panel
        Me.pic_Image = New System.Windows.Forms.PictureBox
        Me.lbl_Note = New System.Windows.Forms.Label
        Me.pro_Status = New System.Windows.Forms.ProgressBar
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnl_Status.SuspendLayout()
        CType(Me.pic_Image, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_Terminal, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnl_Status, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(385, 34)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lbl_Terminal
        '
        Me.lbl_Terminal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Terminal.Location = New System.Drawing.Point(5, 2)
        Me.lbl_Terminal.Name = "lbl_Terminal"
        Me.lbl_Terminal.Size = New System.Drawing.Size(114, 30)
        Me.lbl_Terminal.TabIndex = 0
        Me.lbl_Terminal.Text = "[1]:Terminal"
        Me.lbl_Terminal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnl_Status
        '
        Me.pnl_Status.BackColor = System.Drawing.Color.Transparent
        Me.pnl_Status.Controls.Add(Me.pic_Image)
        Me.pnl_Status.Controls.Add(Me.lbl_Note)
        Me.pnl_Status.Controls.Add(Me.pro_Status)
        Me.pnl_Status.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Status.Location = New System.Drawing.Point(125, 3)
        Me.pnl_Status.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_Status.Name = "pnl_Status"
        Me.pnl_Status.Size = New System.Drawing.Size(257, 28)
        Me.pnl_Status.TabIndex = 0
        '
        'pic_Image
        '
        Me.pic_Image.Image = My.Resources.Resources.Downloading
        Me.pic_Image.Location = New System.Drawing.Point(0, 0)
        Me.pic_Image.Name = "pic_Image"
        Me.pic_Image.Size = New System.Drawing.Size(28, 28)
        Me.pic_Image.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_Image.TabIndex = 2
        Me.pic_Image.TabStop = False
        Me.pic_Image.Visible = False
        '
        'lbl_Note
        '
        Me.lbl_Note.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Note.Location = New System.Drawing.Point(194, 8)
        Me.lbl_Note.Name = "lbl_Note"
        Me.lbl_Note.Size = New System.Drawing.Size(29, 12)
        Me.lbl_Note.TabIndex = 0
        Me.lbl_Note.Text = "100%"
        Me.lbl_Note.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pro_Status
        '
        Me.pro_Status.Location = New System.Drawing.Point(54, 2)
        Me.pro_Status.Margin = New System.Windows.Forms.Padding(0)
        Me.pro_Status.Name = "pro_Status"
        Me.pro_Status.Size = New System.Drawing.Size(100, 23)
        Me.pro_Status.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pro_Status.TabIndex = 1
        '
        'AsyncExecuteControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "AsyncExecuteControl"
        Me.Size = New System.Drawing.Size(385, 34)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnl_Status.ResumeLayout(False)
        CType(Me.pic_Image, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents pnl_Status As System.Windows.Forms.Panel
    Private WithEvents lbl_Terminal As System.Windows.Forms.Label
    Private WithEvents pro_Status As System.Windows.Forms.ProgressBar
    Private WithEvents lbl_Note As System.Windows.Forms.Label
    Friend WithEvents pic_Image As System.Windows.Forms.PictureBox

End Class
