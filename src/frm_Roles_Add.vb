''' <summary>
''' 新增或修改一个角色（frm_Roles 打开）：模块权限与数据范围（住宅、商铺、车位的部门及控制器）。
''' 修改时编号不可改，因为 UpdateRole 按编号找记录。
''' </summary>
Public Class frm_Roles_Add
    Public IsAdd As Boolean = True

    Private Sub frm_Roles_Add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The role ID is editable only when adding, since it names the record being updated.
        txt_RoleID.ReadOnly = Not IsAdd
        Me.Text = If(IsAdd, "新增角色", "修改角色")
        If Not IsAdd Then
            ' 模块权限表在控件放上窗体时才建好，所以角色的权限在这里读入
            RolesModuleAccessionControl1.SetValue(CInt(txt_RoleID.Text))
            RoleTerminalDepartmentAccessionControl1.SetValue(DBStore.Get_RoleEntityByID(CInt(txt_RoleID.Text)))
        End If
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If Not Pool.Verify.IsPureNumberAndNotEmptyInTextBox(txt_RoleID) Then Exit Sub
        If Not Pool.Verify.IsNotEmptyInTextBox(txt_Name) Then Exit Sub
        Try
            Dim En As New DBData.RoleEntity
            En.RoleID = CInt(txt_RoleID.Text.Trim)
            ' Only new roles are checked for a taken ID; in edit mode the read-only ID points at
            ' the existing record.
            If IsAdd AndAlso DBStore.IsExistRoleID(En.RoleID) Then
                MessageBox.Show("角色编号已存在", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_RoleID.Focus()
                Exit Sub
            End If
            En.RoleName = txt_Name.Text.Trim
            En.Note = txt_Note.Text.Trim
            ' The two controls copy their module and data-range choices into En before it is
            ' stored.
            RolesModuleAccessionControl1.GetValue(En)
            RoleTerminalDepartmentAccessionControl1.GetValue(En)
            If IsAdd Then
                DBStore.AddRole(En)
            Else
                DBStore.UpdateRole(En)
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As ArgumentNullException
            ' 启用控制器限制却没有选定控制器
            MessageBox.Show("请选择控制器", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Switches to the page holding the controller choice so the user can pick one and
            ' press OK again.
            TabControl1.SelectedTab = TabPage2
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
