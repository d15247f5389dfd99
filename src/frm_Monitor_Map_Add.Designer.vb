<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Monitor_Map_Add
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
        Me.components = New System.ComponentModel.Container()
        Me.lbl_Name = New System.Windows.Forms.Label()
        Me.txt_Name = New System.Windows.Forms.TextBox()
        Me.lbl_Note = New System.Windows.Forms.Label()
        Me.txt_Note = New System.Windows.Forms.TextBox()
        Me.btn_Browse = New System.Windows.Forms.Button()
        Me.lbl_Door = New System.Windows.Forms.Label()
        Me.lst_Door = New System.Windows.Forms.CheckedListBox()
        Me.pnl_Image = New System.Windows.Forms.Panel()
        Me.pic_Image = New System.Windows.Forms.PictureBox()
        Me.btn_OK = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl_Image.SuspendLayout()
        CType(Me.pic_Image, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Name
        '
        Me.lbl_Name.AutoSize = True
        Me.lbl_Name.Location = New System.Drawing.Point(10, 15)
        Me.lbl_Name.Name = "lbl_Name"
        Me.lbl_Name.Size = New System.Drawing.Size(53, 12)
        Me.lbl_Name.TabIndex = 0
        Me.lbl_Name.Text = "地图名称"
        '
        'txt_Name
        '
        Me.txt_Name.Location = New System.Drawing.Point(12, 32)
        Me.txt_Name.MaxLength = 100
        Me.txt_Name.Name = "txt_Name"
        Me.txt_Name.Size = New System.Drawing.Size(200, 21)
        Me.txt_Name.TabIndex = 1
        '
        'lbl_Note
        '
        Me.lbl_Note.AutoSize = True
        Me.lbl_Note.Location = New System.Drawing.Point(10, 62)
        Me.lbl_Note.Name = "lbl_Note"
        Me.lbl_Note.Size = New System.Drawing.Size(29, 12)
        Me.lbl_Note.TabIndex = 2
        Me.lbl_Note.Text = "说明"
        '
        'txt_Note
        '
        Me.txt_Note.Location = New System.Drawing.Point(12, 79)
        Me.txt_Note.MaxLength = 500
        Me.txt_Note.Multiline = True
        Me.txt_Note.Name = "txt_Note"
        Me.txt_Note.Size = New System.Drawing.Size(200, 50)
        Me.txt_Note.TabIndex = 3
        '
        'btn_Browse
        '
        Me.btn_Browse.Location = New System.Drawing.Point(12, 137)
        Me.btn_Browse.Name = "btn_Browse"
        Me.btn_Browse.Size = New System.Drawing.Size(200, 23)
        Me.btn_Browse.TabIndex = 4
        Me.btn_Browse.Text = "选择地图图片..."
        Me.btn_Browse.UseVisualStyleBackColor = True
        '
        'lbl_Door
        '
        Me.lbl_Door.Location = New System.Drawing.Point(10, 170)
        Me.lbl_Door.Name = "lbl_Door"
        Me.lbl_Door.Size = New System.Drawing.Size(202, 30)
        Me.lbl_Door.TabIndex = 5
        Me.lbl_Door.Text = "门：先点击图片上门的位置，再勾选该门；门图标可以拖动"
        '
        'lst_Door
        '
        Me.lst_Door.CheckOnClick = True
        Me.lst_Door.FormattingEnabled = True
        Me.lst_Door.Location = New System.Drawing.Point(12, 203)
        Me.lst_Door.Name = "lst_Door"
        Me.lst_Door.Size = New System.Drawing.Size(200, 260)
        Me.lst_Door.TabIndex = 6
        '
        'pnl_Image
        '
        Me.pnl_Image.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_Image.AutoScroll = True
        Me.pnl_Image.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl_Image.Controls.Add(Me.pic_Image)
        Me.pnl_Image.Location = New System.Drawing.Point(224, 12)
        Me.pnl_Image.Name = "pnl_Image"
        Me.pnl_Image.Size = New System.Drawing.Size(560, 451)
        Me.pnl_Image.TabIndex = 7
        '
        'pic_Image
        '
        Me.pic_Image.Location = New System.Drawing.Point(0, 0)
        Me.pic_Image.Name = "pic_Image"
        Me.pic_Image.Size = New System.Drawing.Size(100, 100)
        Me.pic_Image.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_Image.TabIndex = 0
        Me.pic_Image.TabStop = False
        '
        'btn_OK
        '
        Me.btn_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_OK.Location = New System.Drawing.Point(628, 473)
        Me.btn_OK.Name = "btn_OK"
        Me.btn_OK.Size = New System.Drawing.Size(75, 23)
        Me.btn_OK.TabIndex = 8
        Me.btn_OK.Text = "保存"
        Me.btn_OK.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Cancel.Location = New System.Drawing.Point(709, 473)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.btn_Cancel.TabIndex = 9
        Me.btn_Cancel.Text = "取消"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'frm_Monitor_Map_Add
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 506)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_OK)
        Me.Controls.Add(Me.pnl_Image)
        Me.Controls.Add(Me.lst_Door)
        Me.Controls.Add(Me.lbl_Door)
        Me.Controls.Add(Me.btn_Browse)
        Me.Controls.Add(Me.txt_Note)
        Me.Controls.Add(Me.lbl_Note)
        Me.Controls.Add(Me.txt_Name)
        Me.Controls.Add(Me.lbl_Name)
        Me.MinimizeBox = False
        Me.Name = "frm_Monitor_Map_Add"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "电子地图"
        Me.pnl_Image.ResumeLayout(False)
        Me.pnl_Image.PerformLayout()
        CType(Me.pic_Image, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Name As System.Windows.Forms.Label
    Friend WithEvents txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Note As System.Windows.Forms.Label
    Friend WithEvents txt_Note As System.Windows.Forms.TextBox
    Friend WithEvents btn_Browse As System.Windows.Forms.Button
    Friend WithEvents lbl_Door As System.Windows.Forms.Label
    Friend WithEvents lst_Door As System.Windows.Forms.CheckedListBox
    Friend WithEvents pnl_Image As System.Windows.Forms.Panel
    Friend WithEvents pic_Image As System.Windows.Forms.PictureBox
    Friend WithEvents btn_OK As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
