' A user control that lists application modules in a grid, grouped under header rows, with five
' permission checkboxes per module, and converts between those checkboxes and a role's per-module
' accession bitmask. ini builds a typed DataTable, fills it through AddRow, AddHeader and DoAdd,
' and binds it to the grid. SetValue loads permissions into the table from the database or from a
' RoleEntity, and GetValue packs the checked boxes back into RoleEntity.AccessionList. ini also
' runs each time the control gets a parent, which replaces the table with a fresh all-false one,
' so values should be loaded after the control is placed.
Imports Pool.AppAccession
Public Class RolesModuleAccessionControl

    ''' <summary>
    ''' Backing table shared by every method here; ini replaces it and binds the grid to the new
    ''' instance.
    ''' </summary>
    Private myTable As DataTable = Nothing

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        DataGridView1.Dock = DockStyle.Fill
        ' Grid columns come from the designer rather than from the table, so Cells("myType"),
        ' Cells("Read") and so on refer to those designer columns.
        DataGridView1.AutoGenerateColumns = False
        ModuleName.ReadOnly = True

        ' These helper columns stay hidden but still hold each row's type flag and module ID,
        ' which the handlers and GetValue read.
        ModuleID.Visible = False
        myType.Visible = False

        ini()
    End Sub

    Public Sub ini()
        myTable = New DataTable
        ' Column order is myType, ModuleID, ModuleName, then five Boolean permission flags.
        Dim StrColumns() As String = {"myType", "ModuleID", "ModuleName", "Read", "WriteDatabase", "Terminal", "Print", "Export"}

        For Each s As String In StrColumns
            Dim Col As New DataColumn
            Col.ColumnName = s
            ' ModuleName is text, myType and ModuleID are Integer, and every other listed column
            ' is a Boolean permission flag.
            If s = "ModuleName" Then
                Col.DataType = GetType(String)
            ElseIf s = "myType" OrElse s = "ModuleID" Then
                Col.DataType = GetType(Integer)
            Else
                Col.DataType = GetType(Boolean)
            End If
            myTable.Columns.Add(Col)
        Next

        '插入行
        AddRow()
        ' Binding happens after the rows are added, so the grid shows the full list at once.
        DataGridView1.DataSource = myTable
    End Sub

    ''' <summary>
    ''' Each group is one header row followed by its module rows. The one dictionary is cleared and
    ''' reused for every group, and rows appear in the order its entries are enumerated.
    ''' </summary>
    Private Sub AddRow()
        Dim Dic As New Dictionary(Of Integer, String)
        Dic.Clear()

        AddHeader("物业信息")
        Dic.Add(201, "住宅及住户信息")
        Dic.Add(202, "商铺、公司及员工信息")
        Dic.Add(203, "车位信息")
        DoAdd(Dic)

        Dic.Clear()
        AddHeader("充值缴费")
        Dic.Add(301, "费率设置")
        Dic.Add(302, "住宅物业缴费")
        Dic.Add(303, "商铺物业缴费")
        Dic.Add(304, "固定车辆缴费")
        DoAdd(Dic)

        Dic.Clear()
        AddHeader("物品设施")
        Dic.Add(801, "物品设施登记")
        Dic.Add(802, "维保记录登记")
        Dic.Add(803, "广告位信息")
        Dic.Add(804, "广告投放信息")
        DoAdd(Dic)

        Dic.Clear()
        AddHeader("实时监控")
        Dic.Add(401, "门岗监控")
        Dic.Add(402, "电子地图监控")
        Dic.Add(403, "实时文字监控")
        Dic.Add(404, "数据管理")
        DoAdd(Dic)

        Dic.Clear()
        AddHeader("访客管理")
        Dic.Add(501, "访客登记")
        Dic.Add(502, "访客离开")
        Dic.Add(503, "访客记录查询")
        DoAdd(Dic)

        Dic.Clear()
        AddHeader("电梯管理")
        Dic.Add(601, "离线梯控")
        DoAdd(Dic)

        Dic.Clear()
        AddHeader("报表")
        Dic.Add(701, "住宅信息表")
        Dic.Add(702, "商铺信息表")
        Dic.Add(703, "车位信息表")
        Dic.Add(704, "住户信息表")
        Dic.Add(705, "车辆信息表")
        Dic.Add(706, "商户信息表")
        Dic.Add(707, "车辆通行权限表")
        Dic.Add(708, "车辆进出记录表")
        Dic.Add(709, "人员通行权限表")
        Dic.Add(710, "人员进出记录表")
        Dic.Add(711, "人行通道权限报表")
        Dic.Add(712, "车行通道权限报表")
        Dic.Add(713, "物业缴费明细表")
        Dic.Add(714, "停车缴费明细表")
        Dic.Add(715, "临时停车收费明细表")
        Dic.Add(716, "收费汇总表")
        Dic.Add(717, "短信发送记录")
        Dic.Add(718, "邮件发送记录")
        Dic.Add(719, "操作日志")
        DoAdd(Dic)

        Dic.Clear()
        AddHeader("基本设置")
        Dic.Add(101, "控制器及通道")
        Dic.Add(102, "门岗设置")
        Dic.Add(103, "抓拍照片设置")
        Dic.Add(104, "短信通知")
        Dic.Add(105, "邮件通知")
        Dic.Add(106, "系统参数")
        Dic.Add(108, "角色管理")
        Dic.Add(107, "用户管理")
        Dic.Add(109, "数据库设置")
        Dic.Add(110, "同步设置")
        Dic.Add(111, "选项")
        Dic.Add(112, "人员批量上传")
        Dic.Add(113, "车辆批量上传")
        DoAdd(Dic)

    End Sub

    ''' <summary>
    ''' Adds one module row (myType 0) per entry, with every permission unchecked.
    ''' </summary>
    Public Sub DoAdd(ByVal Dic As Dictionary(Of Integer, String))
        For Each De As KeyValuePair(Of Integer, String) In Dic
            Dim Dr As DataRow = myTable.NewRow
            Dr("ModuleID") = De.Key
            Dr("ModuleName") = De.Value
            Dr("myType") = 0

            Dr("Read") = False
            Dr("WriteDatabase") = False
            Dr("Terminal") = False
            Dr("Print") = False
            Dr("Export") = False

            myTable.Rows.Add(Dr)
        Next
    End Sub

    ''' <summary>
    ''' Header rows carry myType 1 and ModuleID 0. GetValue skips them, and the click handler uses
    ''' them as group boundaries.
    ''' </summary>
    Public Sub AddHeader(ByVal s As String)
        Dim Dr As DataRow = myTable.NewRow
        Dr("myType") = 1
        Dr("ModuleID") = 0
        Dr("ModuleName") = s

        Dr("Read") = False
        Dr("WriteDatabase") = False
        Dr("Terminal") = False
        Dr("Print") = False
        Dr("Export") = False

        myTable.Rows.Add(Dr)
    End Sub


    ''' <summary>
    ''' For each grid row, scans the role's stored rows for the same ModuleID, decodes Accession
    ''' through AppAccession.GetInstance and checks each flag it reports. Only the first match is
    ''' used. Boxes are only turned on, never off, so loading into a table that already has checks
    ''' merges the two sets instead of replacing them.
    ''' </summary>
    Public Sub SetValue(ByVal RoleID As Integer)
        Dim Tb As DataTable = Module1.DBStore.LoadRolesAccessionByRoleID(RoleID)
        For Each Dr As DataRow In myTable.Rows
            For Each TbDr As DataRow In Tb.Rows
                If TbDr("ModuleID") = Dr("ModuleID") Then
                    Dim no As Pool.AppAccession = Pool.AppAccession.GetInstance(CInt(TbDr("Accession")))
                    If no.Read Then
                        Dr("Read") = True
                    End If
                    If no.WriteDatabase Then
                        Dr("WriteDatabase") = True
                    End If
                    If no.OperateTerminal Then
                        Dr("Terminal") = True
                    End If
                    If no.Print Then
                        Dr("Print") = True
                    End If
                    If no.Export Then
                        Dr("Export") = True
                    End If
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Same as the RoleID overload, but reads the role's in-memory AccessionList instead of
    ''' querying the store.
    ''' </summary>
    Public Sub SetValue(ByVal En As DBData.RoleEntity)
        For Each Dr As DataRow In myTable.Rows
            For Each no As DBData.RoleEntity.RoleAccession In En.AccessionList
                If no.ModuleID = Dr("ModuleID") Then
                    Dim ac As Pool.AppAccession = Pool.AppAccession.GetInstance(no.Accession)
                    If ac.Read Then
                        Dr("Read") = True
                    End If
                    If ac.WriteDatabase Then
                        Dr("WriteDatabase") = True
                    End If
                    If ac.OperateTerminal Then
                        Dr("Terminal") = True
                    End If
                    If ac.Print Then
                        Dr("Print") = True
                    End If
                    If ac.Export Then
                        Dr("Export") = True
                    End If
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the role's list from the grid. Each checked box adds its bit: Read 1, WriteDatabase
    ''' 2, Terminal 4, Print 8, Export 16. For example, Read plus Print gives 1 + 8 = 9.
    ''' </summary>
    Public Sub GetValue(ByVal En As DBData.RoleEntity)
        En.AccessionList.Clear()
        
        For Each Dr As DataRow In DataGridView1.DataSource.Rows
            If Dr("myType") <> 1 Then
                Dim No As New DBData.RoleEntity.RoleAccession
                No.ModuleID = Dr("ModuleID")

                No.Accession = 0

                ' A DBNull cell counts as unchecked.
                If Dr("Read") IsNot DBNull.Value AndAlso Dr("Read") = True Then
                    No.Accession += 1
                End If
                If Dr("WriteDatabase") IsNot DBNull.Value AndAlso Dr("WriteDatabase") = True Then
                    No.Accession += 2
                End If
                If Dr("Terminal") IsNot DBNull.Value AndAlso Dr("Terminal") = True Then
                    No.Accession += 4
                End If

                If Dr("Print") IsNot DBNull.Value AndAlso Dr("Print") = True Then
                    No.Accession += 8
                End If
                If Dr("Export") IsNot DBNull.Value AndAlso Dr("Export") = True Then
                    No.Accession += 16
                End If

                ' Modules with no boxes checked get no entry at all, so an absent module means no
                ' permissions.
                If No.Accession > 0 Then
                    En.AccessionList.Add(No)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Attaching to a parent rebuilds the table. The handler is removed before it is added so
    ''' repeated attaches leave exactly one subscription, and detaching removes it. The handler is
    ''' wired to CellContentClick despite its name.
    ''' </summary>
    Private Sub RolesModuleAccessionControl_ParentChanged(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles Me.ParentChanged
        If Not IsNothing(Me.Parent) Then
            ini()
            RemoveHandler DataGridView1.CellContentClick, AddressOf DataGridView1_CellValueChanged
            AddHandler DataGridView1.CellContentClick, AddressOf DataGridView1_CellValueChanged
        Else
            RemoveHandler DataGridView1.CellContentClick, AddressOf DataGridView1_CellValueChanged
        End If
    End Sub


    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, _
                                              ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Clicks in the first three grid columns do nothing, and every other column is treated as
        ' a permission checkbox.
        Select Case e.ColumnIndex
            Case 0, 1, 2
            Case Else
                ' A RowIndex of -1 is the column header row, which is ignored.
                If e.RowIndex >= 0 Then
                    If DataGridView1.Rows(e.RowIndex).Cells("myType").Value = 1 Then
                        Try
                            ' Clearing CurrentCell ends the pending checkbox edit so the clicked
                            ' value is committed before it is read; the old cell is restored
                            ' afterwards.
                            Dim curCell As DataGridViewCell = DataGridView1.CurrentCell
                            DataGridView1.CurrentCell = Nothing

                            Dim Value As Boolean = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                            ' Copies the header's new value down to each module row until the next
                            ' header, or until the end of the table for the last group. For
                            ' example, checking Read on the 访客管理 header checks Read for 501, 502
                            ' and 503, then stops at 电梯管理.
                            For i As Integer = e.RowIndex + 1 To DataGridView1.Rows.Count - 1
                                If DataGridView1.Rows(i).Cells("myType").Value = 1 Then
                                    Exit For
                                Else
                                    DataGridView1.Rows(i).Cells(e.ColumnIndex).Value = Value
                                End If
                            Next

                            DataGridView1.CurrentCell = curCell
                        Catch ex As Exception
                            ' Any failure during propagation is shown to the user instead of
                            ' propagating.
                            MessageBox.Show(ex.Message)
                        End Try
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Header styling is reapplied on every paint, so rows stay marked after rebinding or a
    ''' rebuild.
    ''' </summary>
    Private Sub DataGridView1_Paint(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.PaintEventArgs) Handles DataGridView1.Paint
        DoPainting()
    End Sub

    ''' <summary>
    ''' Gives header rows the column-header background so they read as group titles.
    ''' </summary>
    Public Sub DoPainting()
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1.Rows(i).Cells("myType").Value = 1 Then
                DataGridView1.Rows(i).DefaultCellStyle.BackColor = DataGridView1.ColumnHeadersDefaultCellStyle.BackColor
            End If
        Next
    End Sub


    ''' <summary>
    ''' Checks all five permissions on every row, header rows included; errors are ignored.
    ''' </summary>
    Private Sub btn_SelectAll_LinkClicked(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btn_SelectAll.LinkClicked
        Try
            For Each dgR As DataGridViewRow In DataGridView1.Rows
                dgR.Cells("Read").Value = True
                dgR.Cells("WriteDatabase").Value = True
                dgR.Cells("Terminal").Value = True
                dgR.Cells("Print").Value = True
                dgR.Cells("Export").Value = True
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Inverts each permission box row by row, so header rows and module rows flip independently
    ''' and no group propagation happens.
    ''' </summary>
    Private Sub btn_SelectOpposite_LinkClicked(ByVal sender As Object, _
                                               ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btn_SelectOpposite.LinkClicked
        Try
            For Each dgR As DataGridViewRow In DataGridView1.Rows
                dgR.Cells("Read").Value = Not dgR.Cells("Read").Value
                dgR.Cells("WriteDatabase").Value = Not dgR.Cells("WriteDatabase").Value
                dgR.Cells("Terminal").Value = Not dgR.Cells("Terminal").Value
                dgR.Cells("Print").Value = Not dgR.Cells("Print").Value
                dgR.Cells("Export").Value = Not dgR.Cells("Export").Value
            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
