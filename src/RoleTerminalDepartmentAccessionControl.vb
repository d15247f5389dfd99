''' <summary>
''' A user control that edits a role's access scope. It has three department combo boxes (house,
''' company, car place), each gated by a check box, and two list boxes for moving terminals between
''' available and selected. The constructor fills the combos and the available list. SetValue copies
''' a DBData.RoleEntity into the controls, and GetValue writes the controls back into an entity.
''' Terminal items are "ID_Name" strings, and both directions recover the ID as the text before the
''' first underscore.
''' </summary>
Public Class RoleTerminalDepartmentAccessionControl

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        ini()

    End Sub
    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, because it fills designer-created
    ''' controls.
    ''' </summary>
    Sub ini()
        Dim Tbl As DataTable
        Tbl = DBStore.LoadOwnerDepartment
        iniCombox(cmbHouse, Tbl)

        Tbl = DBStore.LoadCompanyDepartment
        iniCombox(cmbCompany, Tbl)

        Tbl = DBStore.LoadCarDepartment
        iniCombox(cmbCarPlace, Tbl)

        lst_TerminalAvailable.Items.Clear()
        Tbl = Terminal.Copy
        For Each R As DataRow In Tbl.Rows
            ' Each terminal row becomes an "ID_Name" item; for example, TerminalID 7 named Gate
            ' becomes "7_Gate".
            lst_TerminalAvailable.Items.Add(R("TerminalID").ToString & "_" & R("Name"))
        Next

    End Sub

    Private Sub iniCombox(ByVal cmb As ComboBox, ByVal Tbl As DataTable)

        ' Walks backwards so RemoveAt does not shift rows that are still unchecked. Departments
        ' whose name contains a backslash are removed from the passed table itself.
        For I As Integer = Tbl.Rows.Count - 1 To 0 Step -1
            If Tbl.Rows(I)("Department").ToString.IndexOf("\") >= 0 Then
                Tbl.Rows.RemoveAt(I)
            End If
        Next

        cmb.DisplayMember = "Department"
        cmb.ValueMember = "ID"
        ' After binding, SelectedValue yields the row's ID, which GetValue and SetValue exchange
        ' with the entity.
        cmb.DataSource = Tbl
    End Sub

#Region "角色管理时保存或者：读取用户基本信息"


    ''' <summary>
    ''' For each ticked check box the combo's selected ID is stored; otherwise the ID is 0.
    ''' </summary>
    Public Sub GetValue(ByVal En As DBData.RoleEntity)

        En.IsHouseEnabled = chkHouse.Checked
        If chkHouse.Checked Then
            En.HouseID = cmbHouse.SelectedValue
        Else
            En.HouseID = 0
        End If

        En.IsCompanyEnabled = chkCompany.Checked
        If chkCompany.Checked Then
            En.CompanyID = cmbCompany.SelectedValue
        Else
            En.CompanyID = 0
        End If

        En.IsCarPlaceEnabled = chkCarPlace.Checked

        If chkCarPlace.Checked Then
            En.CarPlaceID = cmbCarPlace.SelectedValue
        Else
            En.CarPlaceID = 0
        End If

        En.IsTerminalEnabled = chk_EnableTerminal.Checked

        ' The ID is the text before "_", and items with a non-numeric prefix are skipped.
        If chk_EnableTerminal.Checked Then
            En.TerminalList.Clear()
            For Each R As String In lst_TerminalSelected.Items
                Dim index As Integer
                index = R.IndexOf("_")
                Dim id As String
                id = R.Substring(0, index)
                If IsNumeric(id) Then
                    En.TerminalList.Add(id)
                End If

            Next
            ' Terminals enabled with no valid selection throws ArgumentNullException, so the
            ' caller must handle it to reject the save.
            If En.TerminalList.Count <= 0 Then
                Throw New ArgumentNullException()
            End If
        Else
            En.TerminalList.Clear()
        End If
    End Sub

    ''' <summary>
    ''' First returns every selected item to the available list, so the lists are reset before this
    ''' entity's terminals are applied.
    ''' </summary>
    Public Sub SetValue(ByVal en As DBData.RoleEntity)
        For Each S As Object In lst_TerminalSelected.Items
            lst_TerminalAvailable.Items.Add(S)
        Next
        lst_TerminalSelected.Items.Clear()
        chk_EnableTerminal.Checked = en.IsTerminalEnabled
        If chk_EnableTerminal.Checked Then
            ' Walks backwards so RemoveAt leaves unvisited indices in place; "7_Gate" moves to the
            ' selected list when TerminalList contains 7.
            For I As Integer = lst_TerminalAvailable.Items.Count - 1 To 0 Step -1
                Dim R As String
                R = lst_TerminalAvailable.Items(I)
                Dim index As Integer
                index = R.IndexOf("_")
                Dim id As Integer
                id = R.Substring(0, index)
                If IsNumeric(id) AndAlso en.TerminalList.Contains(id) Then
                    lst_TerminalSelected.Items.Add(R)
                    lst_TerminalAvailable.Items.RemoveAt(I)
                End If
            Next
        End If
        ' Combo values are set even when a check box is cleared; GetValue then ignores them and
        ' writes 0.
        chkHouse.Checked = en.IsHouseEnabled
        cmbHouse.SelectedValue = en.HouseID

        chkCompany.Checked = en.IsCompanyEnabled
        cmbCompany.SelectedValue = en.CompanyID

        chkCarPlace.Checked = en.IsCarPlaceEnabled
        cmbCarPlace.SelectedValue = en.CarPlaceID
    End Sub


    Public Sub LoadValue(ByVal RoleID As Integer)

    End Sub
#End Region


    Private Sub RoleTerminalDepartmentAccessionControl_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        If IsNothing(Me.Parent) Then
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' The combo is usable only while its check box is ticked; the company and car-place handlers
    ''' below do the same.
    ''' </summary>
    Private Sub chk_EnableDepartment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHouse.CheckedChanged
        cmbHouse.Enabled = chkHouse.Checked
    End Sub

    Private Sub chk_EnableTerminal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_EnableTerminal.CheckedChanged
        pnl_TerminalList.Enabled = chk_EnableTerminal.Checked
    End Sub

    Private Sub btn_ToRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ToRight.Click
        ' The SelectedIndex check makes the button do nothing when no item is selected.
        If lst_TerminalAvailable.SelectedIndex >= 0 Then
            lst_TerminalSelected.Items.Add(lst_TerminalAvailable.SelectedItem.ToString)
            lst_TerminalAvailable.Items.Remove(lst_TerminalAvailable.SelectedItem)
        End If
    End Sub

    Private Sub btn_ToLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ToLeft.Click
        If lst_TerminalSelected.SelectedIndex >= 0 Then
            lst_TerminalAvailable.Items.Add(lst_TerminalSelected.SelectedItem.ToString)
            lst_TerminalSelected.Items.Remove(lst_TerminalSelected.SelectedItem)
        End If
    End Sub

    Private Sub pnl_TerminalList_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnl_TerminalList.Resize
        ' Both lists keep the same height, 25 pixels less than the panel.
        lst_TerminalAvailable.Height = pnl_TerminalList.Height - 25
        lst_TerminalSelected.Height = lst_TerminalAvailable.Height
    End Sub

    Private Sub chkCompany_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompany.CheckedChanged
        cmbCompany.Enabled = chkCompany.Checked
    End Sub

    Private Sub chkCarPlace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCarPlace.CheckedChanged
        cmbCarPlace.Enabled = chkCarPlace.Checked
    End Sub

End Class
