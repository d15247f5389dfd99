<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LightControl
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pic_Image = New System.Windows.Forms.PictureBox()
        Me.tmr_Animation = New System.Windows.Forms.Timer(Me.components)
        Me.mnu_Remote = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnu_OpenDoor = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.pic_Image, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnu_Remote.SuspendLayout()
        Me.SuspendLayout()
        '
        'pic_Image
        '
        Me.pic_Image.Location = New System.Drawing.Point(0, 0)
        Me.pic_Image.Name = "pic_Image"
        Me.pic_Image.Size = New System.Drawing.Size(24, 24)
        Me.pic_Image.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pic_Image.TabStop = False
        '
        'tmr_Animation
        '
        Me.tmr_Animation.Interval = 300
        '
        'mnu_Remote
        '
        Me.mnu_Remote.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_OpenDoor})
        Me.mnu_Remote.Name = "mnu_Remote"
        '
        'mnu_OpenDoor
        '
        Me.mnu_OpenDoor.Name = "mnu_OpenDoor"
        Me.mnu_OpenDoor.Text = "开门"
        '
        'LightControl
        '
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.pic_Image)
        Me.Name = "LightControl"
        Me.Size = New System.Drawing.Size(24, 24)
        CType(Me.pic_Image, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnu_Remote.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents pic_Image As System.Windows.Forms.PictureBox
    Friend WithEvents tmr_Animation As System.Windows.Forms.Timer
    Friend WithEvents mnu_Remote As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnu_OpenDoor As System.Windows.Forms.ToolStripMenuItem

End Class
