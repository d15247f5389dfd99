''' <summary>
''' Maintains company records and their employees and cars. A department tree on the left drives
''' everything: selecting a company-level node loads its record into the edit fields and fills the
''' employee and car grids. The add, modify, delete and save handlers all work against the
''' department last selected. CurrentDep and CurrentDid hold that selection and are shared by the
''' grid loaders, the save handler and the child dialogs. SetRight can clear CanDB and CanTerminal.
''' Those flags are only read when a node is selected or an edit dialog opens, so button states set
''' by an earlier selection stay until the next one.
''' </summary>
Public Class frm_CompanyAndEmployee
    Implements Pool.IForm

    ''' <summary>
    ''' Cleared by SetRight when the account lacks database write rights. Each node selection reads
    ''' it to enable the save, add and context-menu controls.
    ''' </summary>
    Private CanDB As Boolean = True
    ''' <summary>
    ''' Cleared by SetRight when the account may not operate terminals. It is only used to enable
    ''' the upload button in the modify dialogs.
    ''' </summary>
    Private CanTerminal As Boolean = True

    ''' <summary>
    ''' Tree of company departments created in the constructor. Its selected node decides which
    ''' record and grids the form shows.
    ''' </summary>
    Dim DepCtr As DepartmentTreeControl = Nothing
    ''' <summary>
    ''' Path string of the selected department. It is only displayed, in the department box of the
    ''' add and modify dialogs.
    ''' </summary>
    Dim CurrentDep As String = String.Empty
    ''' <summary>
    ''' Id of the selected department. It is used in the SQL filters, as the Department of the saved
    ''' record, and as Did for new employees and cars.
    ''' </summary>
    Dim CurrentDid As String = String.Empty

    Public Sub New()
        InitializeComponent()

        ' The handler wiring routes the tree's AfterSelect to TreeView1_AfterSelect with the
        ' selected node. The tree data itself is not loaded until the Load event.
        DepCtr = New DepartmentTreeControl(Para.TypeOfDepartment.Company, True)
        With DepCtr
            .Dock = DockStyle.Fill
            .Editable = True
        End With
        AddHandler DepCtr.AfterSelect, AddressOf TreeView1_AfterSelect
        pnlLeft.Controls.Add(DepCtr)

        ' The grids use columns defined at design time, so binding a DataTable only fills those
        ' columns. The cell names read later, such as "UserID" or "CarNo", are these designer
        ' columns.
        dgvOwner.AutoGenerateColumns = False
        dgvCar.AutoGenerateColumns = False

        ' Each tab gets its own context menu, and both menus are enabled or disabled together with
        ' CanDB.
        Me.TabOwner.ContextMenuStrip = MenuOwner
        Me.TabCar.ContextMenuStrip = MenuCar

        ' NullDate serves as the "no time set" value for both pickers, both here and when a loaded
        ' row has no work time.
        dtpWorkTimeBegin.Value = Pool.PubDefine.NullDate
        dtpWorkTimeEnd.Value = Pool.PubDefine.NullDate


    End Sub

    ''' <summary>
    ''' DoEvents lets the form paint before the queries run. ini binds the fee-ratio combo before
    ''' LoadData, so any node data later written into SelectedValue finds the list already bound.
    ''' </summary>
    Private Sub frm_HouseAndOwner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Application.DoEvents()
        ini()
        DepCtr.LoadData()
    End Sub

    ''' <summary>
    ''' The item order is significant. HRentState is read straight into SelectedIndex and saved back
    ''' from SelectedIndex, so index 0 and 1 must match the stored values.
    ''' </summary>
    Private Sub ini()
        cmbHouseIsRent.Items.Add("自营")
        cmbHouseIsRent.Items.Add("出租")
        cmbHouseIsRent.SelectedIndex = 0


        ' Fee ratios are shown by Note and keyed by FID. A loaded HFeeRatio selects by FID, and
        ' saving converts SelectedValue back with CInt.
        Dim dt As DataTable = DBStore.LoadFeeRatioCompany()
        cmbHouseFeeRatio.DisplayMember = ("Note")
        cmbHouseFeeRatio.ValueMember = ("FID")
        cmbHouseFeeRatio.DataSource = dt
    End Sub

    ''' <summary>
    ''' Records the selection, then switches the controls by node level. The Department level clears
    ''' and locks the form. Level1 loads one company and its people and cars. Top only turns off the
    ''' add buttons. Any other level changes nothing.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal Node As System.Windows.Forms.TreeNode)
        If IsNothing(Node) Then
            ' With no node selected, a fresh GUID replaces both values, so neither keeps pointing
            ' at the previously selected department.
            Me.CurrentDep = Guid.NewGuid.ToString
            Me.CurrentDid = Me.CurrentDep
        Else
            Me.CurrentDep = DepCtr.GetSelectedDepartmentString
            Me.CurrentDid = DepCtr.GetSelectedDid()
        End If

        Select Case DepCtr.SelectedNodeLevel
            Case Para.DepartmentLevel.Department
                ClearHouse()
                dgvCar.DataSource = Nothing
                dgvOwner.DataSource = Nothing

                MenuCar.Enabled = False
                MenuOwner.Enabled = False
                btnSaveHouse.Enabled = False
                btnAddCar.Enabled = False
                btnAddUser.Enabled = False
                ' A new company can only be added under a department-level node, and only when
                ' database writes are allowed.
                btnAddHouse.Enabled = CanDB
            Case Para.DepartmentLevel.Level1

                ' The node text is shown first so the number box is not blank if no record exists
                ' yet. A found row then overwrites it with HNo.
                Me.txtHouseNo.Text = DepCtr.SelectedNode.Text
                Dim count As Integer
                ' Single quotes are doubled for the N'...' literal; an id of ab'c becomes ab''c.
                ' The result is appended to the query's conditions.
                Dim condit = " AND House.Department=N'" & Replace(Me.CurrentDid, "'", "''") & "'"
                ' Only the first row of page 1 (size 50) is used. The total count returned through
                ' count is ignored.
                Dim dt As DataTable = DBStore.LoadCompanyPage(1, 50, condit, count, Nothing)
                If dt.Rows.Count > 0 Then
                    With dt.Rows(0)
                        Me.txtHouseNo.Text = CStr(.Item("HNo"))
                        Me.txtHouseSIze.Text = CStr(.Item("HSize"))
                        Me.txtHouseUsername.Text = CStr(.Item("OwnerName"))
                        Me.txtHousePhone.Text = CStr(.Item("OwnerPhone"))
                        Me.txtHouseStyle.Text = CStr(.Item("HStyle"))
                        ' The fee-due date is stored as its plain string. A null value leaves the
                        ' box empty, and saving then skips JFDate.
                        If .Item("HJFDate") IsNot DBNull.Value Then
                            Me.txtHouseJFDate.Text = CStr(.Item("HJFDate"))
                        Else
                            Me.txtHouseJFDate.Text = String.Empty
                        End If
                        Me.txtHouseLife.Text = CStr(.Item("HLife"))
                        Me.cmbHouseFeeRatio.SelectedValue = (.Item("HFeeRatio"))
                        ' The stored integer is used directly as the combo index, for example 1
                        ' selects the second item.
                        Me.cmbHouseIsRent.SelectedIndex = CInt(.Item("HRentState"))
                        Me.txtHouseFullname.Text = CStr(.Item("FullName"))
                        Me.txtHouseShortname.Text = CStr(.Item("ShortName"))
                        Me.txtHouseProduct.Text = CStr(.Item("Products"))

                        Me.txtBossName.Text = CStr(.Item("BossName"))
                        Me.txtBossPhone.Text = CStr(.Item("BossPhone"))
                        Me.txtEmail.Text = CStr(.Item("Email"))

                        Me.txtNote.Text = CStr(.Item("Note"))

                        If .Item("WorkTimeBegin") IsNot DBNull.Value Then
                            Me.dtpWorkTimeBegin.Value = CDate(.Item("WorkTimeBegin"))
                        Else
                            Me.dtpWorkTimeBegin.Value = Pool.PubDefine.NullDate
                        End If

                        If .Item("WorkTimeEnd") IsNot DBNull.Value Then
                            Me.dtpWorkTimeEnd.Value = CDate(.Item("WorkTimeEnd"))
                        Else
                            Me.dtpWorkTimeEnd.Value = Pool.PubDefine.NullDate
                        End If
                        ' The record's ID is passed as ULong to look up its latest fee detail,
                        ' which fills the expiry box.
                        RefreshLatestFee(CULng(.Item("ID")))
                    End With
                End If

                ' Repaints the filled fields before the two grid queries, which load every
                ' matching row.
                System.Windows.Forms.Application.DoEvents()
                LoadOwner()
                LoadCar()

                ' Editing is enabled only after the data has loaded, and adding another company is
                ' blocked while a company node is selected.
                MenuCar.Enabled = CanDB
                MenuOwner.Enabled = CanDB
                btnSaveHouse.Enabled = CanDB
                btnAddCar.Enabled = CanDB
                btnAddUser.Enabled = CanDB
                btnAddHouse.Enabled = False
            Case Para.DepartmentLevel.Top
                ' At the Top level the save button and menus keep whatever state the previous
                ' selection left.
                btnAddCar.Enabled = False
                btnAddUser.Enabled = False
                btnAddHouse.Enabled = False
            Case Else
        End Select
    End Sub

#Region "人"

    ''' <summary>
    ''' Loads every employee whose Persons.Department equals CurrentDid, with Integer.MaxValue as
    ''' the page size so one page holds them all. On error the message is shown and the grid keeps
    ''' its previous data.
    ''' </summary>
    Private Sub LoadOwner()
        Try
            Dim count As Integer
            Dim condit As String = " AND Persons.Department=N'" & Replace(Me.CurrentDid, "'", "''") & "'"
            Dim dt As DataTable = DBStore.LoadCompanyEmployeePage(1, Integer.MaxValue, condit, count, Nothing)
            dgvOwner.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Filters on the same Persons.Department column as LoadOwner, with the same single-page load
    ''' and error handling.
    ''' </summary>
    Private Sub LoadCar()
        Try
            Dim count As Integer
            Dim condit As String = " AND Persons.Department=N'" & Replace(Me.CurrentDid, "'", "''") & "'"
            Dim dt As DataTable = DBStore.LoadCompanyCarPage(1, Integer.MaxValue, condit, count, Nothing)
            dgvCar.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

