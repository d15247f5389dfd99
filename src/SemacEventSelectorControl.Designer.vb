<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SemacEventSelectorControl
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnl_Middle = New System.Windows.Forms.Panel()
        Me.btn_toLeftAll = New System.Windows.Forms.Button()
        Me.btn_toRight = New System.Windows.Forms.Button()
        Me.btn_toLeft = New System.Windows.Forms.Button()
        Me.btn_toRightAll = New System.Windows.Forms.Button()
        Me.lbl_SelectedEvent = New System.Windows.Forms.Label()
        Me.lbl_AvailableEvent = New System.Windows.Forms.Label()
        Me.Tree_Available = New System.Windows.Forms.TreeView()
        Me.Tree_Selected = New System.Windows.Forms.TreeView()
        Me.lbl_Description = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnl_Middle.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pnl_Middle, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_SelectedEvent, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_AvailableEvent, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Tree_Available, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Tree_Selected, 2, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(14, 30)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(404, 194)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'pnl_Middle
        '
        Me.pnl_Middle.Controls.Add(Me.btn_toLeftAll)
        Me.pnl_Middle.Controls.Add(Me.btn_toRight)
        Me.pnl_Middle.Controls.Add(Me.btn_toLeft)
        Me.pnl_Middle.Controls.Add(Me.btn_toRightAll)
        Me.pnl_Middle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Middle.Location = New System.Drawing.Point(180, 18)
        Me.pnl_Middle.Name = "pnl_Middle"
        Me.pnl_Middle.Size = New System.Drawing.Size(44, 173)
        Me.pnl_Middle.TabIndex = 2
        '
        'btn_toLeftAll
        '
        Me.btn_toLeftAll.Location = New System.Drawing.Point(1, 114)
        Me.btn_toLeftAll.Name = "btn_toLeftAll"
        Me.btn_toLeftAll.Size = New System.Drawing.Size(43, 23)
        Me.btn_toLeftAll.TabIndex = 5
        Me.btn_toLeftAll.Text = "<<--"
        Me.btn_toLeftAll.UseVisualStyleBackColor = True
        '
        'btn_toRight
        '
        Me.btn_toRight.Location = New System.Drawing.Point(1, 3)
        Me.btn_toRight.Name = "btn_toRight"
        Me.btn_toRight.Size = New System.Drawing.Size(43, 23)
        Me.btn_toRight.TabIndex = 2
        Me.btn_toRight.Text = "-->"
        Me.btn_toRight.UseVisualStyleBackColor = True
        '
        'btn_toLeft
        '
        Me.btn_toLeft.Location = New System.Drawing.Point(1, 86)
        Me.btn_toLeft.Name = "btn_toLeft"
        Me.btn_toLeft.Size = New System.Drawing.Size(43, 23)
        Me.btn_toLeft.TabIndex = 4
        Me.btn_toLeft.Text = "<--"
        Me.btn_toLeft.UseVisualStyleBackColor = True
        '
        'btn_toRightAll
        '
        Me.btn_toRightAll.Location = New System.Drawing.Point(1, 33)
        Me.btn_toRightAll.Name = "btn_toRightAll"
        Me.btn_toRightAll.Size = New System.Drawing.Size(43, 23)
        Me.btn_toRightAll.TabIndex = 3
        Me.btn_toRightAll.Text = "-->>"
        Me.btn_toRightAll.UseVisualStyleBackColor = True
        '
        'lbl_SelectedEvent
        '
        Me.lbl_SelectedEvent.BackColor = System.Drawing.Color.Transparent
        Me.lbl_SelectedEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SelectedEvent.Location = New System.Drawing.Point(230, 0)
        Me.lbl_SelectedEvent.Name = "lbl_SelectedEvent"
        Me.lbl_SelectedEvent.Size = New System.Drawing.Size(171, 15)
        Me.lbl_SelectedEvent.TabIndex = 3
        Me.lbl_SelectedEvent.Text = "已选事件"
        Me.lbl_SelectedEvent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_AvailableEvent
        '
        Me.lbl_AvailableEvent.BackColor = System.Drawing.Color.Transparent
        Me.lbl_AvailableEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_AvailableEvent.Location = New System.Drawing.Point(3, 0)
        Me.lbl_AvailableEvent.Name = "lbl_AvailableEvent"
        Me.lbl_AvailableEvent.Size = New System.Drawing.Size(171, 15)
        Me.lbl_AvailableEvent.TabIndex = 4
        Me.lbl_AvailableEvent.Text = "可用事件"
        Me.lbl_AvailableEvent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tree_Available
        '
        Me.Tree_Available.BackColor = System.Drawing.Color.White
        Me.Tree_Available.FullRowSelect = True
        Me.Tree_Available.HideSelection = False
        Me.Tree_Available.Location = New System.Drawing.Point(3, 18)
        Me.Tree_Available.Name = "Tree_Available"
        Me.Tree_Available.ShowLines = False
        Me.Tree_Available.ShowRootLines = False
        Me.Tree_Available.Size = New System.Drawing.Size(121, 97)
        Me.Tree_Available.TabIndex = 6
        '
        'Tree_Selected
        '
        Me.Tree_Selected.BackColor = System.Drawing.Color.White
        Me.Tree_Selected.FullRowSelect = True
        Me.Tree_Selected.HideSelection = False
        Me.Tree_Selected.Location = New System.Drawing.Point(230, 18)
        Me.Tree_Selected.Name = "Tree_Selected"
        Me.Tree_Selected.ShowLines = False
        Me.Tree_Selected.ShowRootLines = False
        Me.Tree_Selected.Size = New System.Drawing.Size(121, 97)
        Me.Tree_Selected.TabIndex = 6
        '
        'lbl_Description
        '
        Me.lbl_Description.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Description.Location = New System.Drawing.Point(17, 0)
        Me.lbl_Description.Name = "lbl_Description"
        Me.lbl_Description.Size = New System.Drawing.Size(398, 20)
        Me.lbl_Description.TabIndex = 2
        Me.lbl_Description.Text = "描述"
        '
        'SemacEventSelectorControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lbl_Description)
        Me.Name = "SemacEventSelectorControl"
        Me.Padding = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Size = New System.Drawing.Size(440, 227)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnl_Middle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnl_Middle As System.Windows.Forms.Panel
    Friend WithEvents btn_toRight As System.Windows.Forms.Button
    Friend WithEvents btn_toRightAll As System.Windows.Forms.Button
    Friend WithEvents btn_toLeft As System.Windows.Forms.Button
    Friend WithEvents btn_toLeftAll As System.Windows.Forms.Button
    Friend WithEvents lbl_SelectedEvent As System.Windows.Forms.Label
    Friend WithEvents lbl_AvailableEvent As System.Windows.Forms.Label
    Friend WithEvents Tree_Available As System.Windows.Forms.TreeView
    Friend WithEvents Tree_Selected As System.Windows.Forms.TreeView
    Friend WithEvents lbl_Description As System.Windows.Forms.Label

End Class
