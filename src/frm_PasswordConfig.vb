''' <summary>
''' A WinForms dialog that reads, then writes, the web logon accounts and numeric access passwords
''' on a set of terminals. On load it queues five read commands for one connected terminal and sends
''' them one at a time. The service's arrival event is marshalled to the UI thread, the matching
''' text boxes are filled, and `myStep` advances to send the next read. Once every read has
''' answered, the two OK buttons are enabled. Each button sends the edited values to every terminal
''' that has a channel through an `Executor` dialog, then closes the form.
''' </summary>
Public Class frm_PasswordConfig
    ''' <summary>
    ''' Holds the channel of the terminal being read; Load overwrites it during the trim and again
    ''' for the read target.
    ''' </summary>
    Private _ChannelID As String = String.Empty
    ''' <summary>
    ''' Set to the caller's own list object, so the removals made in Load are visible to the caller
    ''' as well.
    ''' </summary>
    Private TidList As List(Of Integer)

    ''' <summary>
    ''' Each value up to `CommonPassword` is also the index of its read command in `ReadCMDList`, so
    ''' 0 to 2 are the web logon levels and 3 and 4 the access passwords.
    ''' </summary>
    Public Enum ReadStep As Integer
        CommonOperator = 0
        Administrator = 1
        LimitedOperator = 2
        AdminPassword = 3
        CommonPassword = 4
        Finished = 5
    End Enum

    ''' <summary>
    ''' Filled in Load in `ReadStep` order; `DoRead` picks the next entry from `myStep`.
    ''' </summary>
    Private ReadCMDList As New List(Of SemacV14.Service.ExecuteArgz)
    ''' <summary>
    ''' Cursor into the read sequence, advanced only after a successful reply in `InvokeDisplay`.
    ''' </summary>
    Private myStep As ReadStep

    Public Sub New(ByVal TerminalIDList As List(Of Integer))
        MyBase.New()

        InitializeComponent()
        TidList = TerminalIDList
    End Sub

    Private Sub frm_PasswordConfig_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unsubscribes so a reply that arrives after closing is not delivered to this form through
        ' the static event.
        RemoveHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleEntity
    End Sub

    Private Sub frm_PasswordConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Show()

        ' Walks from the end, dropping terminals with no channel until it reaches one that has a
        ' channel. Only the trailing run is removed, so unconnected terminals earlier in the list
        ' stay and are skipped later by the buttons.
        For c As Integer = TidList.Count - 1 To 0 Step -1
            _ChannelID = Terminal.GetChannelID(TidList.Item(c))
            If (String.IsNullOrEmpty(_ChannelID)) Then
                TidList.RemoveAt(c)
            Else
                Exit For
            End If
        Next

        ' Both OK buttons stay disabled until `DoRead` reaches `Finished`, so nothing can be
        ' written before the current values are shown.
        btn_OK_Logon.Enabled = False
        btn_OK_Access.Enabled = False

        If (TidList.Count <= 0) Then
            MessageBox.Show("终端机未连接", Me.Text, MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
            Return
        End If

        pnl_AdminAccess.Enabled = True

        ' Removing before adding keeps a single subscription if Load runs more than once, so each
        ' reply is handled once.
        RemoveHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleEntity
        AddHandler SemacV14.Service.Events.OnEntityDataArrivalEvent, AddressOf HandleEntity

        ' The trim above leaves a connected terminal at the end of the list, so reads go there.
        Dim ReadTid As Integer = TidList.Item(TidList.Count - 1)
        _ChannelID = Terminal.GetChannelID(ReadTid)

        ' Adds the three web logon reads; levels 0, 1 and 2 are cast to `UserLevel` and land at
        ' indices 0 to 2.
        For i As Integer = 0 To 2
            Dim GetWebLogonPasswordRequest As New SemacV14.Request.GetWebLogonPasswordRequest(ReadTid, CType(i, SemacV14.Request.GetWebLogonPasswordRequest.UserLevel))
            Dim ExeRead4 As New SemacV14.Service.ExecuteArgz(_ChannelID, GetWebLogonPasswordRequest)
            ReadCMDList.Add(ExeRead4)
        Next

        ' With `Lv` at 0 this adds type 0 (admin) and type 1 (common) at indices 3 and 4. With
        ' `Lv` at 1 only the common read is added, at index 3, which `DoRead` allows for.
        Dim Lv As Integer = 0
        If (pnl_AdminAccess.Enabled = False) Then
            Lv = 1
        End If
        For i As Integer = Lv To 1
            Dim ReadCommonPasswordCMD As New SemacV14.Request.GetAdminCommonPasswordRequest(ReadTid, CType(i, SemacV14.Define.PasswordType))
            Dim ExeRead As New SemacV14.Service.ExecuteArgz(_ChannelID, ReadCommonPasswordCMD)
            ReadCMDList.Add(ExeRead)
        Next

        myStep = ReadStep.CommonOperator
        DoRead()
    End Sub

    ''' <summary>
    ''' Sends the read selected by `myStep`. It is called once from Load and then once per
    ''' successful reply, so only one read is outstanding at a time.
    ''' </summary>
    Public Sub DoRead()
        If (myStep >= ReadStep.Finished) Then
            btn_OK_Logon.Enabled = True
            btn_OK_Access.Enabled = True
            Return
        End If

        ' When the admin read was not queued, this skips to `CommonPassword`. For example,
        ' `myStep` 3 becomes 4, and `ReadCMDList(3)` is sent, which in that case is the common
        ' read. The reply then fills the common box.
        If (myStep = ReadStep.AdminPassword) AndAlso (pnl_AdminAccess.Enabled = False) Then
            myStep += 1
            Dim SingleExecute = New ExecuteOneCommand(ReadCMDList(myStep - 1))
            SingleExecute.Send()
        Else
            Dim SingleExecute = New ExecuteOneCommand(ReadCMDList(myStep))
            SingleExecute.Send()
        End If
    End Sub


    ''' <summary>
    ''' Raised by the service event, possibly off the UI thread. It filters for the two read command
    ''' types and posts the work to the UI thread with `Ea` passed as `sender`. Exceptions here are
    ''' swallowed.
    ''' </summary>
    Public Sub HandleEntity(ByVal Ea As SemacV14.Service.ExecuteArgz)
        Try
            ' `BeginInvoke` needs a window handle, so replies arriving before the handle exists or
            ' after it is gone are dropped.
            If (Not Me.IsHandleCreated) Then
                Return
            End If

            If Not IsNothing(Ea.CallbackEntity) Then
                Select Case Ea.CommandType
                    Case SemacV14.Define.CommandType.GetAdminCommonPassword, SemacV14.Define.CommandType.GetWebLogonUserPassword
                        Me.BeginInvoke(New EventHandler(AddressOf InvokeDisplay), New Object() {Ea, Nothing})
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub InvokeDisplay(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Dim Ea As SemacV14.Service.ExecuteArgz = CType(sender, SemacV14.Service.ExecuteArgz)
            Dim Entity As SemacV14.IEntity = Ea.CallbackEntity

            ' A failed command shows its error and returns without advancing `myStep`, so the
            ' sequence stops there and the OK buttons stay disabled.
            If (Not Ea.IsCompleted) Then
                MessageBox.Show(Ea.ErrorMessage)
                Return
            End If

            Select Case Ea.CommandType
                Case SemacV14.Define.CommandType.GetAdminCommonPassword
                    Dim AdminCommonPasswordEntity As SemacV14.Entity.GetAdminCommonPasswordEntity = CType(Entity, SemacV14.Entity.GetAdminCommonPasswordEntity)
                    ' The reply carries no slot, so the current step decides which text box
                    ' receives the password.
                    Select Case myStep
                        Case ReadStep.AdminPassword
                            txt_AccessPassword_Admin.Text = AdminCommonPasswordEntity.Password
                        Case ReadStep.CommonPassword
                            txt_AccessPassword_Common.Text = AdminCommonPasswordEntity.Password
                    End Select
                Case SemacV14.Define.CommandType.GetWebLogonUserPassword
                    Dim GetWebLogonPasswordEntity As SemacV14.Entity.GetWebLogonPasswordEntity = CType(Entity, SemacV14.Entity.GetWebLogonPasswordEntity)
                    Select Case myStep
                        Case ReadStep.CommonOperator
                            txt_UserNameLogon_Operator.Text = GetWebLogonPasswordEntity.Account
                            txt_PasswordLogon_Operator.Text = GetWebLogonPasswordEntity.Password
                        Case ReadStep.Administrator
                            txt_UserNameLogon_Admin.Text = GetWebLogonPasswordEntity.Account
                            txt_PasswordLogon_Admin.Text = GetWebLogonPasswordEntity.Password
                        Case ReadStep.LimitedOperator
                            txt_UserNameLogon_User.Text = GetWebLogonPasswordEntity.Account
                            txt_PasswordLogon_User.Text = GetWebLogonPasswordEntity.Password
                    End Select
                ' Any other command type returns without advancing, so it cannot move the read
                ' sequence.
                Case Else
                    Return
            End Select

            ' Advancing before `DoRead` sends the next command, or enables the buttons after step
            ' 4.
            myStep += 1
            DoRead()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btn_OK_Logon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK_Logon.Click
        Try
            ' Local list, separate from the read list held in the field.
            Dim ReadCMDList = New List(Of SemacV14.Service.ExecuteArgz)

            ' Queues three set commands per terminal that has a channel: common operator,
            ' administrator, then limited operator. Accounts are trimmed but passwords are sent
            ' exactly as typed.
            For Each item In TidList
                Dim ChannelID As String = Terminal.GetChannelID(item)
                If (String.IsNullOrEmpty(ChannelID)) Then
                    Continue For
                End If
                Dim WebPassCMD As New SemacV14.Request.SetWebLogonPasswordRequest(item, SemacV14.Request.GetWebLogonPasswordRequest.UserLevel.CommonOperator)
                WebPassCMD.Account = txt_UserNameLogon_Operator.Text.Trim
                WebPassCMD.Password = txt_PasswordLogon_Operator.Text
                Dim webArg = New SemacV14.Service.ExecuteArgz(ChannelID, WebPassCMD)
                ReadCMDList.Add(webArg)

                Dim WebPassCMD1 As New SemacV14.Request.SetWebLogonPasswordRequest(item, SemacV14.Request.GetWebLogonPasswordRequest.UserLevel.Administrator)
                WebPassCMD1.Account = txt_UserNameLogon_Admin.Text.Trim
                WebPassCMD1.Password = txt_PasswordLogon_Admin.Text
                Dim webArg1 = New SemacV14.Service.ExecuteArgz(ChannelID, WebPassCMD1)
                ReadCMDList.Add(webArg1)

                Dim WebPassCMD2 As New SemacV14.Request.SetWebLogonPasswordRequest(item, SemacV14.Request.GetWebLogonPasswordRequest.UserLevel.LimitedOperator)
                WebPassCMD2.Account = txt_UserNameLogon_User.Text.Trim
                WebPassCMD2.Password = txt_PasswordLogon_User.Text
                Dim webArg2 = New SemacV14.Service.ExecuteArgz(ChannelID, WebPassCMD2)
                ReadCMDList.Add(webArg2)
            Next
            ' Runs the batch in a modal dialog and closes this form once that dialog returns.
            Executor.CreateForm(ReadCMDList, Nothing, "").ShowDialog()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_OK_Access_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK_Access.Click
        ' Both boxes must pass the numeric-or-empty check; otherwise the click does nothing
        ' further here.
        If (Pool.Verify.IsPureNumberOrEmptyInTextBox(txt_AccessPassword_Admin)) Then
            If (Pool.Verify.IsPureNumberOrEmptyInTextBox(txt_AccessPassword_Common)) Then

                ' The comparison is on trimmed text, so two empty boxes also count as a duplicate
                ' and stop the save.
                If ((txt_AccessPassword_Admin.Text.Trim = txt_AccessPassword_Common.Text.Trim)) Then
                    MessageBox.Show("密码重复", Me.Text, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txt_AccessPassword_Common.Focus()
                    txt_AccessPassword_Common.SelectAll()
                    Return
                End If

                Try
                    Dim ReadCMDList As New List(Of SemacV14.Service.ExecuteArgz)
                    For Each item In TidList
                        Dim ChannelID As String = Terminal.GetChannelID(item)
                        If (String.IsNullOrEmpty(ChannelID)) Then
                            Continue For
                        End If
                        ' The admin password (type 0) is sent before the common one (type 1) for
                        ' each terminal, matching the types used in the reads.
                        If (pnl_AdminAccess.Enabled) Then
                            Dim Admin As New SemacV14.Request.ChangeAdminCommonPasswordRequest(item, txt_AccessPassword_Admin.Text.Trim, 0)
                            Dim AdminArg As New SemacV14.Service.ExecuteArgz(ChannelID, Admin)
                            ReadCMDList.Add(AdminArg)
                        End If
                        Dim Common As New SemacV14.Request.ChangeAdminCommonPasswordRequest(item, txt_AccessPassword_Common.Text.Trim, 1)
                        Dim CommonArg As New SemacV14.Service.ExecuteArgz(ChannelID, Common)
                        ReadCMDList.Add(CommonArg)
                    Next
                    Executor.CreateForm(ReadCMDList, Nothing, "").ShowDialog()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

    Private Sub btn_Cancel_Access_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel_Access.Click
        ' Closing runs `FormClosing`, which detaches the reply handler.
        Me.Close()
    End Sub
End Class
