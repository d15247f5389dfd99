' Manages Guanggao rows grouped under a department tree, and the GuanggaoWB records that hang off
' each row. Selecting a tree node sets CurrentDep and CurrentDid, and LoadDevices then binds
' matching Guanggao rows to dgvOwner and refreshes the style list. The grid's selection handler
' then does one of two things: it fills the edit boxes when pnlTop is visible, or it loads the
' selected row's GuanggaoWB records into dgvOwnerWB. The Load handler picks the layout from Tag:
' 803 keeps the add, edit and delete controls, and any other value shows only the GuanggaoWB
' buttons and grid. Every change builds SQL text and reloads the affected grid afterwards.
Imports Pool
Public Class frm_DevicesWB
    Dim DepCtr As DepartmentTreeControl = Nothing
    ''' <summary>
    ''' Department text, used as a LIKE prefix when listing rows.
    ''' </summary>
    Dim CurrentDep As String = String.Empty
    ''' <summary>
    ''' Department number, written into Guanggao.Department on insert and required to be numeric
    ''' there.
    ''' </summary>
    Dim CurrentDid As String = String.Empty
    Public Sub New()
        InitializeComponent()
        DepCtr = New DepartmentTreeControl(Para.TypeOfDepartment.Guanggao, True)
        With DepCtr
            .Dock = DockStyle.Fill
            .Editable = True
        End With
        ' The handler receives only the node, not the usual sender and event arguments.
        AddHandler DepCtr.AfterSelect, AddressOf TreeView1_AfterSelect
        Me.pnlLeft.Controls.Add(DepCtr)
        ''设置DatagridView为不自动生成列
        dgvOwner.AutoGenerateColumns = False
    End Sub
    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' SQL literal; for example O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function
    Private Sub TreeView1_AfterSelect(ByVal Node As TreeNode)
        ' With no node selected, a fresh GUID fills both fields, so the LIKE prefix is unlikely to
        ' match any department text. The GUID is also not numeric, so btnAdd_Click refuses to
        ' insert.
        If IsNothing(Node) Then
            CurrentDep = Guid.NewGuid.ToString
            CurrentDid = CurrentDep
        Else
            CurrentDep = DepCtr.GetSelectedDepartmentString '文本
            CurrentDid = DepCtr.GetSelectedDid '编号
        End If
        ' Lets pending UI messages run before the query blocks the thread.
        Application.DoEvents()
        Call LoadDevices()
    End Sub
    Private Sub LoadDevices()
        Try
            Dim sSelect As String = String.Empty
            ' Guanggao.Department holds a Did, and DepartmentEx looks up its text among Flag=3
            ' departments. The LIKE filter keeps rows of any department whose text begins with the
            ' selected text.
            sSelect = "select Guanggao.*,(select top 1 Department from Departmenthouse where Flag=3 and Did =Guanggao.Department) as DepartmentEx from Guanggao where Guanggao.Department IN(select Did from Departmenthouse where Flag=3 and Department like '" & SqlText(CurrentDep) & "%')"
            ' When checked, keeps only rows whose latest GuanggaoWB DeviceDateEnd is not after
            ' now, falling back to adddate for rows with no records. An end date of yesterday is
            ' listed, one next month is dropped, and a row with no records is listed once its
            ' adddate has passed.
            If chb_wei.Checked = True Then
                sSelect = "select Guanggao.*,(select top 1 Department from Departmenthouse where Flag=3 and Did =Guanggao.Department) as DepartmentEx from Guanggao left join (select DeviceID,MAX(DeviceDateEnd) as DeviceDate from GuanggaoWB group by DeviceID) wb on Guanggao.ID=wb.DeviceID where Guanggao.Department IN(select Did from Departmenthouse where Flag=3 and Department like '" & SqlText(CurrentDep) & "%')  and ISNULL(wb.deviceDate,Guanggao.adddate)<=GETDATE()"
            End If
            Dim tb As DataTable = DBCommon.GetDatatable(sSelect)
            dgvOwner.DataSource = tb
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' This runs outside the Try. It lists distinct DeviceStyle values from the whole table,
        ' not just the selected department.
        Dim tbestyle As DataTable
        tbestyle = DBCommon.GetDatatable("select DeviceStyle from Guanggao group by DeviceStyle")
        Me.cbxDeviceStyle.DisplayMember = "DeviceStyle"
        Me.cbxDeviceStyle.ValueMember = "DeviceStyle"
        Me.cbxDeviceStyle.DataSource = tbestyle
        ' Called directly so the edit boxes or dgvOwnerWB follow the new data even if rebinding
        ' raised no SelectionChanged.
        dgvOwner_SelectionChanged(dgvOwner, EventArgs.Empty)
    End Sub
    Private Sub frm_DevicesWB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Application.DoEvents()
        DepCtr.LoadData()
        ' Tag is compared late-bound with 803. This layout keeps pnlTop visible, so selection
        ' fills the edit boxes.
        If Me.Tag = 803 Then
            Me.btn_WB.Visible = False
            Me.btn_WBDelete.Visible = False
            Me.dgvOwnerWB.Visible = False
            Me.dgvOwner.Dock = DockStyle.Fill
            Exit Sub
        End If
        ' In every other layout pnlTop is hidden, so selection loads GuanggaoWB records instead.
        Me.btnAdd.Visible = False
        Me.btnEdit.Visible = False
        Me.btnDelete.Visible = False
        ' The GuanggaoWB buttons take btnAdd's slot, the second one 125 pixels to the right.
        Me.btn_WB.Left = btnAdd.Left
        Me.btn_WBDelete.Left = btnAdd.Left + 125
        Me.pnlTop.Visible = False
        Me.dgvOwner.Dock = DockStyle.Fill
        Me.dgvOwnerWB.Height = 200
        Me.dgvOwnerWB.Dock = DockStyle.Bottom
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If String.IsNullOrEmpty(edtDeviceNO.Text) OrElse (String.IsNullOrEmpty(edtDeviceName.Text)) Then
            MsgBox("请输入广告位编号和名称")
            edtDeviceName.Focus()
            Exit Sub
        End If
        ' Rejects both an empty value and the GUID set when no node is selected.
        If String.IsNullOrEmpty(CurrentDid) OrElse Not IsNumeric(CurrentDid) Then
            MsgBox("请先选择区域")
            Exit Sub
        End If
        Dim s As String = Nothing
        ' The DeviceNO must be unique across the whole table, not just within the department.
        s = "select top 1 1 from Guanggao where DeviceNO='" & SqlText(edtDeviceNO.Text) & "'"
        Dim dtbj As DataTable = DBCommon.GetDatatable(s)
        If dtbj.Rows.Count > 0 Then
            MsgBox("物品广告位编号已存在")
            edtDeviceNO.Focus()
            Exit Sub
        End If
        ' An empty money box is stored as 0. adddate comes from the server clock.
        s = "insert into Guanggao(Department,DeviceNO,DeviceName,DeviceSize,DeviceStyle,DeviceMoney,DeviceMan,adddate,Operator) values ('" & SqlText(CurrentDid) & "','" & SqlText(edtDeviceNO.Text) & "','" & SqlText(edtDeviceName.Text) & "','" & SqlText(edtDeviceSize.Text) & "','" & SqlText(cbxDeviceStyle.Text) & "','" & IIf(String.IsNullOrEmpty(edtDeviceMoney.Text), 0, SqlText(edtDeviceMoney.Text)) & "','" & SqlText(edtDeviceMan.Text) & "',getdate(),'" & SqlText(Func.UserName) & "')"
        ' Success is reported only when exactly one row was affected; the list reloads either way.
        If 1 = DBCommon.ExecuteNonQuery(s) Then
            MsgBox("新增成功")
        End If
        Call LoadDevices()
    End Sub
    '清空广告位编号&广告位名称&广告位大小
    Private Sub ClearEdit()
        edtDeviceNO.Text = ""
        edtDeviceName.Text = ""
        edtDeviceSize.Text = ""
        edtDeviceMoney.Text = ""
        cbxDeviceStyle.Text = ""
        edtDeviceMan.Text = ""
    End Sub
    Private Sub dgvOwner_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvOwner.SelectionChanged
        If dgvOwner.SelectedRows.Count = 0 Then
            ClearEdit()
            Exit Sub
        End If
        ' pnlTop is visible only in the Tag 803 layout.
        If Me.pnlTop.Visible = True Then
            With dgvOwner.SelectedRows(0)
                edtDeviceNO.Text = .Cells("DeviceNO").Value
                edtDeviceName.Text = .Cells("DeviceName").Value
                edtDeviceSize.Text = .Cells("DeviceSize").Value
                edtDeviceMoney.Text = .Cells("DeviceMoney").Value
                cbxDeviceStyle.Text = .Cells("DeviceStyle").Value
                edtDeviceMan.Text = .Cells("ColDeviceMan").Value
            End With
        Else
            Call LoadDevicesWb()
        End If
    End Sub
    Private Sub LoadDevicesWb()
        Try
            Dim sSelect As String = String.Empty
            ' Takes the first selected dgvOwner row. Any failure, including an empty selection,
            ' ends in the message box.
            sSelect = "select ID,DeviceID,DeviceDate,DeviceDateEnd,DeviceMoney,DeviceBaoyang,DeviceBaoyangCorp,DeviceCorp,DeviceLinker,DeviceLinkerTel,DeviceText,adddate,Operator from GuanggaoWB where DeviceID='" & dgvOwner.SelectedRows(0).Cells("ID").Value & "'"
            Dim tb As DataTable = DBCommon.GetDatatable(sSelect)
            dgvOwnerWB.DataSource = tb
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If dgvOwner.SelectedRows.Count = 0 Then
            MsgBox("没有选择广告位")
            Exit Sub
        End If
        Dim s As String = Nothing
        '检查新编号是否已存在
        If dgvOwner.SelectedRows(0).Cells("DeviceNO").Value <> edtDeviceNO.Text Then
            s = "select top 1 1 from Guanggao where DeviceNO='" & SqlText(edtDeviceNO.Text) & "'"
            Dim dtbj As DataTable = DBCommon.GetDatatable(s)
            If dtbj.Rows.Count > 0 Then
                MsgBox("物品广告位编号已存在")
                edtDeviceNO.Focus()
                Exit Sub
            End If
        End If
        If MessageBox.Show("真的要修改这个广告位吗？", edtDeviceNO.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Keyed by the selected row's ID. adddate is left as it was.
            s = "update Guanggao set DeviceNO='" & SqlText(edtDeviceNO.Text) & "',DeviceName='" & SqlText(edtDeviceName.Text) & "',DeviceSize='" & SqlText(edtDeviceSize.Text) & "',DeviceStyle='" & SqlText(cbxDeviceStyle.Text) & "',DeviceMoney='" & IIf(String.IsNullOrEmpty(edtDeviceMoney.Text), 0, SqlText(edtDeviceMoney.Text)) & "',DeviceMan='" & SqlText(edtDeviceMan.Text) & "',Operator='" & SqlText(Func.UserName) & "' where ID=" & dgvOwner.SelectedRows(0).Cells("ID").Value
            If 1 = DBCommon.ExecuteNonQuery(s) Then
                MsgBox("修改成功")
            End If
            Call LoadDevices()
        End If
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dgvOwner.SelectedRows.Count = 0 Then
            MsgBox("没有选择物品设施")
            Exit Sub
        End If
        Dim s As String = Nothing
        If MessageBox.Show("真的要删除这个广告位吗？", edtDeviceNO.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Child GuanggaoWb records go first; their count is not checked, since zero or many
            ' may match.
            s = "delete from GuanggaoWb where DeviceID=" & dgvOwner.SelectedRows(0).Cells("ID").Value
            DBCommon.ExecuteNonQuery(s)
            ' The main row is deleted by the same ID after its child records are removed.
            s = "delete from Guanggao where ID=" & dgvOwner.SelectedRows(0).Cells("ID").Value
            If 1 = DBCommon.ExecuteNonQuery(s) Then
                MsgBox("删除成功")
            End If
            Call LoadDevices()
        End If
    End Sub

    ''投放
    Private Sub btn_WB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_WB.Click
        If dgvOwner.SelectedRows.Count = 0 Then
            MsgBox("没有选择广告位")
            Exit Sub
        End If
        Dim fglb As New frm_DevicesWBAdd
        ' The caption is the department text, a backslash, then number and name. lb_ID passes the
        ' row's ID to the dialog.
        fglb.lb_Caption.Text = dgvOwner.SelectedRows(0).Cells("DepartmentEx").Value & "\" & dgvOwner.SelectedRows(0).Cells("DeviceNO").Value & " " & dgvOwner.SelectedRows(0).Cells("DeviceName").Value
        fglb.lb_ID.Text = dgvOwner.SelectedRows(0).Cells("ID").Value
        fglb.ShowDialog()
        ' ShowDialog is modal, so this reload runs only after the dialog closes.
        LoadDevicesWb()
    End Sub
    Private Sub btn_WBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_WBDelete.Click
        If dgvOwnerWB.SelectedRows.Count = 0 Then
            MsgBox("没有选择投放记录")
            Exit Sub
        End If
        Dim s As String = Nothing
        If MessageBox.Show("真的要删除这个投放记录吗？", edtDeviceNO.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The record ID is read from the grid's IDWb column.
            s = "delete from GuanggaoWb where ID=" & dgvOwnerWB.SelectedRows(0).Cells("IDWb").Value
            If 1 = DBCommon.ExecuteNonQuery(s) Then
                MsgBox("删除成功")
            End If
            Call LoadDevicesWb()
        End If
    End Sub

    Private Sub chb_wei_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chb_wei.CheckedChanged
        ' Toggling the filter reruns the listing query, so it switches between the two queries in
        ' LoadDevices.
        LoadDevices()
    End Sub
End Class
