''' <summary>
''' Form that gathers a parking card holder's details into a DBData.Owner record. The constructor
''' defaults the card validity to the whole current day and fills the state and car-style lists. The
''' user-ID button asks DBStore for a free ID, and OK checks that ID before copying every field into
''' the record.
''' </summary>
Public Class frm_parkCarAdd

    Public Did As String = String.Empty
    Private DoorCtr As DoorTreeControl

    Public Sub New(ByVal PersonType As Para.TypeOfPerson)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        dtpCardExpireFrom.Value = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
        dtpCardExpireDate.Value = New Date(Now.Year, Now.Month, Now.Day, 23, 59, 59)
        With Me.cmbCardState
            ' CardState stores SelectedIndex, so this item order sets the saved codes: 0 and 1,
            ' with 1 preselected.
            .Items.Add("停用")
            .Items.Add("启用")
            .SelectedIndex = 1
        End With
        With Me.cmbCarStyle
            ' CarStyle likewise stores the index, 0 to 2.
            .Items.Add("小型车")
            .Items.Add("中型车")
            .Items.Add("大型车")
            .SelectedIndex = 0
        End With

        Application.DoEvents()

    End Sub

    Private Sub btnGetUserID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetUserID.Click
        Try
            Me.txtUserID.Text = DBStore.GetOneAvailableUserID()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim carOwner As New DBData.Owner
        Dim userID As UInteger
        ' Empty, negative or non-numeric text, such as "-5", fails here and stops before any field
        ' is read.
        If Not UInteger.TryParse(Me.txtUserID.Text.Trim, userID) Then
            MessageBox.Show("请先获取或输入用户编号")
            Exit Sub
        End If
        carOwner.UserID = userID
        carOwner.UserName = Me.txtUserName.Text.Trim
        carOwner.CarNo = Me.txtCarNo.Text.Trim
        carOwner.CardState = Me.cmbCardState.SelectedIndex
        carOwner.CarStyle = Me.cmbCarStyle.SelectedIndex
        carOwner.CarFeeRatiobz = CInt(Me.cmbHouseFeeRatio.Text)
        carOwner.CardExpireFrom = CDate(Me.dtpCardExpireFrom.Text)
        carOwner.CardExpireDate = CDate(Me.dtpCardExpireDate.Text)
        carOwner.PersonalPhone = Me.txtPersonalPhone.Text.Trim
        carOwner.Email = Me.txtEmail.Text.Trim
        carOwner.CarPlaceNo = Me.carplace.Text.Trim
        carOwner.bumen = Me.txtdepartment.Text.Trim

    End Sub

End Class
