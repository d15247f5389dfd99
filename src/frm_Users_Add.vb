''' <summary>
''' 新增或修改一个操作员（frm_Users 打开）。密码加密后保存；修改时用户名不可改，因为它是记录的键。
''' </summary>
Public Class frm_Users_Add
    ''' <summary>
    ''' Caller sets this before showing; it decides read-only name, title, the duplicate check and
    ''' add versus update.
    ''' </summary>
    Public IsAdd As Boolean = True
    Public Event OnRefresh()

    Public Sub New()
        InitializeComponent()
        ' frm_Users 在显示之前按 RoleID 选定角色，所以角色列表在这里就装好
        cbo_Roles.DisplayMember = "RoleName"
        cbo_Roles.ValueMember = "RoleID"
        ' DataSource is set after the member names so the list binds with both in place and the
        ' caller can select by RoleID.
        cbo_Roles.DataSource = DBStore.LoadRoles()
    End Sub

    Private Sub frm_Users_Add_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The user name identifies the record, so it is locked in edit mode.
        txt_UserName.ReadOnly = Not IsAdd
        Me.Text = If(IsAdd, "新增用户", "修改用户")
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If Not Pool.Verify.IsNotEmptyInTextBox(txt_UserName) Then Exit Sub
        ' The two entries are compared untrimmed, and the untrimmed text is what gets encrypted.
        If txt_Password.Text <> txt_PasswordConfirm.Text Then
            MessageBox.Show("两次输入的密码不一致", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_PasswordConfirm.Focus()
            Exit Sub
        End If
        Try
            If IsAdd AndAlso DBStore.IsExistUserName(txt_UserName.Text.Trim) Then
                MessageBox.Show("用户名已存在", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txt_UserName.Focus()
                Exit Sub
            End If
            Dim En As New DBData.UserEntity
            En.UserName = txt_UserName.Text.Trim
            En.NickName = txt_NickName.Text.Trim
            ' Even an empty password goes through EncryptString and is stored.
            En.Password = Pool.Encrypt.EncryptString(txt_Password.Text)
            ' With no role selected RoleID is saved as 0.
            En.RoleID = If(cbo_Roles.SelectedIndex < 0, 0, CInt(cbo_Roles.SelectedValue))
            En.Note = txt_Note.Text.Trim
            If IsAdd Then
                DBStore.AddUser(En)
                ' Only adding raises OnRefresh; after an update the caller learns of it from
                ' DialogResult.OK.
                RaiseEvent OnRefresh()
            Else
                DBStore.UpdateUser(En)
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