#Region "房"

    ''' <summary>
    ''' When no fee detail exists, the expiry box is cleared. Otherwise it shows ExpireDate in the
    ''' current culture's short date format ("d").
    ''' </summary>
    Private Sub RefreshLatestFee(ByVal HouseID As ULong)
        Dim DetailLastFee As DBData.DetailFeeOwner = DBStore.GetLatestOwnerFeeDetail(HouseID)
        If IsNothing(DetailLastFee) Then
            txtHouseExpireDate.Text = String.Empty
            Exit Sub
        End If
        With DetailLastFee
            txtHouseExpireDate.Text = .ExpireDate.ToString("d")
        End With

    End Sub

    ''' <summary>
    ''' Blank input after trimming ends quietly. A selected node with an empty path raises
    ''' ArgumentNullException, which is caught and shown.
    ''' </summary>
    Private Sub btnAddHouse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddHouse.Click
        Try
            Dim dlgInputter As New Pool.InputBox(String.Empty, btnAddHouse.Text, "请输入商铺号或名称")

            If dlgInputter.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim hname As String = dlgInputter.Value.Trim
                If String.IsNullOrEmpty(hname) Then
                    Exit Sub
                End If
                Dim deppath = Me.DepCtr.GetSelectedDepartmentString()
                If String.IsNullOrEmpty(deppath) Then
                    Throw New ArgumentNullException()
                End If
                Dim newDep As String = deppath & "\" & hname
                ' AddChild creates the tree node and returns its new did. The House record is then
                ' tied to that did and marked as a company.
                Dim newDid As String = DepCtr.AddChild(hname, Para.DepartmentLevel.Level1)

                Dim newHouse As New DBData.House
                newHouse.HouseNo = hname
                newHouse.Department = newDid
                newHouse.DepType = Para.TypeOfDepartment.Company

                DBStore.AddHouse(newHouse)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure. The number must be non-empty, the size
    ''' numeric from 1 to Integer.MaxValue, and a fee ratio selected.
    ''' </summary>
    Private Sub btnSaveHouse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveHouse.Click
        If Not Pool.Verify.IsNotEmptyInTextBox(txtHouseNo) Then
            Exit Sub
        End If
        If Not Pool.Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtHouseSIze, 1, Integer.MaxValue) Then
            Exit Sub
        End If

        If cmbHouseFeeRatio.SelectedIndex < 0 Then
            MessageBox.Show("请选择费率")
            cmbHouseFeeRatio.Focus()
            Exit Sub
        End If


        Try

            Dim HouseToSave As New DBData.House
            With HouseToSave
                ' The record is identified by the same department id it was loaded with, so saving
                ' targets the company last selected in the tree.
                .Department = Me.CurrentDid
                .HouseNo = Me.txtHouseNo.Text.Trim
                ' CDbl is only reached after the size has passed the numeric range check.
                .HouseSize = CDbl(Me.txtHouseSIze.Text.Trim)
                .OwnerName = Me.txtHouseUsername.Text.Trim
                .OwnerPhone = Me.txtHousePhone.Text.Trim
                .HouseStyle = Me.txtHouseStyle.Text.Trim
                If Not String.IsNullOrEmpty(txtHouseJFDate.Text.Trim) Then
                    ' The date text is parsed with the current culture. Unparsable text throws,
                    ' and the Catch below shows the message.
                    .JFDate = CDate(Me.txtHouseJFDate.Text.Trim)
                End If
                .HouseLife = Me.txtHouseLife.Text.Trim
                .FeeRatio = CInt(Me.cmbHouseFeeRatio.SelectedValue)
                .RentState = Me.cmbHouseIsRent.SelectedIndex
                .FullName = Me.txtHouseFullname.Text.Trim
                .ShortName = Me.txtHouseShortname.Text.Trim
                .Products = Me.txtHouseProduct.Text.Trim

                .BossPhone = Me.txtBossPhone.Text.Trim
                .Email = Me.txtEmail.Text.Trim
                .BossName = Me.txtBossName.Text.Trim
                ' A picker still holding NullDate is saved with that value as its time.
                .WorkTimeEnd = Me.dtpWorkTimeEnd.Value
                .WorkTimeBegin = Me.dtpWorkTimeBegin.Value

                .Note = Me.txtNote.Text.Trim
            End With

            DBStore.UpdateHouse(HouseToSave)
            MessageBox.Show("保存成功")

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the text fields and resets both pickers to NullDate. The two combo boxes keep their
    ''' current selection.
    ''' </summary>
    Private Sub ClearHouse()
        Me.txtHouseNo.Text = String.Empty
        Me.txtHouseSIze.Text = String.Empty
        Me.txtHouseUsername.Text = String.Empty
        Me.txtHousePhone.Text = String.Empty
        Me.txtHouseStyle.Text = String.Empty

        Me.txtHouseLife.Text = String.Empty
        Me.txtHouseFullname.Text = String.Empty
        Me.txtHouseShortname.Text = String.Empty
        Me.txtHouseProduct.Text = String.Empty

        Me.txtBossName.Text = String.Empty
        Me.txtBossPhone.Text = String.Empty
        Me.txtEmail.Text = String.Empty

        Me.dtpWorkTimeEnd.Value = Pool.PubDefine.NullDate
        Me.dtpWorkTimeBegin.Value = Pool.PubDefine.NullDate

        Me.txtNote.Text = String.Empty


        txtHouseExpireDate.Text = String.Empty



    End Sub

