Imports Pool
Imports Pool.Verify

''' <summary>
''' 新建/修改业主或公司的车辆（Persons 表中 DepType 为 HouseCar/CompanyCar 的记录），车行通道权限可上传到控制器
''' </summary>
Public Class frm_OwnerCarAdd

    ''' <summary>
    ''' Callers set IsAdd and Did before showing the form; Did becomes the Department of the saved
    ''' record.
    ''' </summary>
    Public IsAdd As Boolean = True
    Public Did As String = String.Empty

    Private PType As Para.TypeOfPerson
    Private DoorCtr As DoorTreeControl
    ''' <summary>
    ''' Hold the numbers present when the form loads in edit mode, so btnOK_Click can skip the
    ''' uniqueness check for an unchanged card or car number; in add mode they stay empty.
    ''' </summary>
    Dim OriginalCardNo As String = String.Empty
    Dim OriginalCarNo As String = String.Empty

    Public Sub New(ByVal PersonType As Para.TypeOfPerson)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        PType = PersonType

        ' The validity window defaults to today, from 00:00:00 to 23:59:59.
        dtpCardExpireFrom.Value = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
        dtpCardExpireDate.Value = New Date(Now.Year, Now.Month, Now.Day, 23, 59, 59)

        ' 项的顺序即保存的 CardState / CarStyle 值，与列表中的 CardStateString、CarStyleString 一致
        cmbCardState.Items.AddRange(New Object() {"关闭", "正常", "挂失", "销户"})
        ' Index 1 is the default state; GetCar stores the index itself as CardState.
        cmbCardState.SelectedIndex = 1
        cmbCarStyle.Items.AddRange(New Object() {"小型车", "中型车", "大型车", "电动车", "摩托车"})
        cmbCarStyle.SelectedIndex = 0

        ' 调用方在显示前按 FID 设置 SelectedValue，所以费率在这里绑定
        cmbHouseFeeRatio.DisplayMember = "Note"
        cmbHouseFeeRatio.ValueMember = "FID"
        ' DataSource is set after DisplayMember and ValueMember, so the list binds with both
        ' already in place.
        cmbHouseFeeRatio.DataSource = DBStore.LoadFeeRatioCar()

        ' The door tree holds car-way doors only and is loaded here, so the Load handler can tick
        ' the person's doors in edit mode.
        DoorCtr = New DoorTreeControl(Para.TypeOfDoor.CarWay)
        DoorCtr.Dock = DockStyle.Fill
        grpDoor.Controls.Add(DoorCtr)
        DoorCtr.LoadData()
    End Sub

    Private Sub frm_OwnerCarAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IsAdd Then
            Text = "新建车辆"
            Exit Sub
        End If

        Text = "修改车辆"
        ' In edit mode the caller has already filled the text boxes, so these are the stored
        ' numbers.
        OriginalCardNo = txtCardNo.Text.Trim
        OriginalCarNo = txtCarNo.Text.Trim
        ' The user ID identifies the record being edited, so it can neither be typed over nor
        ' regenerated.
        txtUserID.Enabled = False
        btnGetUserID.Visible = False
        Try
            ' CULng throws on a non-numeric ID; the message is shown and the door tree is left as
            ' loaded.
            DoorCtr.SetValue(DBStore.GetAccessibleDoorListByUserID(CULng(txtUserID.Text)))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the record from the current controls without validating anything itself;
    ''' btnUpload_Click calls it without the checks in btnOK_Click, so an empty or non-numeric user
    ''' ID throws there and that handler's catch shows it.
    ''' </summary>
    Private Function GetCar() As DBData.Owner
        Dim Car As New DBData.Owner
        With Car
            .Department = Did
            .DepType = PType
            .UserID = CUInt(txtUserID.Text.Trim)
            .UserName = txtUserName.Text.Trim
            .CardNo = txtCardNo.Text.Trim
            .CheckExpire = chkCheckExpire.Checked
            .CardExpireFrom = dtpCardExpireFrom.Value
            .CardExpireDate = dtpCardExpireDate.Value
            .CardState = cmbCardState.SelectedIndex
            .PersonalPhone = txtPersonalPhone.Text.Trim
            .Email = txtEmail.Text.Trim
            .CarNo = txtCarNo.Text.Trim
            .CarStyle = cmbCarStyle.SelectedIndex
            .CarColor = cmbCarColor.Text.Trim
            .CarBrand = cmbCarBrand.Text.Trim
            .CarBrandMinor = cmbCarBrandMinor.Text.Trim
            .CarPlaceNo = txtCarPlaceNo.Text.Trim
            ' SelectedValue is the FID of the chosen fee ratio, as bound in the constructor.
            .CarFeeRatiobz = CInt(cmbHouseFeeRatio.SelectedValue)
            .DoorList = DoorCtr.GetValue()
        End With
        Return Car
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not IsPureNumberInRangeAndNotEmpty(txtUserID, 1, PubDefine.MaxUserID) Then Exit Sub
        If Not IsNotEmptyInTextBox(txtCarNo) Then Exit Sub

        Try
            Dim Car As DBData.Owner = GetCar()

            ' The ID is locked in edit mode, so only a new record is checked for a taken ID.
            If IsAdd AndAlso DBStore.IsOwnerUserIDInUsing(Car.UserID) Then
                MessageBox.Show("编号已存在", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtUserID.Focus()
                Exit Sub
            End If

            ' Example: editing a car whose plate stays "A123" equals OriginalCarNo and skips the
            ' lookup; changing it to "B456" runs IsOwnerCarNoInUsing. In add mode OriginalCarNo is
            ' empty, so every plate is looked up.
            If Car.CarNo <> OriginalCarNo AndAlso DBStore.IsOwnerCarNoInUsing(Car.CarNo) Then
                MessageBox.Show("车牌号已存在", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCarNo.Focus()
                Exit Sub
            End If

            ' An empty card number is allowed and never looked up, so several cars may have no
            ' card.
            If Car.CardNo <> OriginalCardNo AndAlso Not String.IsNullOrEmpty(Car.CardNo) AndAlso DBStore.IsOwnerCardNoInUsing(Car.CardNo) Then
                MessageBox.Show("卡号已被使用", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCardNo.Focus()
                Exit Sub
            End If

            If IsAdd Then
                DBStore.AddOwner(Car)
            Else
                DBStore.UpdateOwner(Car, False)
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        Try
            ' Sends the values as they stand in the form, which may not yet be saved to the
            ' database.
            DoorCtr.UploadPersonToTerminal(GetCar())
        Catch ex As Exception
            MessageBox.Show(ex.Message, btnUpload.Text)
        End Try
    End Sub

    Private Sub btnGetUserID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetUserID.Click
        Try
            ' The ID is only proposed; btnOK_Click still checks it against existing records before
            ' adding.
            txtUserID.Text = DBStore.GetOneAvailableUserID()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
