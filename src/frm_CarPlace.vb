''' <summary>
''' Manages parking spaces kept as nodes in a department tree and edits each space's record and its
''' linked car. The constructor puts the tree control in the left panel and sends its selections to
''' TreeView1_AfterSelect. Selecting a space node loads its record by department id and looks up the
''' car owner by plate. That sets CurrentDid and CurrentOwnerID, which the save handler writes back.
''' SetRight clears CanDB, and each later selection reads it again to decide whether the add and
''' save buttons are enabled.
''' </summary>
Public Class frm_CarPlace
    Implements Pool.IForm
    ''' <summary>
    ''' Cleared by SetRight when write access is missing; every selection re-reads it, so buttons
    ''' stay off after the tree enables them.
    ''' </summary>
    Private CanDB As Boolean = True
    Private CanTerminal As Boolean = True
    Dim DepCtr As DepartmentTreeControl = Nothing
    Private CurrentDep As String = String.Empty
    ''' <summary>
    ''' Department id of the selected node; it filters the record query on selection and becomes the
    ''' Department of the saved record.
    ''' </summary>
    Private CurrentDid As String = String.Empty
    ''' <summary>
    ''' Set by RefreshCarInfo from the plate lookup, 0 when no owner matches; passed to
    ''' UpdateCarPlace on save.
    ''' </summary>
    Private CurrentOwnerID As ULong = 0


    Public Sub New()
        InitializeComponent()
        DepCtr = New DepartmentTreeControl(Para.TypeOfDepartment.Car, True)

        With DepCtr
            .Dock = DockStyle.Fill
            .Editable = True

        End With
        ' The tree control's AfterSelect passes only the node, so the handler reads level and ids
        ' back from DepCtr.
        AddHandler DepCtr.AfterSelect, AddressOf TreeView1_AfterSelect
        pnlLeft.Controls.Add(DepCtr)

    End Sub


    Private Sub frm_HouseAndOwner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()
        ' Ini runs before LoadData so the rate and rent-state lists already hold their items when
        ' a selection sets their index or value.
        Ini()
        DepCtr.LoadData()

    End Sub

    Private Sub Ini()

        ' The item order is the stored value: index 0 is self-run and 1 is rented, saved as
        ' RentState and restored from HRentState.
        cmbHouseIsRent.Items.Add("自营")
        cmbHouseIsRent.Items.Add("出租")
        cmbHouseIsRent.SelectedIndex = 0


        Dim dt As DataTable = DBStore.LoadFeeRatioCar()
        cmbHouseFeeRatio.DisplayMember = "Note"
        cmbHouseFeeRatio.ValueMember = "FID"
        cmbHouseFeeRatio.DataSource = dt
        ' No rate is preselected after binding; save refuses until the user picks one.
        cmbHouseFeeRatio.SelectedIndex = -1

        cmbCardState.Items.Add("关闭")
        cmbCardState.Items.Add("启用")

        cmbCardState.SelectedIndex = 1

    End Sub

    Private Sub TreeView1_AfterSelect(ByVal Node As System.Windows.Forms.TreeNode)

        ' With no node, both ids get a fresh GUID string rather than being left empty.
        If IsNothing(Node) Then
            CurrentDep = Guid.NewGuid.ToString
            CurrentDid = CurrentDep

        Else
            CurrentDep = DepCtr.GetSelectedDepartmentString
            CurrentDid = DepCtr.GetSelectedDid()
        End If

        ' Department nodes allow adding spaces, space nodes (Level1) load and allow saving, and
        ' the top node allows neither.
        Select Case DepCtr.SelectedNodeLevel
            Case Para.DepartmentLevel.Department
                ClearHouse()
                btnSaveHouse.Enabled = False
                btnAdd.Enabled = CanDB


            Case Para.DepartmentLevel.Level1
                txtHouseNo.Text = DepCtr.SelectedNode.Text

                Dim rel As Integer = 0
                ' Single quotes are doubled to stay inside the N'...' literal, e.g. an id A'1
                ' becomes A''1.
                Dim sqlWhere = " AND CarPlace.Department=N'" & CurrentDid.Replace("'", "''") & "'"

                ' Only the first row is read. When no row comes back, the fields are cleared and
                ' only the space number is filled from the node text.
                Dim dt As DataTable = DBStore.LoadCarPlacePage(1, 50, sqlWhere, rel, Nothing)

                If dt.Rows.Count > 0 Then

                    With dt.Rows(0)
                        txtHouseNo.Text = .Item("PlaceNo")
                        txtHouseSIze.Text = .Item("HSize")
                        txtHouseUsername.Text = .Item("OwnerName")
                        txtHousePhone.Text = .Item("OwnerPhone")
                        txtHouseStyle.Text = .Item("HStyle")

                        txtCarNo.Text = .Item("CarNo")
                        If .Item("HJFDate") IsNot DBNull.Value Then
                            txtHouseJFDate.Text = .Item("HJFDate")
                        Else
                            txtHouseJFDate.Text = String.Empty
                        End If

                        txtHouseLife.Text = .Item("HLife")
                        cmbHouseFeeRatio.SelectedValue = .Item("HFeeRatio")
                        ' HRentState is used directly as the list index, so it must be 0 or 1.
                        cmbHouseIsRent.SelectedIndex = .Item("HRentState")


                        ' Fills the car fields and CurrentOwnerID from the plate just placed in
                        ' txtCarNo.
                        RefreshCarInfo()

                    End With
                Else
                    ClearHouse()
                    txtHouseNo.Text = DepCtr.SelectedNode.Text
                    ' ClearHouse does not touch the date box, so it is emptied here.
                    txtHouseJFDate.Text = String.Empty
                    cmbHouseIsRent.SelectedIndex = 0
                    ' Resets the owner so a blank space does not keep the owner of the previously
                    ' selected one.
                    CurrentOwnerID = 0
                End If
                Application.DoEvents()
                btnSaveHouse.Enabled = CanDB
                btnAdd.Enabled = False

            Case Para.DepartmentLevel.Top
                btnSaveHouse.Enabled = False
                btnAdd.Enabled = False
        End Select
    End Sub

    Private Sub RefreshCarInfo()
        ' The lookup uses the trimmed plate; an empty or unknown plate takes the else branch and
        ' clears the car fields.
        Dim objOwner As DBData.Owner = DBStore.GetOneOwnerEntityByCarNo(txtCarNo.Text.Trim)
        If Not IsNothing(objOwner) Then
            With objOwner
                txtCarColor.Text = .CarColor
                txtCarStyle.Text = Para.GetCarStyleNameByStyleID(.CarStyle)
                txtCarUserName.Text = .UserName
                txtCarUserPhone.Text = .PersonalPhone
                txtCarUserEmail.Text = .Email
                CurrentOwnerID = .ID

            End With

        Else
            txtCarColor.Text = String.Empty
            txtCarStyle.Text = String.Empty
            txtCarUserName.Text = String.Empty
            txtCarUserPhone.Text = String.Empty
            txtCarUserEmail.Text = String.Empty
            CurrentOwnerID = 0

        End If

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim clsInputBox As New Pool.InputBox(String.Empty, btnAdd.Text, "请输入车位号")

            If clsInputBox.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim tNo As String = clsInputBox.Value.Trim
                If String.IsNullOrEmpty(tNo) Then
                    Exit Sub
                End If

                ' Duplicate numbers are rejected before anything is added to the tree or database.
                If DBStore.IsExistCarPlaceNo(tNo) Then
                    MessageBox.Show(tNo & " 已存在")
                Else

                    Dim curDepString As String = DepCtr.GetSelectedDepartmentString
                    If String.IsNullOrEmpty(curDepString) Then
                        ' Thrown to the Catch below, which shows the message instead of adding a
                        ' space.
                        Throw New ArgumentNullException
                    End If

                    Dim tDepString As String = String.Concat(curDepString, "\", tNo)

                    ' The new node's id becomes the record's Department, the same value the
                    ' selection query filters on.
                    Dim newDid As String = DepCtr.AddChild(tNo, Para.DepartmentLevel.Level1)

                    Dim obj As New DBData.CarPlace
                    obj.PlaceNo = tNo
                    obj.Department = newDid
                    DBStore.AddCarPlace(obj)

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnSaveHouse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveHouse.Click

        If Not Pool.Verify.IsNotEmptyInTextBox(txtHouseNo) Then Exit Sub
        ' Size must be numeric and within 1 to 65535.
        If Not Pool.Verify.IsNumericInRangeInTextBoxAndNotEmpty(txtHouseSIze, 1, 65535) Then Exit Sub

        If cmbHouseFeeRatio.SelectedIndex < 0 Then
            MessageBox.Show("请选择费率")
            cmbHouseFeeRatio.Focus()
            Exit Sub
        End If


        Try

            Dim Data As New DBData.CarPlace
            With Data
                .Department = CurrentDid
                .PlaceNo = txtHouseNo.Text.Trim
                .HouseSize = txtHouseSIze.Text.Trim
                .OwnerName = txtHouseUsername.Text.Trim
                .OwnerPhone = txtHousePhone.Text.Trim
                .HouseStyle = txtHouseStyle.Text.Trim

                ' An empty date leaves JFDate unset; unparsable text makes CDate throw, which the
                ' Catch shows.
                If Not String.IsNullOrEmpty(txtHouseJFDate.Text.Trim) Then
                    .JFDate = CDate(txtHouseJFDate.Text.Trim)
                End If

                .HouseLife = txtHouseLife.Text.Trim
                ' SelectedValue is the FID column bound in Ini.
                .FeeRatio = CInt(cmbHouseFeeRatio.SelectedValue)
                .RentState = cmbHouseIsRent.SelectedIndex
                .CarNo = txtCarNo.Text.Trim
            End With

            ' An empty plate skips the check, so a space can be saved with no car.
            If Not String.IsNullOrEmpty(Data.CarNo) AndAlso Not DBStore.IsOwnerCarNoInUsing(Data.CarNo) Then
                MessageBox.Show("无法在车辆信息中找到该车牌号的车辆")
                txtCarNo.Focus()
                txtCarNo.SelectAll()
                Exit Sub
            End If

            ' Runs before the update so CurrentOwnerID matches the plate being saved, for example
            ' one picked through the find dialog after selection.
            RefreshCarInfo() '刷新业主车辆信息

            DBStore.UpdateCarPlace(Data, CurrentOwnerID)

            MessageBox.Show("保存成功")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The date box and card-state list are left as they are; both other lists are set to no
    ''' selection.
    ''' </summary>
    Private Sub ClearHouse()
        txtHouseNo.Text = String.Empty
        txtHouseSIze.Text = String.Empty
        txtHouseUsername.Text = String.Empty
        txtHousePhone.Text = String.Empty
        txtHouseStyle.Text = String.Empty
        txtHouseLife.Text = String.Empty
        txtCarNo.Text = String.Empty
        txtCarColor.Text = String.Empty
        txtCarStyle.Text = String.Empty
        txtCarUserName.Text = String.Empty
        txtCarUserPhone.Text = String.Empty
        txtCarUserEmail.Text = String.Empty
        txtCardNo.Text = String.Empty

        cmbHouseFeeRatio.SelectedIndex = -1
        cmbHouseIsRent.SelectedIndex = -1
    End Sub

    Public Sub SetRight(ByVal Acc As Pool.AppAccession) Implements Pool.IForm.SetRight
        ' Without read access the panels are disabled and the write and terminal checks are
        ' skipped.
        If Not Acc.Read Then
            pnlLeft.Enabled = False
            pnlTop.Enabled = False
            TabControl1.Enabled = False
            Exit Sub
        End If
        If Not Acc.WriteDatabase Then
            btnAdd.Enabled = False

            btnSaveHouse.Enabled = False

            CanDB = False
        End If
        If Not Acc.OperateTerminal Then
            CanTerminal = False
        End If
    End Sub

    Private Sub btnReadCardNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadCardNo.Click

        Dim cardNo As String = String.Empty
        Dim message As String = String.Empty

        ' On failure ReadCardNo fills message, which is shown, and the card box keeps its old
        ' text.
        If Not Pool.MifareCenter.ReadCardNo(cardNo, message) Then
            MessageBox.Show(message)
            Exit Sub
        End If

        txtCardNo.Text = cardNo

    End Sub

    Private Sub btnFindCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindCar.Click
        Try
            Dim frm As New frmFindOwner(Para.TypeOfPerson.CompanyCar)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Only the plate is copied; the car fields are refreshed when the record is saved.
                txtCarNo.Text = frm.SelectedCarNo
            End If
            frm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnFeilv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFeilv.Click
        Dim frm As New frm_Ratio
        frm.ShowDialog()
        frm.Dispose()

        ' The list is rebound after the rate editor closes so added or changed rates appear.
        Dim dt As DataTable = DBStore.LoadFeeRatioCar()
        cmbHouseFeeRatio.DisplayMember = "Note"
        cmbHouseFeeRatio.ValueMember = "FID"
        cmbHouseFeeRatio.DataSource = dt
    End Sub

    Private Sub btn_inputCW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_inputCW.Click
        Dim frm As New frm_InputExcel
        frm.Tag = 2
        frm.ShowDialog()
        frm.Dispose()
        ' Reloads the tree so spaces added by the import form appear.
        DepCtr.LoadData()
    End Sub
End Class
