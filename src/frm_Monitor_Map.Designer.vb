<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Monitor_Map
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Monitor_Map))
        Me.Tree_MapName = New System.Windows.Forms.TreeView
        Me.ContextMenuStrip_TreeMap = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btn_Add = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Modify = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Refresh = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btn_Setting = New System.Windows.Forms.ToolStripMenuItem
        Me.Pic_MainMap = New System.Windows.Forms.PictureBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btn_Add_Tool = New System.Windows.Forms.ToolStripButton
        Me.btn_Modify_Tool = New System.Windows.Forms.ToolStripButton
        Me.btn_Delete_Tool = New System.Windows.Forms.ToolStripButton
        Me.btn_Refresh_Tool = New System.Windows.Forms.ToolStripButton
        Me.btn_Setting_Tool = New System.Windows.Forms.ToolStripButton
        Me.pnl_CapturedImage = New System.Windows.Forms.Panel
        Me.ContextMenuStrip_TreeMap.SuspendLayout()
        CType(Me.Pic_MainMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tree_MapName
        '
        Me.Tree_MapName.ContextMenuStrip = Me.ContextMenuStrip_TreeMap
        Me.Tree_MapName.ImageKey = "blank.png"
        Me.Tree_MapName.Location = New System.Drawing.Point(24, 100)
        Me.Tree_MapName.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.Tree_MapName.Name = "Tree_MapName"
        Me.Tree_MapName.ShowNodeToolTips = True
        Me.Tree_MapName.ShowRootLines = False
        Me.Tree_MapName.Size = New System.Drawing.Size(98, 110)
        Me.Tree_MapName.TabIndex = 1
        '
        'ContextMenuStrip_TreeMap
        '
        Me.ContextMenuStrip_TreeMap.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Add, Me.ToolStripSeparator5, Me.btn_Modify, Me.ToolStripSeparator1, Me.btn_Delete, Me.ToolStripSeparator2, Me.btn_Refresh, Me.ToolStripSeparator3, Me.btn_Setting})
        Me.ContextMenuStrip_TreeMap.Name = "ContextMenuStrip_TreeMap"
        Me.ContextMenuStrip_TreeMap.Size = New System.Drawing.Size(101, 138)
        '
        'btn_Add
        '
        Me.btn_Add.Name = "btn_Add"
        Me.btn_Add.Size = New System.Drawing.Size(100, 22)
        Me.btn_Add.Text = "新增"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(97, 6)
        '
        'btn_Modify
        '
        Me.btn_Modify.Name = "btn_Modify"
        Me.btn_Modify.Size = New System.Drawing.Size(100, 22)
        Me.btn_Modify.Text = "修改"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(97, 6)
        '
        'btn_Delete
        '
        Me.btn_Delete.Name = "btn_Delete"
        Me.btn_Delete.Size = New System.Drawing.Size(100, 22)
        Me.btn_Delete.Text = "删除"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(97, 6)
        '
        'btn_Refresh
        '
        Me.btn_Refresh.Name = "btn_Refresh"
        Me.btn_Refresh.Size = New System.Drawing.Size(100, 22)
        Me.btn_Refresh.Text = "刷新"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(97, 6)
        '
        'btn_Setting
        '
        Me.btn_Setting.Name = "btn_Setting"
        Me.btn_Setting.Size = New System.Drawing.Size(100, 22)
        Me.btn_Setting.Text = "设置"
        '
        'Pic_MainMap
        '
        Me.Pic_MainMap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic_MainMap.Location = New System.Drawing.Point(0, 0)
        Me.Pic_MainMap.Name = "Pic_MainMap"
        Me.Pic_MainMap.Size = New System.Drawing.Size(161, 82)
        Me.Pic_MainMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_MainMap.TabIndex = 2
        Me.Pic_MainMap.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 12)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AutoScroll = True
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip1)
        Me.SplitContainer1.Panel1MinSize = 1
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Pic_MainMap)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnl_CapturedImage)
        Me.SplitContainer1.Size = New System.Drawing.Size(667, 308)
        Me.SplitContainer1.SplitterDistance = 132
        Me.SplitContainer1.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Tree_MapName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(132, 268)
        Me.Panel1.TabIndex = 3
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_Add_Tool, Me.btn_Modify_Tool, Me.btn_Delete_Tool, Me.btn_Refresh_Tool, Me.btn_Setting_Tool})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(132, 40)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btn_Add_Tool
        '
        Me.btn_Add_Tool.Image = My.Resources.Resources.add
        Me.btn_Add_Tool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Add_Tool.Name = "btn_Add_Tool"
        Me.btn_Add_Tool.Size = New System.Drawing.Size(36, 37)
        Me.btn_Add_Tool.Text = "新增"
        Me.btn_Add_Tool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btn_Modify_Tool
        '
        Me.btn_Modify_Tool.Image = My.Resources.Resources.edit
        Me.btn_Modify_Tool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Modify_Tool.Name = "btn_Modify_Tool"
        Me.btn_Modify_Tool.Size = New System.Drawing.Size(36, 37)
        Me.btn_Modify_Tool.Text = "修改"
        Me.btn_Modify_Tool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btn_Delete_Tool
        '
        Me.btn_Delete_Tool.Image = My.Resources.Resources.del
        Me.btn_Delete_Tool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Delete_Tool.Name = "btn_Delete_Tool"
        Me.btn_Delete_Tool.Size = New System.Drawing.Size(36, 37)
        Me.btn_Delete_Tool.Text = "删除"
        Me.btn_Delete_Tool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btn_Refresh_Tool
        '
        Me.btn_Refresh_Tool.Image = My.Resources.Resources.refresh
        Me.btn_Refresh_Tool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Refresh_Tool.Name = "btn_Refresh_Tool"
        Me.btn_Refresh_Tool.Size = New System.Drawing.Size(36, 37)
        Me.btn_Refresh_Tool.Text = "刷新"
        Me.btn_Refresh_Tool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btn_Setting_Tool
        '
        Me.btn_Setting_Tool.Image = My.Resources.Resources.tool
        Me.btn_Setting_Tool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_Setting_Tool.Name = "btn_Setting_Tool"
        Me.btn_Setting_Tool.Size = New System.Drawing.Size(36, 37)
        Me.btn_Setting_Tool.Text = "设置"
        Me.btn_Setting_Tool.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'pnl_CapturedImage
        '
        Me.pnl_CapturedImage.AutoScroll = True
        Me.pnl_CapturedImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl_CapturedImage.Location = New System.Drawing.Point(321, 109)
        Me.pnl_CapturedImage.Name = "pnl_CapturedImage"
        Me.pnl_CapturedImage.Size = New System.Drawing.Size(166, 100)
        Me.pnl_CapturedImage.TabIndex = 3
        '
        'frm_Monitor_Map
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(690, 450)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Monitor_Map"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Tag = "402"
        Me.Text = "电子地图监控"
        Me.ContextMenuStrip_TreeMap.ResumeLayout(False)
        CType(Me.Pic_MainMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tree_MapName As System.Windows.Forms.TreeView
    Friend WithEvents Pic_MainMap As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip_TreeMap As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btn_Modify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn_Refresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btn_Add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_Setting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_Add_Tool As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Modify_Tool As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Delete_Tool As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Refresh_Tool As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_Setting_Tool As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnl_CapturedImage As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
