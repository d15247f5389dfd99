''' <summary>
''' 操作员登录（MainForm 启动时显示，不是 OK 则程序结束；试用期内先显示注册提示）。密码按保存时的方式加密后核对；
''' 登录后 Para.LogonUser 带上角色的数据范围，admin 和 system 为管理员。
''' </summary>
Public Class frm_Logon

    Sub New()
        InitializeComponent()

        ' The window title is the shared application title followed by the login suffix, and the
        ' icon is the shared application icon.
        Text = Pool.PubDefine.ApplicationTitle & " - 登录"
        Icon = Pool.PubDefine.ApplicationIcon
    End Sub

    Private Sub frm_Logon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 试用期内先提示注册
        If Law.IsInTrial Then frm_LogonReg.ShowDialog()
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        ' Stops before any database access when the user name box is empty.
        If Not Pool.Verify.IsNotEmptyInTextBox(txt_UserName) Then Exit Sub
        Try
            Dim UserName As String = txt_UserName.Text.Trim
            ' The typed password is encrypted before the comparison, so it is never compared in
            ' plain form. Only the user name is trimmed, so spaces around the password still
            ' count.
            If Not DBStore.IsUserNamePasswordMatch(UserName, Pool.Encrypt.EncryptString(txt_Password.Text)) Then
                MessageBox.Show("用户名或密码错误", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' On a mismatch the form stays open with the password selected, so the user can
                ' retype it at once.
                txt_Password.SelectAll()
                txt_Password.Focus()
                Exit Sub
            End If
            ' 没有任何用户时 system 可以登录，它没有记录
            Dim User As DBData.UserEntity = DBStore.LoadUserByUserName(UserName)
            ' A user with no record gets a bare entity holding only the typed name. The role
            ' lookup and later assignments then have an object to work on.
            If IsNothing(User) Then User = New DBData.UserEntity With {.UserName = UserName}
            ' The name check ignores case, so "Admin" or "SYSTEM" also become Administrator. This
            ' overrides whatever type the stored record had.
            If User.UserName.ToLower = "admin" OrElse User.UserName.ToLower = "system" Then
                User.UserType = DBData.UserEntity.LogonUserType.Administrator
            End If
            ' The role's data-scope flags and lists are copied onto the user. Code that reads
            ' Para.LogonUser then does not need to load the role again.
            Dim Role As DBData.RoleEntity = DBStore.Get_RoleEntityByID(User.RoleID)
            User.IsTerminalEnabled = Role.IsTerminalEnabled
            User.TerminalList = Role.TerminalList
            User.IsHouseEnabled = Role.IsHouseEnabled
            User.HouseName = Role.HouseName
            User.IsCompanyEnabled = Role.IsCompanyEnabled
            User.CompanyName = Role.CompanyName
            User.IsCarPlaceEnabled = Role.IsCarPlaceEnabled
            User.CarPlaceName = Role.CarPlaceName

            Para.LogonUser = User
            Func.UserName = User.UserName
            DBStore.ini()
            Func.WriteLog("登录", "用户:" & User.UserName)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Any exception in lookup, role loading, initialisation or logging is shown here. The
            ' form stays open without an OK result.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
