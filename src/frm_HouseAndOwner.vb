' Manages the houses under a department tree, along with the people and vehicles registered to
' each house. Selecting a node in the tree on the left sets CurrentDep and CurrentDid. The node's
' level then decides what the form allows: at a unit, houses can be added; at a house, its
' details, owners and cars are shown for editing. House details, owners and cars are all read
' through DBStore by filtering on the selected node's Did, and each edit dialog reloads its grid
' when it returns OK. Buttons are enabled from CanDB at selection time, so permissions applied by
' SetRight take effect on the next tree selection.
Imports Pool.Verify

Public Class frm_HouseAndOwner
    Implements Pool.IForm

    ''' <summary>
    ''' Write-to-database permission. SetRight clears it when WriteDatabase is denied, and each tree
    ''' selection reads it to enable the add, save and context-menu actions.
    ''' </summary>
    Private CanDB As Boolean = True
    ''' <summary>
    ''' Terminal permission, copied into the owner and car edit dialogs to enable or disable their
    ''' upload button.
    ''' </summary>
    Private CanTerminal As Boolean = True

#Region "声明变量"
    ''' <summary>
    ''' Tree of owner departments on the left panel, built in the constructor. Its AfterSelect event
    ''' drives all loading in this form.
    ''' </summary>
    Private DepCtr As DepartmentTreeControl = Nothing

    ''' <summary>
    ''' Full department path of the selected node, shown in the owner and car dialogs. CurrentDid
    ''' below is the node's Did, used in every query filter and stored as House.Department.
    ''' </summary>
    Dim CurrentDep As String = String.Empty
    Dim CurrentDid As String = String.Empty
