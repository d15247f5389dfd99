<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TipBox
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
        Me.lbl_Title = New System.Windows.Forms.Label()
        Me.lbl_Description = New System.Windows.Forms.Label()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.tmr_Close = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lbl_Title
        '
        Me.lbl_Title.BackColor = System.Drawing.Color.SteelBlue
        Me.lbl_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Title.ForeColor = System.Drawing.Color.White
        Me.lbl_Title.Name = "lbl_Title"
        Me.lbl_Title.Size = New System.Drawing.Size(200, 20)
        Me.lbl_Title.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_Description
        '
        Me.lbl_Description.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_Description.Name = "lbl_Description"
        Me.lbl_Description.Padding = New System.Windows.Forms.Padding(4)
        '
        'btn_Close
        '
        Me.btn_Close.Location = New System.Drawing.Point(180, 0)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(20, 20)
        Me.btn_Close.Text = "×"
        '
        'TipBox
        '
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.btn_Close)
        Me.Controls.Add(Me.lbl_Description)
        Me.Controls.Add(Me.lbl_Title)
        Me.Name = "TipBox"
        Me.Size = New System.Drawing.Size(200, 110)
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lbl_Title As System.Windows.Forms.Label
    Friend WithEvents lbl_Description As System.Windows.Forms.Label
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents tmr_Close As System.Windows.Forms.Timer

End Class