#End Region

    ''' <summary>
    ''' Switches to the employee tab so the reloaded grid is visible. The dialog opens in
    ''' company-person mode for the selected department, and the grid reloads only if it returns OK.
    ''' </summary>
    Private Sub btnAddUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddUser.Click
        Try
            TabControl1.SelectedTab = TabOwner
            Dim dlg As New frm_OwnerAdd(Para.TypeOfPerson.Company)
            With dlg
                .txtDepartment.Text = Me.CurrentDep
                .Did = Me.CurrentDid
            End With

            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LoadOwner()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected row is edited. Did comes from the row's own Did cell, while the
    ''' department text shows the tree's current path.
    ''' </summary>
    Private Sub btnModifyUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModifyUser.Click
        If Pool.Verify.IsRowsSelected(dgvOwner) Then
            Try
                Dim dlg As New frm_OwnerAdd(Para.TypeOfPerson.Company)
                Dim SelectedRow As DataGridViewRow = dgvOwner.SelectedRows.Item(0)

                With dlg
                    ' The upload button follows CanTerminal, so accounts without terminal rights
                    ' can still edit the record.
                    .btnUpload.Enabled = CanTerminal
                    .IsAdd = False
                    .Did = SelectedRow.Cells("Did").Value.ToString
                    .txtDepartment.Text = Me.CurrentDep
                    .txtUserID.Text = SelectedRow.Cells("UserID").Value.ToString
                    .txtUserName.Text = SelectedRow.Cells("UserName").Value.ToString
                    .txtCardNo.Text = SelectedRow.Cells("CardNo").Value.ToString
                    .chkCheckExpire.Checked = CBool(SelectedRow.Cells("CheckExpire").Value)
                    .dtpCardExpireFrom.Value = CDate(SelectedRow.Cells("CardExpireFrom").Value)
                    .dtpCardExpireTo.Value = CDate(SelectedRow.Cells("CardExpireDate").Value)
                    .txtPersonalPassword.Text = CStr(SelectedRow.Cells("PersonalPassword").Value)
                    .LiftGroup = CInt(SelectedRow.Cells("LiftGroup").Value)
                    .cmbSex.Text = CStr(SelectedRow.Cells("SexString").Value)
                    If SelectedRow.Cells("BirthDate").Value IsNot DBNull.Value Then
                        ' FormattedValue is used so the birth date text matches the grid's display
                        ' format, not the raw value's default string.
                        .txtBirthDate.Text = SelectedRow.Cells("BirthDate").FormattedValue.ToString
                    Else
                        .txtBirthDate.Text = String.Empty
                    End If

                    .cmbNation.Text = CStr(SelectedRow.Cells("Nation").Value)
                    .cmbBirthPlace.Text = CStr(SelectedRow.Cells("BirthPlace").Value)
                    .txtPersonalPhone.Text = CStr(SelectedRow.Cells("PersonalPhone").Value)
                    .txtFamilyPhone.Text = CStr(SelectedRow.Cells("FamilyPhone").Value)
                    .cmbIsOwner.Text = CStr(SelectedRow.Cells("IsOwner").Value)
                    .cmbIsRenter.Text = CStr(SelectedRow.Cells("IsRenter").Value)
                    .cmbCardState.Text = CStr(SelectedRow.Cells("CardState").Value)
                    .txtEmail.Text = CStr(SelectedRow.Cells("Email").Value)
                    .txtCredentialNo.Text = CStr(SelectedRow.Cells("CredentialNo").Value)
                End With
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    LoadOwner()
                End If
            Catch ex As Exception
                ' The full exception text is shown, including the stack, unlike the other
                ' handlers, which show only the message.
                MessageBox.Show(ex.ToString)
            End Try
        End If
    End Sub

    Private Sub btnDeleteUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteUser.Click
        ' AndAlso means the confirmation is only asked when at least one row is selected.
        If Pool.Verify.IsRowsSelected(dgvOwner) _
        AndAlso MessageBox.Show("是否删除选定的人员?", _
                                btnDeleteUser.Text, _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Each selected row is deleted by UserID and UserName as a company person. The
                ' grid reloads once after the loop, so a failure partway skips the remaining rows
                ' and the reload.
                For Each Row As DataGridViewRow In dgvOwner.SelectedRows
                    DBStore.DeleteOwner(CULng(Row.Cells("UserID").Value), _
                                        CStr(Row.Cells("UserName").Value), _
                                        Para.TypeOfPerson.Company)
                Next
                LoadOwner()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnRefreshUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefreshUser.Click
        LoadOwner()
    End Sub

#Region "车"

    ''' <summary>
    ''' Mirrors btnAddUser_Click for cars, using the CompanyCar person type and reloading the car
    ''' grid on OK.
    ''' </summary>
    Private Sub btnAddCar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddCar.Click
        Try
            TabControl1.SelectedTab = TabCar
            Dim dlg As New frm_OwnerCarAdd(Para.TypeOfPerson.CompanyCar)
            With dlg
                .txtDepartment.Text = Me.CurrentDep
                .Did = Me.CurrentDid
            End With

            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LoadCar()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The car grid uses Car-prefixed column names. Brand fields are copied only when not DBNull,
    ''' otherwise the dialog keeps its own defaults.
    ''' </summary>
    Private Sub btnModifyCar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModifyCar.Click
        If Pool.Verify.IsRowsSelected(dgvCar) Then
            Try
                Dim dlg As New frm_OwnerCarAdd(Para.TypeOfPerson.CompanyCar)
                Dim SelectedRow As DataGridViewRow = dgvCar.SelectedRows.Item(0)

                With dlg
                    .btnUpload.Enabled = CanTerminal
                    .IsAdd = False
                    .Did = SelectedRow.Cells("CarDid").Value.ToString
                    .txtDepartment.Text = Me.CurrentDep
                    .txtUserID.Text = SelectedRow.Cells("CarUserID").Value.ToString
                    .txtUserName.Text = SelectedRow.Cells("CarUserName").Value.ToString
                    .txtCardNo.Text = SelectedRow.Cells("CarCardNo").Value.ToString
                    .chkCheckExpire.Checked = CBool(SelectedRow.Cells("CarCheckExpire").Value)

                    .dtpCardExpireDate.Value = CDate(SelectedRow.Cells("CarCardExpireDate").Value)
                    .dtpCardExpireFrom.Value = CDate(SelectedRow.Cells("CarCardExpireFrom").Value)
                    .txtCarNo.Text = CStr(SelectedRow.Cells("CarNo").Value)
                    .cmbCarColor.Text = CStr(SelectedRow.Cells("CarColor").Value)
                    .cmbCarStyle.Text = CStr(SelectedRow.Cells("CarStyleString").Value)
                    .cmbCarColor.Text = CStr(SelectedRow.Cells("CarColor").Value)
                    .txtCarPlaceNo.Text = CStr(SelectedRow.Cells("CarPlaceNo").Value)
                    If SelectedRow.Cells("CarBrand").Value IsNot DBNull.Value Then
                        .cmbCarBrand.Text = CStr(SelectedRow.Cells("CarBrand").Value)
                    End If
                    If SelectedRow.Cells("CarBrandMinor").Value IsNot DBNull.Value Then
                        .cmbCarBrandMinor.Text = CStr(SelectedRow.Cells("CarBrandMinor").Value)
                    End If
                    .txtPersonalPhone.Text = CStr(SelectedRow.Cells("CarPersonalPhone").Value)
                    .cmbCardState.Text = CStr(SelectedRow.Cells("CarCardState").Value)
                    .txtEmail.Text = CStr(SelectedRow.Cells("CarEmail").Value)
                    ' Selects the dialog's fee ratio by the value stored in the row's
                    ' carFeeRatiobz cell.
                    .cmbHouseFeeRatio.SelectedValue = SelectedRow.Cells("carFeeRatiobz").Value
                End With
                If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    LoadCar()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End If
    End Sub

    Private Sub btnDeleteCar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCar.Click
        If Pool.Verify.IsRowsSelected(dgvCar) _
        AndAlso MessageBox.Show("是否删除选定的车辆?", _
                                btnDeleteCar.Text, _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                For Each Row As DataGridViewRow In dgvCar.SelectedRows
                    ' Cars are removed through DeleteOwner with the CompanyCar type, using
                    ' CarUserID and CarUserName.
                    DBStore.DeleteOwner(CULng(Row.Cells("CarUserID").Value), _
                                        CStr(Row.Cells("CarUserName").Value), _
                                        Para.TypeOfPerson.CompanyCar)
                Next
                LoadCar()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnRefreshCar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefreshCar.Click
        LoadCar()
    End Sub

#End Region

    ''' <summary>
    ''' Without read rights the tree, top panel and tabs are all disabled. Without write rights the
    ''' top panel and menus are disabled and CanDB is cleared. The flags only ever move from True to
    ''' False here.
    ''' </summary>
    Public Sub SetRight(ByVal Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        If Acc.Read = False Then
            pnlLeft.Enabled = False
            pnlTop.Enabled = False
            TabControl1.Enabled = False

        Else
            If Not Acc.WriteDatabase Then
                pnlTop.Enabled = False
                MenuCar.Enabled = False
                MenuOwner.Enabled = False
                CanDB = False
            End If
            If Not Acc.OperateTerminal Then
                CanTerminal = False
            End If
        End If

    End Sub

    Private Sub btnDeleteUserFromTerminal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteUserFromTerminal.Click
        If Pool.Verify.IsRowsSelected(dgvOwner) Then
            ' Collects the distinct UserIDs of the selected rows, with Contains skipping repeats.
            ' The IDs go to ExeCommand.DeleteUser as UInteger, while the database deletes use
            ' ULong. The grid is not reloaded afterwards.
            Dim DeleteList As New List(Of UInteger)()

            For RowIndex As Integer = 0 To dgvOwner.SelectedRows.Count - 1
                Dim ID As UInteger = CUInt(dgvOwner.SelectedRows.Item(RowIndex).Cells("UserID").Value)
                If Not DeleteList.Contains(ID) Then
                    DeleteList.Add(ID)
                End If
            Next

            ExeCommand.DeleteUser(DeleteList)

        End If
    End Sub

    Private Sub btnDeleteCarFromTerminal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCarFromTerminal.Click
        If Pool.Verify.IsRowsSelected(dgvCar) Then
            ' Same as the employee version, but the IDs are taken from the CarUserID column.
            Dim DeleteList As New List(Of UInteger)()

            For RowIndex As Integer = 0 To dgvCar.SelectedRows.Count - 1
                Dim ID As UInteger = CUInt(dgvCar.SelectedRows.Item(RowIndex).Cells("CarUserID").Value)
                If Not DeleteList.Contains(ID) Then
                    DeleteList.Add(ID)
                End If
            Next

            ExeCommand.DeleteUser(DeleteList)
        End If
    End Sub

    ''' <summary>
    ''' Reuses the modify handler, which ignores its event args. It edits the first selected row,
    ''' not necessarily the cell that was clicked.
    ''' </summary>
    Private Sub dgvOwner_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOwner.CellDoubleClick
        btnModifyUser_Click(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Opens the car modify dialog for the first selected car row.
    ''' </summary>
    Private Sub dgvCar_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCar.CellDoubleClick
        btnModifyCar_Click(sender, Nothing)
    End Sub

    ''' <summary>
    ''' After the ratio dialog closes, the combo is rebound with the same Note/FID mapping as ini so
    ''' changed ratios appear.
    ''' </summary>
    Private Sub btnFeilv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFeilv.Click
        Dim frm As frm_Ratio = New frm_Ratio()
        frm.ShowDialog()

        Dim dt As DataTable = DBStore.LoadFeeRatioCompany()
        cmbHouseFeeRatio.DisplayMember = ("Note")
        cmbHouseFeeRatio.ValueMember = ("FID")
        cmbHouseFeeRatio.DataSource = dt
    End Sub

    Private Sub btn_inputSP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_inputSP.Click
        Dim frmInput As New frm_InputExcel
        ' Tag is set to 1 before the import dialog opens. The tree is reloaded after it closes so
        ' imported entries show.
        frmInput.Tag = 1

        frmInput.ShowDialog()
        DepCtr.LoadData()
    End Sub

End Class