#End Region

    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        DepCtr = New DepartmentTreeControl(Para.TypeOfDepartment.Owner, True)
        With DepCtr
            .Dock = DockStyle.Fill
            .Editable = True
        End With
        ' The handler is attached in the constructor, before Load calls LoadData, so every
        ' selection made in the tree goes through TreeView1_AfterSelect.
        AddHandler DepCtr.AfterSelect, AddressOf TreeView1_AfterSelect
        pnlLeft.Controls.Add(DepCtr)

        ' Only the designer columns are shown. The handlers below read cells by column name, for
        ' example "UserID" and "CarUserID", so those columns must exist in the grids under exactly
        ' those names.
        Me.dgvOwner.AutoGenerateColumns = False
        Me.dgvCar.AutoGenerateColumns = False

        ' Each tab page gets its own context menu, which TreeView1_AfterSelect enables or disables
        ' per selected level.
        Me.TabOwner.ContextMenuStrip = Me.MenuOwner
        Me.TabCar.ContextMenuStrip = Me.MenuCar
    End Sub

    Private Sub frm_HouseAndOwner_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Lets the form paint before the database work in ini and LoadData runs.
        Application.DoEvents()

        ' ini runs before LoadData so the fee ratio combo is bound before any house's HFeeRatio is
        ' assigned to its SelectedValue.
        ini()


        DepCtr.LoadData()

    End Sub

    Private Sub ini()


        ' The item order is the stored value: index 0 means self-occupied and index 1 means
        ' rented. SelectedIndex is saved as RentState and restored from HRentState.
        Me.cmbHouseIsRent.Items.Add("自住")
        Me.cmbHouseIsRent.Items.Add("出租")
        Me.cmbHouseIsRent.SelectedIndex = 0

        ' The combo shows Note and carries FID. SelectedValue is matched against HFeeRatio when a
        ' house loads and converted with CInt when saving.
        Dim dt = DBStore.LoadFeeRatioHouse()
        Me.cmbHouseFeeRatio.DisplayMember = "Note"
        Me.cmbHouseFeeRatio.ValueMember = "FID"
        Me.cmbHouseFeeRatio.DataSource = dt
    End Sub

    ''' <summary>
    ''' Runs on each tree selection. It records the selected path and Did, then configures the form
    ''' according to the node level: unit, house or top.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal Node As TreeNode)

        ' With no node, one fresh GUID becomes both the path and the Did, so filters built from
        ' CurrentDid stop using the previous selection's value.
        If (IsNothing(Node)) Then
            CurrentDep = Guid.NewGuid.ToString()
            CurrentDid = CurrentDep
        Else
            CurrentDep = DepCtr.GetSelectedDepartmentString()

            CurrentDid = DepCtr.GetSelectedDid()
        End If


        Select Case DepCtr.SelectedNodeLevel
            ' At a unit node, the house fields and both grids are cleared and editing is switched
            ' off. Only adding single or batch houses under this unit stays available, and only if
            ' CanDB is set.
            Case Para.DepartmentLevel.Department '单元
                ClearHouse()

                Me.dgvCar.DataSource = Nothing
                Me.dgvOwner.DataSource = Nothing

                Me.MenuCar.Enabled = False
                Me.MenuOwner.Enabled = False

                Me.btnSaveHouse.Enabled = False

                Me.btnAddCar.Enabled = False
                Me.btnAddUser.Enabled = False


                Me.btnAddHouse.Enabled = CanDB
                Me.btnAddHouseBatch.Enabled = CanDB

                Return
            ' At a house node, the house record, its latest fee, its owners and its cars are
            ' loaded. Editing is then enabled according to CanDB.
            Case Para.DepartmentLevel.Level1 '房号

                ' The node text is shown first and is overwritten by HNo when a matching house row
                ' is found.
                Me.txtHouseNo.Text = Me.DepCtr.SelectedNode.Text

                '加载住房信息
                Dim RecordCount As Integer
                Dim where As Object

                ' Quotes are doubled so the Did stays inside the N'...' literal. For example, a
                ' Did of a'b becomes N'a''b'.
                where = " AND House.Department=N'" & CurrentDid.Replace("'", "''") & "'"
                ' Asks for page 1 with 50 rows. Only the first row is used, and RecordCount is not
                ' read afterwards.
                Dim dt = DBStore.LoadHousePage(1, 50, where, RecordCount)
                If dt.Rows.Count > 0 Then
                    With dt.Rows(0)
                        Me.txtHouseNo.Text = .Item("HNo")
                        Me.txtHouseSIze.Text = .Item("HSize")
                        Me.txtHouseUsername.Text = .Item("OwnerName")
                        Me.txtHousePhone.Text = .Item("OwnerPhone")
                        Me.txtHouseStyle.Text = .Item("HStyle")
                        Me.txtHouseEmail.Text = .Item("Email")
                        Me.txtHouseFamilyPhone.Text = .Item("FamilyPhone")
                        ' HJFDate is the only column here that is checked for DBNull before being
                        ' assigned to a text box.
                        If .Item("HJFDate") IsNot DBNull.Value Then
                            Me.txtHouseJFDate.Text = .Item("HJFDate")
                        Else
                            Me.txtHouseJFDate.Text = String.Empty
                        End If
                        Me.txtHouseLife.Text = .Item("HLife")

                        ' SelectedValue selects the combo item whose FID equals HFeeRatio.
                        ' HRentState is used directly as the rent combo index, 0 or 1.
                        Me.cmbHouseFeeRatio.SelectedValue = .Item("HFeeRatio")
                        Me.cmbHouseIsRent.SelectedIndex = .Item("HRentState")
                        ' The row's ID is passed on so the latest fee for this house can be shown.
                        RefreshLatestFee(.Item("ID"))
                    End With
                End If

                ' Lets the house fields repaint before the owner and car queries run.
                Application.DoEvents()

                '加载人员及车辆信息
                LoadOwner()

                LoadCar()

                Me.MenuCar.Enabled = CanDB
                Me.MenuOwner.Enabled = CanDB
                Me.btnSaveHouse.Enabled = CanDB

                Me.btnAddCar.Enabled = CanDB
                Me.btnAddUser.Enabled = CanDB

                ' Houses are only added under a unit, so both add-house buttons are disabled while
                ' a house is selected.
                Me.btnAddHouse.Enabled = False
                Me.btnAddHouseBatch.Enabled = False

            ' At the top level, only the add buttons are disabled. The other controls keep
            ' whatever state the previous selection left them in.
            Case Para.DepartmentLevel.Top
                Me.btnAddCar.Enabled = False
                Me.btnAddUser.Enabled = False

                Me.btnAddHouse.Enabled = False
                Me.btnAddHouseBatch.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Binds dgvOwner to every person whose Department equals CurrentDid, as one page of
    ''' Integer.MaxValue rows. On an error the message is shown and the grid keeps its old data.
    ''' </summary>
    Private Sub LoadOwner()

        Try
            Dim RecordCount As Integer

            Dim where As String

            where = " AND Persons.Department=N'" & CurrentDid.Replace("'", "''") & "'"

            Dim dt As DataTable = DBStore.LoadOwnerPage(1, Integer.MaxValue, where, RecordCount)
            Me.dgvOwner.DataSource = dt

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same filter on Persons.Department as LoadOwner, but read through LoadOwnerCarPage and bound
    ''' to dgvCar.
    ''' </summary>
    Private Sub LoadCar()
        Try
            Dim RecordCount As Integer

            Dim where As String

            where = " AND Persons.Department=N'" & CurrentDid.Replace("'", "''") & "'"

            Dim dt As DataTable = DBStore.LoadOwnerCarPage(1, Integer.MaxValue, where, RecordCount)
            Me.dgvCar.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the three latest-fee boxes from the newest fee detail of the house, with dates in the
    ''' current culture's short date format "d". When DBStore returns Nothing, all three boxes are
    ''' cleared.
    ''' </summary>
    Private Sub RefreshLatestFee(HouseID As ULong)

        Dim dtto = DBStore.GetLatestOwnerFeeDetail(HouseID)

        If IsNothing(dtto) Then

            Me.txtHouseLatestFeeAmount.Text = String.Empty
            Me.txtHouseLatestFeeDate.Text = String.Empty
            Me.txtHouseExpireDate.Text = String.Empty
            Return
        End If

        With dtto
            Me.txtHouseLatestFeeAmount.Text = .Amount
            Me.txtHouseLatestFeeDate.Text = .AddDate.ToString("d")
            Me.txtHouseExpireDate.Text = .ExpireDate.ToString("d")
        End With
    End Sub

    ''' <summary>
    ''' Asks for a house number and adds it as a Level1 child node under the selected unit. A House
    ''' row is then stored with only that number and the new Did. Blank input cancels without a
    ''' message. An empty parent path throws ArgumentNullException, which the Catch shows as a
    ''' message.
    ''' </summary>
    Private Sub btnAddHouse_Click(sender As System.Object, e As System.EventArgs) Handles btnAddHouse.Click
        Try
            Dim f As New Pool.InputBox(String.Empty, Me.btnAddHouse.Text, "请输入房号")
            If f.ShowDialog() = DialogResult.OK Then

                Dim v = f.Value.Trim

                If String.IsNullOrEmpty(v) Then
                    Return
                End If

                Dim parentDep = Me.DepCtr.GetSelectedDepartmentString()

                If String.IsNullOrEmpty(parentDep) Then
                    Throw New ArgumentNullException()
                End If

                Dim houseDep = parentDep & "\" & v

                ' AddChild returns the Did of the new node. That value links the house row to its
                ' tree node and later filters the house, owner and car queries.
                Dim Did = DepCtr.AddChild(v, Para.DepartmentLevel.Level1)

                Dim Ow As New DBData.House

                Ow.HouseNo = v
                Ow.Department = Did

                DBStore.AddHouse(Ow)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Adds several houses from one dialog. The house numbers are comma separated, and size, fee
    ''' ratio and style are shared by all of them. For example, "101, ,102" adds 101 and 102,
    ''' because blank entries are skipped after trimming.
    ''' </summary>
    Private Sub btnAddHouseBatch_Click(sender As Object, e As EventArgs) Handles btnAddHouseBatch.Click
        Dim f As New frm_AddHouseBatch

        If f.ShowDialog() = DialogResult.OK Then

            Try


                Dim parentDep = Me.DepCtr.GetSelectedDepartmentString()

                If String.IsNullOrEmpty(parentDep) Then
                    Throw New ArgumentNullException()
                End If

                Dim v = String.Empty

                With f
                    Dim no = .txtHouseNo.Text.Trim().Split(",")
                    If no.Length <= 0 Then
                        MessageBox.Show("未输入正确房号")
                        Return
                    End If

                    ' Size and fee ratio are converted once, before the loop. A non-numeric size
                    ' therefore throws into the Catch before any house is added.
                    Dim size = CDbl(.txtHouseSize.Text.Trim())

                    Dim fee = CInt(.cmbHouseFeeRatio.SelectedValue)

                    v = .txtHouseStyle.Text.Trim()

                    For Each p In no

                        Dim n = p.Trim()
                        If String.IsNullOrEmpty(n) Then
                            Continue For
                        End If

                        Dim houseDep = parentDep & "\" & n

                        Dim Did = DepCtr.AddChild(n, Para.DepartmentLevel.Level1)

                        Dim Ow As New DBData.House

                        Ow.HouseNo = n
                        Ow.Department = Did
                        Ow.HouseSize = size
                        Ow.FeeRatio = fee
                        Ow.HouseStyle = v

                        DBStore.AddHouse(Ow)
                    Next
                End With

                ' The tree is reloaded once, after all the AddChild calls.
                DepCtr.LoadData()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Validates the house number, a size between 1 and 65535 and a selected fee ratio. It then
    ''' updates the house keyed by CurrentDid and creates its fee, water and electricity records if
    ''' they do not exist yet.
    ''' </summary>
    Private Sub btnSaveHouse_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveHouse.Click

        If Not IsNotEmptyInTextBox(txtHouseNo) Then Return

        If Not IsNumericInRangeInTextBoxAndNotEmpty(txtHouseSIze, 1, 65535) Then Return
        If Me.cmbHouseFeeRatio.SelectedIndex < 0 Then
            MessageBox.Show("请选择费率")
            Me.cmbHouseFeeRatio.Focus()
            Return
        End If

        Try

            Dim Ow As New DBData.House

            With Ow
                .Department = CurrentDid

                .HouseNo = Me.txtHouseNo.Text.Trim
                .HouseSize = Me.txtHouseSIze.Text.Trim
                .OwnerName = Me.txtHouseUsername.Text.Trim
                .OwnerPhone = Me.txtHousePhone.Text.Trim
                .Email = Me.txtHouseEmail.Text.Trim
                .FamilyPhone = Me.txtHouseFamilyPhone.Text.Trim

                .HouseStyle = Me.txtHouseStyle.Text.Trim
                ' JFDate is assigned only when the box has text. Otherwise the property keeps its
                ' default.
                If Not String.IsNullOrEmpty(Me.txtHouseJFDate.Text.Trim) Then .JFDate = Me.txtHouseJFDate.Text.Trim
                .HouseLife = Me.txtHouseLife.Text.Trim
                .FeeRatio = CInt(Me.cmbHouseFeeRatio.SelectedValue)
                .RentState = Me.cmbHouseIsRent.SelectedIndex

                Dim lastprice As String
                If Ow.IsLastPrice(Me.txtHouseJFDate.Text.Trim) Then
                    lastprice = Para.LastPrice
                Else
                    lastprice = Para.NoLastPrice
                End If

                ' Reads the stored house by Did before the update and compares fee ratios as
                ' strings. When they differ, Memo records the current time and both values. For
                ' example, old 1 and new 3 gives a memo ending in "将费率从1改为3".
                Dim oldRule = DBStore.GetHouse(Ow.Department).FeeRatio
                Dim newRule = .FeeRatio

                If CStr(oldRule) <> CStr(newRule) Then
                    .Memo = "修改于" & Now() & ",将费率从" & oldRule & "改为" & newRule
                End If
            End With

            DBStore.UpdateHouse(Ow)
            ' The house ID is looked up by the house's Did after the update. Fee, water and
            ' electricity records are initialised only when houseinitcheck reports none, so
            ' repeated saves do not create them again.
            Dim houseRecordCount As Integer
            Dim dtHouse = DBStore.LoadHousePage(1, 50, " AND House.Department=N'" & Ow.Department.Replace("'", "''") & "'", houseRecordCount)
            ' Row 0 is taken without checking the row count. If no house row matches, the
            ' resulting exception lands in the Catch and is shown.
            Dim HouseID = dtHouse.Rows(0).Item("ID")

            If Not DBStore.houseinitcheck(HouseID) Then
                DBStore.housefeeinit(HouseID)

                DBStore.shuifeeinit(HouseID)

                DBStore.dianfeeinit(HouseID)

            End If


            MessageBox.Show("保存成功")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the house text boxes. The rent and fee ratio combos keep their current selection.
    ''' </summary>
    Private Sub ClearHouse()
        Me.txtHouseNo.Text = String.Empty
        Me.txtHouseSIze.Text = String.Empty
        Me.txtHouseUsername.Text = String.Empty
        Me.txtHousePhone.Text = String.Empty
        Me.txtHouseEmail.Text = String.Empty
        Me.txtHouseFamilyPhone.Text = String.Empty
        Me.txtHouseStyle.Text = String.Empty
        Me.txtHouseLife.Text = String.Empty
        Me.txtHouseLatestFeeAmount.Text = String.Empty
        Me.txtHouseLatestFeeDate.Text = String.Empty
        Me.txtHouseExpireDate.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Switches to the owner tab and opens an add-person dialog prefilled with the current path and
    ''' Did. The owner grid reloads only when the dialog returns OK.
    ''' </summary>
    Private Sub btnAddUser_Click(sender As System.Object, e As System.EventArgs) Handles btnAddUser.Click
        Try
            Me.TabControl1.SelectedTab = Me.TabOwner

            Dim f As New frm_OwnerAdd(Para.TypeOfPerson.House)

            With f
                .txtDepartment.Text = Me.CurrentDep
                .Did = CurrentDid
            End With

            If f.ShowDialog() = DialogResult.OK Then
                LoadOwner()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the first selected owner row into the edit dialog with IsAdd set to False. The Did is
    ''' taken from the row itself rather than from the current selection. Errors are shown with
    ''' ex.ToString, which includes the stack trace.
    ''' </summary>
    Private Sub btnModifyUser_Click(sender As System.Object, e As System.EventArgs) Handles btnModifyUser.Click
        If Not IsRowsSelected(Me.dgvOwner) Then Return

        Try
            Dim f As New frm_OwnerAdd(Para.TypeOfPerson.House)
            Dim row As DataGridViewRow = Me.dgvOwner.SelectedRows(0)
            With f
                .btnUpload.Enabled = CanTerminal

                .IsAdd = False

                .Did = row.Cells("Did").Value.ToString()
                .txtDepartment.Text = Me.CurrentDep
                .txtUserID.Text = row.Cells("UserID").Value.ToString
                .txtUserName.Text = row.Cells("UserName").Value.ToString
                .txtCardNo.Text = row.Cells("CardNo").Value.ToString
                .chkCheckExpire.Checked = CBool(row.Cells("CheckExpire").Value)
                .dtpCardExpireFrom.Value = CDate(row.Cells("CardExpireFrom").Value)
                .dtpCardExpireTo.Value = CDate(row.Cells("CardExpireDate").Value)
                .txtPersonalPassword.Text = row.Cells("PersonalPassword").Value
                .LiftGroup = row.Cells("LiftGroup").Value
                .cmbSex.Text = row.Cells("SexString").Value

                ' FormattedValue reuses the grid column's display format for the birth date text.
                If row.Cells("BirthDate").Value IsNot DBNull.Value Then
                    .txtBirthDate.Text = row.Cells("BirthDate").FormattedValue.ToString()
                Else
                    .txtBirthDate.Text = String.Empty
                End If

                .cmbNation.Text = row.Cells("Nation").Value
                .cmbBirthPlace.Text = row.Cells("BirthPlace").Value
                .txtPersonalPhone.Text = row.Cells("PersonalPhone").Value
                .txtFamilyPhone.Text = row.Cells("FamilyPhone").Value
                .cmbIsOwner.Text = row.Cells("IsOwner").Value
                .cmbIsRenter.Text = row.Cells("IsRenter").Value
                .cmbCardState.Text = row.Cells("CardState").Value
                .txtEmail.Text = row.Cells("Email").Value
                .txtCredentialNo.Text = row.Cells("CredentialNo").Value
            End With

            If f.ShowDialog() = DialogResult.OK Then
                LoadOwner()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' After confirmation, deletes each selected person by UserID and UserName with the House
    ''' person type, then reloads the owner grid once.
    ''' </summary>
    Private Sub btnDeleteUser_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteUser.Click
        If Not IsRowsSelected(Me.dgvOwner) Then Return
        If MessageBox.Show("是否删除选定的人员?", Me.btnDeleteUser.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try

                For Each f As DataGridViewRow In Me.dgvOwner.SelectedRows
                    With f
                        DBStore.DeleteOwner(.Cells("UserID").Value, .Cells("UserName").Value, Para.TypeOfPerson.House)
                    End With
                Next

                LoadOwner()

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Re-queries the owner grid for the current Did.
    ''' </summary>
    Private Sub btnRefreshUser_Click(sender As System.Object, e As System.EventArgs) Handles btnRefreshUser.Click
        LoadOwner()
    End Sub

#Region "车辆信息"
    ''' <summary>
    ''' Car counterpart of btnAddUser_Click. It switches to the car tab, prefills the path and Did,
    ''' and reloads the car grid on OK.
    ''' </summary>
    Private Sub btnAddCar_Click(sender As System.Object, e As System.EventArgs) Handles btnAddCar.Click
        Try
            Me.TabControl1.SelectedTab = Me.TabCar

            Dim f As New frm_OwnerCarAdd(Para.TypeOfPerson.HouseCar)

            With f
                .txtDepartment.Text = Me.CurrentDep
                .Did = CurrentDid
            End With

            If f.ShowDialog() = DialogResult.OK Then
                LoadCar()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the first selected car row into the edit dialog. The car grid's column names carry a
    ''' Car prefix, for example CarUserID and CarDid.
    ''' </summary>
    Private Sub btnModifyCar_Click(sender As System.Object, e As System.EventArgs) Handles btnModifyCar.Click
        If Not IsRowsSelected(Me.dgvCar) Then Return

        Try
            Dim f As New frm_OwnerCarAdd(Para.TypeOfPerson.HouseCar)
            Dim row As DataGridViewRow = Me.dgvCar.SelectedRows(0)
            With f
                .btnUpload.Enabled = CanTerminal

                .IsAdd = False
                .Did = row.Cells("CarDid").Value.ToString()
                .txtDepartment.Text = Me.CurrentDep
                .txtUserID.Text = row.Cells("CarUserID").Value.ToString
                .txtUserName.Text = row.Cells("CarUserName").Value.ToString
                .txtCardNo.Text = row.Cells("CarCardNo").Value.ToString
                .dtpCardExpireDate.Value = CDate(row.Cells("CarCardExpireDate").Value)
                .dtpCardExpireFrom.Value = CDate(row.Cells("CarCardExpireFrom").Value)

                .txtCarNo.Text = row.Cells("CarNo").Value
                .cmbCarColor.Text = row.Cells("CarColor").Value
                .cmbCarStyle.Text = row.Cells("CarStyleString").Value
                .cmbCarColor.Text = row.Cells("CarColor").Value
                .txtCarPlaceNo.Text = row.Cells("CarPlaceNo").Value


                .chkCheckExpire.Checked = CBool(row.Cells("CarCheckExpire").Value)

                ' Brand and minor brand may be DBNull. When they are, the dialog keeps its own
                ' default text for them.
                If row.Cells("CarBrand").Value IsNot DBNull.Value Then
                    .cmbCarBrand.Text = row.Cells("CarBrand").Value
                End If

                If row.Cells("CarBrandMinor").Value IsNot DBNull.Value Then
                    .cmbCarBrandMinor.Text = row.Cells("CarBrandMinor").Value
                End If

                .txtPersonalPhone.Text = row.Cells("CarPersonalPhone").Value
                .cmbCardState.Text = row.Cells("CarCardState").Value
                .txtEmail.Text = row.Cells("CarEmail").Value
                ' Selects the car's fee ratio in the dialog by the value stored in the
                ' carFeeRatiobz column.
                .cmbHouseFeeRatio.SelectedValue = row.Cells("carFeeRatiobz").Value
            End With

            If f.ShowDialog() = DialogResult.OK Then
                LoadCar()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected cars through DeleteOwner with the HouseCar type, then reloads the car
    ''' grid once.
    ''' </summary>
    Private Sub btnDeleteCar_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteCar.Click
        If Not IsRowsSelected(dgvCar) Then Return
        If MessageBox.Show("是否删除选定的车辆?", Me.btnDeleteCar.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try


                For Each f As DataGridViewRow In Me.dgvCar.SelectedRows
                    With f
                        DBStore.DeleteOwner(.Cells("CarUserID").Value, .Cells("CarUserName").Value, Para.TypeOfPerson.HouseCar)
                    End With
                Next

                LoadCar()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnRefreshCar_Click(sender As System.Object, e As System.EventArgs) Handles btnRefreshCar.Click
        LoadCar()
    End Sub
#End Region

    ''' <summary>
    ''' Applies access rights. Without Read, the tree, the top panel and the tabs are all disabled.
    ''' Without WriteDatabase, the top panel and menus are disabled and CanDB is cleared. Without
    ''' OperateTerminal, CanTerminal is cleared. The flags are only ever set to False here.
    ''' </summary>
    Public Sub SetRight(Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        If Not Acc.Read Then
            Me.pnlLeft.Enabled = False
            Me.pnlTop.Enabled = False
            Me.TabControl1.Enabled = False
            Return
        End If

        If Not Acc.WriteDatabase Then
            Me.pnlTop.Enabled = False
            Me.MenuCar.Enabled = False
            Me.MenuOwner.Enabled = False
            CanDB = False
        End If

        If Not Acc.OperateTerminal Then
            CanTerminal = False
        End If
    End Sub

    ''' <summary>
    ''' Collects the distinct UserIDs of the selected owners and passes them to
    ''' ExeCommand.DeleteUser. For example, selected IDs 5, 5 and 7 become [5, 7]. No database rows
    ''' are deleted here.
    ''' </summary>
    Private Sub btnDeleteUserFromTerminal_Click(sender As Object, e As EventArgs) Handles btnDeleteUserFromTerminal.Click

        If Not IsRowsSelected(Me.dgvOwner) Then Return

        Dim ids As New List(Of UInt32)
        For i = 0 To Me.dgvOwner.SelectedRows.Count - 1
            Dim id As UInt32 = Me.dgvOwner.SelectedRows(i).Cells("UserID").Value

            If Not ids.Contains(id) Then
                ids.Add(id)
            End If

        Next

        ExeCommand.DeleteUser(ids)
    End Sub

    ''' <summary>
    ''' Same as the owner version, but the IDs are read from the CarUserID column of dgvCar.
    ''' </summary>
    Private Sub btnDeleteCarFromTerminal_Click(sender As Object, e As EventArgs) Handles btnDeleteCarFromTerminal.Click
        If Not IsRowsSelected(Me.dgvCar) Then Return

        Dim ids As New List(Of UInt32)
        For i = 0 To Me.dgvCar.SelectedRows.Count - 1
            Dim id As UInt32 = Me.dgvCar.SelectedRows(i).Cells("CarUserID").Value


            If Not ids.Contains(id) Then
                ids.Add(id)
            End If
        Next

        ExeCommand.DeleteUser(ids)
    End Sub

    ''' <summary>
    ''' A double-click reuses the modify handler, which first checks that a row is selected.
    ''' </summary>
    Private Sub dgvOwner_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvOwner.CellDoubleClick
        btnModifyUser_Click(sender, Nothing)
    End Sub

    Private Sub dgvCar_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCar.CellDoubleClick
        btnModifyCar_Click(sender, Nothing)
    End Sub

    ''' <summary>
    ''' After the ratio dialog closes, the combo is rebound so added or changed ratios appear.
    ''' DisplayMember and ValueMember are set before DataSource, as in ini.
    ''' </summary>
    Private Sub btnFeilv_Click(sender As Object, e As EventArgs) Handles btnFeilv.Click
        Dim f As New frm_Ratio
        f.ShowDialog()

        Dim dt = DBStore.LoadFeeRatioHouse()
        Me.cmbHouseFeeRatio.DisplayMember = "Note"
        Me.cmbHouseFeeRatio.ValueMember = "FID"
        Me.cmbHouseFeeRatio.DataSource = dt
    End Sub

    ''' <summary>
    ''' Opens the import dialog with Tag 0, then reloads the tree whatever the dialog returned.
    ''' </summary>
    Private Sub btn_inputZF_Click(sender As Object, e As EventArgs) Handles btn_inputZF.Click
        Dim f As New frm_InputExcel With {.Tag = 0}
        f.ShowDialog()
        DepCtr.LoadData()
    End Sub


End Class
