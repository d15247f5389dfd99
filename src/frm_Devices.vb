Imports Pool

Public Class frm_Devices

    ''' <summary>
    ''' Department tree for device departments, created in code. Its AfterSelect drives every reload
    ''' of the device grid.
    ''' </summary>
    Dim DepCtr As DepartmentTreeControl = Nothing
    ''' <summary>
    ''' Department path of the selected tree node. LoadDevices uses it as a LIKE prefix, so devices
    ''' in all departments under that path are listed.
    ''' </summary>
    Dim CurrentDep As String = String.Empty
    ''' <summary>
    ''' Id of the selected department. btnAdd_Click writes it unquoted into Devices.Department, so
    ''' it must be numeric before an insert.
    ''' </summary>
    Dim CurrentDid As String = String.Empty

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        DepCtr = New DepartmentTreeControl(Para.TypeOfDepartment.Device, True)
        With DepCtr
            .Dock = DockStyle.Fill
            .Editable = True
        End With
        ' The tree's AfterSelect is wired by hand here because the control is created in code
        ' rather than placed by the designer.
        AddHandler DepCtr.AfterSelect, AddressOf TreeView1_AfterSelect
        pnlLeft.Controls.Add(DepCtr)
        ' Columns come only from the designer. Later code reads cells by names such as "DeviceNO"
        ' and "ID", so those columns must exist in the grid.
        dgvOwner.AutoGenerateColumns = False
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub

    ''' <summary>
    ''' Doubles every single quote so that text can be placed between '...' in the SQL strings built
    ''' below; for example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

    Private Sub frm_Devices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Lets pending window messages run so the form can paint before the department data is
        ' loaded.
        Application.DoEvents()
        DepCtr.LoadData()

        ' A Tag of 801 selects the device-editing layout. Any other Tag selects the
        ' maintenance-record layout. Later, dgvOwner_SelectionChanged tells the two layouts apart
        ' by pnlTop.Visible.
        If Me.Tag = 801 Then
            btn_WB.Visible = False
            btn_WBDelete.Visible = False
            dgvOwnerWB.Visible = False
            dgvOwner.Dock = DockStyle.Fill
        Else

            ' In the maintenance layout, the add, edit and delete buttons are hidden. The two
            ' record buttons move into their slots, and the records grid takes a 200-pixel strip
            ' at the bottom.
            btnAdd.Visible = False
            btnEdit.Visible = False
            btnDelete.Visible = False
            btn_WB.Left = btnAdd.Left
            btn_WBDelete.Left = btnAdd.Left + 106
            pnlTop.Visible = False
            dgvOwner.Dock = DockStyle.Fill
            dgvOwnerWB.Height = 200
            dgvOwnerWB.Dock = DockStyle.Bottom
        End If

    End Sub

    Private Sub TreeView1_AfterSelect(ByVal Node As System.Windows.Forms.TreeNode)
        ' With no node selected, both values become a new GUID string. Its hyphens make CurrentDid
        ' non-numeric, so btnAdd_Click refuses to insert until a real department is chosen.
        If IsNothing(Node) Then
            CurrentDep = (System.Guid.NewGuid()).ToString()
            CurrentDid = CurrentDep
        Else
            CurrentDep = DepCtr.GetSelectedDepartmentString()
            CurrentDid = DepCtr.GetSelectedDid()
        End If
        Application.DoEvents()
        LoadDevices()
    End Sub
    Private Sub LoadDevices()
        Try
            Dim sqlstr As String = String.Empty
            ' Lists devices whose Department is the Did of any Flag=2 row whose Department path
            ' starts with CurrentDep. DepartmentEx is the name of the device's own department and
            ' is used for the caption in btn_WB_Click.
            sqlstr = "select Devices.*,(select top 1 Department from Departmenthouse where Flag=2 and Did =Devices.Department) as DepartmentEx from Devices where Devices.Department IN(select Did from Departmenthouse where Flag=2 and Department like '" & SqlText(CurrentDep) & "%')"
            ' When the checkbox is ticked, only overdue devices are listed. The day count runs
            ' from the latest DevicesWB.DeviceDate, or from adddate if there is no record, and
            ' must exceed DeviceCleanDay, with null treated as 0. For example, 40 days since the
            ' last record with DeviceCleanDay 30 gives 40 > 30, so the device is listed.
            If chb_wei.Checked = True Then
                sqlstr = "select Devices.*,(select top 1 Department from Departmenthouse where Flag=2 and Did =Devices.Department) as DepartmentEx from Devices left join (select DeviceID,MAX(DeviceDate) as DeviceDate from DevicesWB group by DeviceID) wb on Devices.ID=wb.DeviceID where Devices.Department IN(select Did from Departmenthouse where Flag=2 and Department like '" & SqlText(CurrentDep) & "%')  and DATEDIFF(DAY,ISNULL(wb.deviceDate,Devices.adddate),GETDATE())>ISNULL(Devices.DeviceCleanDay,0)"
            End If
            Dim dt As DataTable = DBCommon.GetDatatable(sqlstr)
            dgvOwner.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' The style and factory lists are rebuilt from distinct values across the whole Devices
        ' table, not only the selected department. Existing values can be picked, and new ones can
        ' still be typed.
        Dim dt_DeviceStyle As DataTable = DBCommon.GetDatatable("select DeviceStyle from Devices group by DeviceStyle")

        cbxDeviceStyle.DisplayMember = "DeviceStyle"
        cbxDeviceStyle.ValueMember = "DeviceStyle"
        cbxDeviceStyle.DataSource = dt_DeviceStyle


        Dim dt_DeviceFactory As DataTable = DBCommon.GetDatatable("select DeviceFactory from Devices group by DeviceFactory")

        cbxDeviceFactory.DisplayMember = "DeviceFactory"
        cbxDeviceFactory.ValueMember = "DeviceFactory"
        cbxDeviceFactory.DataSource = dt_DeviceFactory
        ' Called by hand after rebinding so that the edit boxes or the records grid match whatever
        ' row is selected now.
        dgvOwner_SelectionChanged(dgvOwner, EventArgs.Empty)
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' IsNumeric rules out the GUID set when no node is selected, and also an empty id.
        If String.IsNullOrEmpty(CurrentDid) OrElse Not IsNumeric(CurrentDid) Then
            MsgBox("请选择部门")
            Exit Sub
        End If
        If String.IsNullOrEmpty(edtDeviceNO.Text) OrElse String.IsNullOrEmpty(edtDeviceName.Text) Then
            MsgBox("请输入物品编号和名称")
            edtDeviceName.Focus()
            Exit Sub
        End If
        Dim sqlstr As String = Nothing
        ' The device number must be unique across all of Devices, not only within the department.
        sqlstr = "select top 1 1 from Devices where DeviceNO='" & SqlText(edtDeviceNO.Text) & "'"
        Dim dt As DataTable = DBCommon.GetDatatable(sqlstr)
        If dt.Rows.Count > 0 Then
            MsgBox("物品编号已存在")
            edtDeviceNO.Focus()
            Exit Sub

        End If
        ' Empty money, count, clean-day and SMS boxes are stored as 0. adddate is taken from the
        ' database server clock, and Operator is the logged-in user name.
        sqlstr = "insert into Devices(Department,DeviceNO,DeviceName,DeviceMoney,DeviceStyle,DevicePos,DeviceCount,DeviceFactory,DeviceFactoryLinker,DeviceMan,DeviceManTel,DeviceClean,DeviceCleanLinker,DeviceCleanTel,DeviceCleanDay,	DeviceText,DeviceSms,adddate,Operator) values (" & CurrentDid & ",'" & SqlText(edtDeviceNO.Text) & "','" & SqlText(edtDeviceName.Text) & "','" & IIf(String.IsNullOrEmpty(edtDeviceMoney.Text), 0, SqlText(edtDeviceMoney.Text)) & "','" & SqlText(cbxDeviceStyle.Text) & "','" & SqlText(edtDevicePos.Text) & "','" & IIf(String.IsNullOrEmpty(edtDeviceCount.Text), 0, SqlText(edtDeviceCount.Text)) & "','" & SqlText(cbxDeviceFactory.Text) & "','" & SqlText(edtDeviceFactoryLinker.Text) & "','" & SqlText(edtDeviceMan.Text) & "','" & SqlText(edtDeviceManTel.Text) & "','" & SqlText(edtDeviceClean.Text) & "','" & SqlText(edtDeviceCleanLinker.Text) & "','" & SqlText(edtDeviceCleanTel.Text) & "','" & IIf(String.IsNullOrEmpty(edtDeviceCleanDay.Text), 0, SqlText(edtDeviceCleanDay.Text)) & "','" & SqlText(edtDeviceText.Text) & "','" & IIf(String.IsNullOrEmpty(edtDeviceSms.Text), 0, SqlText(edtDeviceSms.Text)) & "',getdate(),'" & SqlText(Pool.Func.UserName) & "')"


        ' The success message appears only when exactly one row was inserted. The grid is reloaded
        ' either way.
        If 1 = DBCommon.ExecuteNonQuery(sqlstr) Then
            MsgBox("新增成功")
        End If
        LoadDevices()

    End Sub
    ''' <summary>
    ''' Empties every edit box. This runs when the grid has no selected row.
    ''' </summary>
    Private Sub ClearEdit()
        edtDeviceNO.Text = ""
        edtDeviceName.Text = ""
        edtDeviceMoney.Text = ""
        cbxDeviceStyle.Text = ""
        edtDevicePos.Text = ""
        edtDeviceCount.Text = ""
        cbxDeviceFactory.Text = ""
        edtDeviceFactoryLinker.Text = ""
        edtDeviceMan.Text = ""
        edtDeviceManTel.Text = ""
        edtDeviceClean.Text = ""
        edtDeviceCleanLinker.Text = ""
        edtDeviceCleanTel.Text = ""
        edtDeviceCleanDay.Text = ""
        edtDeviceText.Text = ""
        edtDeviceSms.Text = ""
    End Sub

    Private Sub dgvOwner_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvOwner.SelectionChanged
        If dgvOwner.SelectedRows.Count = 0 Then
            ClearEdit()
            Exit Sub
        End If
        ' pnlTop is visible only in the Tag 801 layout. There, the selected row fills the edit
        ' boxes. Otherwise, the row's maintenance records are loaded.
        If pnlTop.Visible = True Then

            With dgvOwner.SelectedRows(0)
                edtDeviceNO.Text = .Cells("DeviceNO").Value
                edtDeviceName.Text = .Cells("DeviceName").Value
                edtDeviceMoney.Text = .Cells("DeviceMoney").Value
                cbxDeviceStyle.Text = .Cells("DeviceStyle").Value
                edtDevicePos.Text = .Cells("DevicePos").Value
                edtDeviceCount.Text = .Cells("DeviceCount").Value
                cbxDeviceFactory.Text = .Cells("DeviceFactory").Value
                edtDeviceFactoryLinker.Text = .Cells("DeviceFactoryLinker").Value
                edtDeviceMan.Text = .Cells("DeviceMan").Value
                edtDeviceManTel.Text = .Cells("DeviceManTel").Value
                edtDeviceClean.Text = .Cells("DeviceClean").Value
                edtDeviceCleanLinker.Text = .Cells("DeviceCleanLinker").Value
                edtDeviceCleanTel.Text = .Cells("DeviceCleanTel").Value
                edtDeviceCleanDay.Text = .Cells("DeviceCleanDay").Value
                edtDeviceText.Text = .Cells("DeviceText").Value
                edtDeviceSms.Text = .Cells("DeviceSms").Value
            End With
        Else
            LoadDevicesWb()
        End If


    End Sub
    Private Sub LoadDevicesWb()
        Try
            Dim sqlstr As String = String.Empty
            ' Needs a selected device row. If none is selected, indexing SelectedRows(0) throws
            ' inside the Try and the error text is shown.
            sqlstr = "select ID,DeviceDate,DeviceAddr,DeviceBaoyang,DeviceResult,DeviceBug,DeviceProject,DeviceFactory,DeviceText,adddate,Operator from DevicesWB where DeviceID='" & dgvOwner.SelectedRows(0).Cells("ID").Value & "'"
            Dim dt As DataTable = DBCommon.GetDatatable(sqlstr)
            dgvOwnerWB.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If dgvOwner.SelectedRows.Count = 0 Then
            MsgBox("没有选择物品设施")
            Exit Sub
        End If
        Dim sqlstr As String = Nothing
        ' The uniqueness check runs only when the number was changed. Otherwise the row being
        ' edited would match itself and block the save.
        If dgvOwner.SelectedRows(0).Cells("DeviceNO").Value <> edtDeviceNO.Text Then

            sqlstr = "select top 1 1 from Devices where DeviceNO='" & SqlText(edtDeviceNO.Text) & "'"
            Dim dt As DataTable = DBCommon.GetDatatable(sqlstr)
            If dt.Rows.Count > 0 Then
                MsgBox("物品编号已存在")
                edtDeviceNO.Focus()
                Exit Sub

            End If
        End If
        If MessageBox.Show("真的要修改这个物品吗？", edtDeviceNO.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Rewrites the same fields as the insert, applying the same 0-for-empty rule.
            ' Department and adddate are left unchanged, and the row is matched by the selected
            ' row's ID.
            sqlstr = "update Devices set DeviceNO='" & SqlText(edtDeviceNO.Text) & "',DeviceName='" & SqlText(edtDeviceName.Text) & "',DeviceMoney='" & IIf(String.IsNullOrEmpty(edtDeviceMoney.Text), 0, SqlText(edtDeviceMoney.Text)) & "',DeviceStyle='" & SqlText(cbxDeviceStyle.Text) & "',DevicePos='" & SqlText(edtDevicePos.Text) & "',DeviceCount='" & IIf(String.IsNullOrEmpty(edtDeviceCount.Text), 0, SqlText(edtDeviceCount.Text)) & "',DeviceFactory='" & SqlText(cbxDeviceFactory.Text) & "',DeviceFactoryLinker='" & SqlText(edtDeviceFactoryLinker.Text) & "',DeviceMan='" & SqlText(edtDeviceMan.Text) & "',DeviceManTel='" & SqlText(edtDeviceManTel.Text) & "',DeviceClean='" & SqlText(edtDeviceClean.Text) & "',DeviceCleanLinker='" & SqlText(edtDeviceCleanLinker.Text) & "',DeviceCleanTel='" & SqlText(edtDeviceCleanTel.Text) & "',DeviceCleanDay='" & IIf(String.IsNullOrEmpty(edtDeviceCleanDay.Text), 0, SqlText(edtDeviceCleanDay.Text)) & "',DeviceText='" & SqlText(edtDeviceText.Text) & "',DeviceSms='" & IIf(String.IsNullOrEmpty(edtDeviceSms.Text), 0, SqlText(edtDeviceSms.Text)) & "',Operator='" & SqlText(Pool.Func.UserName) & "' where ID=" & dgvOwner.SelectedRows(0).Cells("ID").Value

            If 1 = DBCommon.ExecuteNonQuery(sqlstr) Then
                MsgBox("修改成功")
            End If
            LoadDevices()
        End If
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dgvOwner.SelectedRows.Count = 0 Then
            MsgBox("没有选择物品设施")
            Exit Sub
        End If
        Dim sqlstr As String = Nothing

        If MessageBox.Show("真的要删除这个物品吗？", edtDeviceNO.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The device's maintenance records are deleted first and their count is not checked.
            ' Only the device delete decides whether success is reported.
            sqlstr = "delete from DevicesWb where DeviceID=" & dgvOwner.SelectedRows(0).Cells("ID").Value
            DBCommon.ExecuteNonQuery(sqlstr)
            sqlstr = "delete from Devices where ID=" & dgvOwner.SelectedRows(0).Cells("ID").Value

            If 1 = DBCommon.ExecuteNonQuery(sqlstr) Then
                MsgBox("删除成功")
            End If
            LoadDevices()
        End If
    End Sub

    Private Sub btn_WB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_WB.Click
        If dgvOwner.SelectedRows.Count = 0 Then
            MsgBox("没有选择物品设施")
            Exit Sub
        End If
        Dim f As New frm_DevicesAdd
        ' The caption reads department\number name. lb_ID carries the device ID to the add dialog.
        ' After the modal dialog closes, the records are reloaded to show anything it saved.
        f.lb_Caption.Text = dgvOwner.SelectedRows(0).Cells("DepartmentEx").Value & "\" & dgvOwner.SelectedRows(0).Cells("DeviceNO").Value & " " & dgvOwner.SelectedRows(0).Cells("DeviceName").Value
        f.lb_ID.Text = dgvOwner.SelectedRows(0).Cells("ID").Value
        f.ShowDialog()
        LoadDevicesWb()
    End Sub

    Private Sub btn_WBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_WBDelete.Click
        If dgvOwnerWB.SelectedRows.Count = 0 Then
            MsgBox("没有选择维保记录")
            Exit Sub
        End If
        Dim sqlstr As String = Nothing

        If MessageBox.Show("真的要删除这个维保记录吗？", edtDeviceNO.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The record id is read from the records grid column named IDWb. After the delete, the
            ' list is reloaded for the device still selected in dgvOwner.
            sqlstr = "delete from DevicesWb where ID=" & dgvOwnerWB.SelectedRows(0).Cells("IDWb").Value
            If 1 = DBCommon.ExecuteNonQuery(sqlstr) Then
                MsgBox("删除成功")
            End If
            LoadDevicesWb()
        End If
    End Sub

    ''' <summary>
    ''' Switching the overdue filter on or off reruns the device query under the current department.
    ''' </summary>
    Private Sub chb_wei_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chb_wei.CheckedChanged
        LoadDevices()
    End Sub
End Class
