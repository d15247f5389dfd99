' Edits the email notification settings and starts one-off bulk mailings from a Windows form. The
' settings are stored as XML text in a single system parameter record. INI builds the event
' selector, the repeat-count lists and three department trees when the form is created. On Load,
' LoadData fills the controls from GetData, which parses the stored XML under the "Email" root and
' turns its strings into typed fields with defaults. btnSave_Click writes the controls back under
' the same node paths, stores the record, tells MailCenter to refresh, re-reads the record with
' GetData and raises the shared SettingChanged event. The send button gathers checked tree IDs and
' manually entered addresses and passes them to frmSendSMS.
Imports Pool
Imports Pool.Encrypt
Imports Pool.Verify

Public Class frm_Email
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Subscribers receive the settings as re-read from the store after a save, not the raw control
    ''' values.
    ''' </summary>
    Public Delegate Sub SettingChangedEventHandler(ByVal En As DBData.EmailSetting)
    ''' <summary>
    ''' Because the event is Shared, subscribers attach to the class rather than to a form instance;
    ''' it is raised only at the end of a successful btnSave_Click.
    ''' </summary>
    Public Shared Event SettingChanged As SettingChangedEventHandler

    ''' <summary>
    ''' Value is filled from EventIDList on load, and ValueCollection is written to
    ''' Trigger1/EventIDList on save.
    ''' </summary>
    Dim EventCtr As SemacEventSelectorControl
    ''' <summary>
    ''' Root node of every XML path read in GetData and written in btnSave_Click; a path that
    ''' differs between the two makes a saved value read back as missing.
    ''' </summary>
    Private Shared TStr As String = "Email"
    ''' <summary>
    ''' Checked IDs from these trees feed both the bulk send and the BatchSend ID lists written on
    ''' save.
    ''' </summary>
    Private DepCar As DepartmentTreeControl = Nothing
    Private DepOwner As DepartmentTreeControl = Nothing
    Private DepCompany As DepartmentTreeControl = Nothing

#Region "创建界面"
    ''' <summary>
    ''' INI runs after InitializeComponent because it adds controls to panels and tabs built by the
    ''' designer; values are filled later on Load, once every control exists.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '此调用时窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。
        INI()
    End Sub

    Private Sub frm_SMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadData()
    End Sub

    ''' <summary>
    ''' Any exception is shown in a message box and construction continues with whatever was built
    ''' before the failure.
    ''' </summary>
    Private Sub INI()
        Try
            '条件触发设置
            EventCtr = New SemacEventSelectorControl("")
            EventCtr.Dock = DockStyle.Fill
            pnlEvent1.Controls.Add(EventCtr)

            Dim i As Integer
            ' Index 0 is the no-repeat entry and indices 1 to 30 hold the matching numbers, so
            ' SelectedIndex equals the repeat count; for example "5" sits at index 5, and that
            ' index is what save stores and load restores.
            For i = 0 To 30
                If i = 0 Then
                    cmbZQCount1.Items.Add("不重复")
                    cmbZQCount2.Items.Add("不重复")
                Else
                    cmbZQCount1.Items.Add(i.ToString)
                    cmbZQCount2.Items.Add(i.ToString)
                End If

            Next
            ' Choosing index 0 raises SelectedIndexChanged, which disables the matching unit combo
            ' until a count is picked.
            cmbZQCount1.SelectedIndex = 0
            cmbZQCount2.SelectedIndex = 0
            ' The unit lists come from the designer, and the stored unit value is their
            ' SelectedIndex.
            cmbZQUnit1.SelectedIndex = 0
            cmbZQUnit2.SelectedIndex = 0

            '群发
            DepCar = New DepartmentTreeControl(Para.TypeOfDepartment.Car, False)
            With DepCar
                .Dock = DockStyle.Fill
                .CheckBoxs = True
                .BorderType = BorderStyle.None
                .LoadData()
            End With
            Me.TabCarPlace.Controls.Add(DepCar)

            DepOwner = New DepartmentTreeControl(Para.TypeOfDepartment.Owner, False)
            With DepOwner
                .Dock = DockStyle.Fill
                .CheckBoxs = True
                .BorderType = BorderStyle.None
                .LoadData()
            End With
            Me.TabHouse.Controls.Add(DepOwner)

            DepCompany = New DepartmentTreeControl(Para.TypeOfDepartment.Company, False)
            With DepCompany
                .Dock = DockStyle.Fill
                .CheckBoxs = True
                .BorderType = BorderStyle.None
                .LoadData()
            End With
            Me.TabCompany.Controls.Add(DepCompany)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub frm_SMS_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub LoadData()
        Try
            ' GetData always returns an object, and nodes missing from the XML come back as its
            ' defaults.
            Dim En As DBData.EmailSetting = GetData()
            '读取设置
            chkIsEmailEnabled.Checked = En.IsEnabled
            txt_MailFrom.Text = En.MailFrom
            txt_MailTo.Text = En.MailTo
            txt_MailCC.Text = En.MailCC
            txt_Account.Text = En.SMTPAccount
            txt_Password.Text = En.SMTPPassword
            txt_SmtpServer.Text = En.SMTPServer
            chk_IsAuthorizationNeeded.Checked = En.IsSMTPNeedAuthorized
            txt_SmtpPort.Text = CStr(En.SMTPPort)
            chk_EnableSsl.Checked = En.EnableSsl

            '显示触发条件1
            EventCtr.Value = En.EventIDList
            ListBox1.Items.Clear()
            For Each data As String In En.NumberList
                ListBox1.Items.Add(data)
            Next

            '显示欠费触发条件
            chkEnableOweFee.Checked = En.IsEnableOweFeeNotify
            txtOweFeeMessage.Text = En.OweFeeMessage
            ' Only the hour and minute are stored, so the date part is set to today. An hour
            ' outside 0 to 23 makes the DateTime constructor throw, and the catch then skips the
            ' rest of loading.
            dtpZQ1.Value = New DateTime(Now.Year, Now.Month, Now.Day, En.OweFeeSendHour, En.OweFeeSendMinute, 0)
            ' The stored count is used directly as a list index, so a value outside 0 to 30 throws
            ' and stops loading.
            cmbZQCount1.SelectedIndex = En.OweFeeEveryCount
            cmbZQUnit1.SelectedIndex = En.OweFeeEveryUnit
            '显示将到期触发条件
            chkEnablePreoweFee.Checked = En.IsEnablePreOweFeeNotify
            txtPreoweMessage.Text = En.PreOweFeeMessage
            ' A value outside the control's Minimum and Maximum throws in the same way.
            numPreoweDay.Value = En.PreOweFeeDays
            dtpZQ2.Value = New DateTime(Now.Year, Now.Month, Now.Day, En.PreOweFeeSendHour, En.PreOweFeeSendMinute, 0)
            cmbZQCount2.SelectedIndex = En.PreOweFeeEveryCount
            cmbZQUnit2.SelectedIndex = En.PreOweFeeEveryUnit

            '邮件群发
            txtSMSMessage.Text = En.BatchMessage

            En = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Shared Function GetData() As DBData.EmailSetting
        Dim SETTING As New DBData.EmailSetting
        Dim Str As String = String.Empty
        ' The email settings live in one SysPara row keyed by EmailNotify. Its Data bytes hold the
        ' XML text, or nothing when no row exists yet.
        Dim S As DBData.SysPara = DBStore.GetOneSysPara(Para.SysParaType.EmailNotify)
        If Not IsNothing(S) Then
            Str = Pool.Tools.GetStringFromBytes(S.Data)
        End If
        Dim XML As XMLFunc = New XMLFunc(Str)
        With SETTING
            Dim V As String
            '常规 
            V = XML.GetNodeValue(TStr + "/IsEnabled")
            ' Flags are stored as "1" or "0". Any other text, including a missing node, reads as
            ' False.
            If V = "1" Then
                .IsEnabled = True
            Else
                .IsEnabled = False
            End If
            .MailFrom = XML.GetNodeValue(TStr + "/MailFrom")
            .MailTo = XML.GetNodeValue(TStr + "/MailTo")
            .MailCC = XML.GetNodeValue(TStr + "/MailCC")
            .SMTPServer = XML.GetNodeValue(TStr + "/SMTPServer")
            .SMTPAccount = XML.GetNodeValue(TStr + "/SMTPAccount")
            ' The password is kept encrypted in the XML and is encrypted again by EncryptString on
            ' save.
            .SMTPPassword = DeEncryptString(XML.GetNodeValue(TStr + "/SMTPPassword"))
            V = XML.GetNodeValue(TStr + "/IsSMTPNeedAuthorized")
            If V = "1" Then
                .IsSMTPNeedAuthorized = True
            Else
                .IsSMTPNeedAuthorized = False
            End If
            V = XML.GetNodeValue(TStr + "/EnableSsl")
            If V = "1" Then
                .EnableSsl = True
            Else
                .EnableSsl = False
            End If
            V = XML.GetNodeValue(TStr + "/SMTPPort")
            ' A missing or non-numeric port falls back to 25.
            If IsNumeric(V) Then
                .SMTPPort = CInt(V)
            Else
                .SMTPPort = 25
            End If

            '条件触发1 

            .EventIDList = XML.GetNodeChildrenValues(TStr + "/Trigger1/EventIDList")
            .NumberList = XML.GetNodeChildrenValues(TStr + "/Trigger1/NumberList")

            V = XML.GetNodeValue(TStr + "/Trigger2/EnableOweFee")
            If V = "1" Then
                .IsEnableOweFeeNotify = True
            Else
                .IsEnableOweFeeNotify = False
            End If
            .OweFeeMessage = XML.GetNodeValue(TStr + "/Trigger2/OweFeeMessage")
            V = XML.GetNodeValue(TStr + "/Trigger2/OweFeeSendHour")
            If IsNumeric(V) Then
                .OweFeeSendHour = CInt(V)
            Else
                ' A missing send time defaults to the current clock time, so a first open shows
                ' the moment the settings were read.
                .OweFeeSendHour = Now.Hour
            End If
            V = XML.GetNodeValue(TStr + "/Trigger2/OweFeeSendMinute")
            If IsNumeric(V) Then
                .OweFeeSendMinute = CInt(V)
            Else
                .OweFeeSendMinute = Now.Minute
            End If

            ' Count and unit have no fallback branch. When the node is missing or non-numeric, the
            ' field keeps whatever EmailSetting starts with.
            V = XML.GetNodeValue(TStr + "/Trigger2/OweFeeZQCount")
            If IsNumeric(V) Then
                .OweFeeEveryCount = CInt(V)
            End If
            V = XML.GetNodeValue(TStr + "/Trigger2/OweFeeZQUnit")
            If IsNumeric(V) Then
                .OweFeeEveryUnit = CInt(V)
            End If

            V = XML.GetNodeValue(TStr + "/Trigger2/EnablePreoweFee")
            If V = "1" Then
                .IsEnablePreOweFeeNotify = True
            Else
                .IsEnablePreOweFeeNotify = False
            End If
            .PreOweFeeMessage = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeMessage")
            ' The node is named "PreoweFeeDay", matching the dictionary key used on save, not the
            ' property name.
            V = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeDay")
            If IsNumeric(V) Then
                .PreOweFeeDays = CInt(V)
            End If


            V = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeSendHour")
            If IsNumeric(V) Then
                .PreOweFeeSendHour = CInt(V)
            Else
                .PreOweFeeSendHour = Now.Hour
            End If
            V = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeSendMinute")
            If IsNumeric(V) Then
                .PreOweFeeSendMinute = CInt(V)
            Else
                .PreOweFeeSendMinute = Now.Minute
            End If

            V = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeZQCount")
            If IsNumeric(V) Then
                .PreOweFeeEveryCount = CInt(V)
            End If
            V = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeZQUnit")
            If IsNumeric(V) Then
                .PreOweFeeEveryUnit = CInt(V)
            End If

            .BatchMessage = XML.GetNodeValue(TStr + "/BatchSend/Message")

        End With
        Return SETTING
    End Function
#End Region

    ''' <summary>
    ''' Adds an address to the Trigger1 recipient list after IsEmailAddress validates the text box.
    ''' An exact duplicate selects the existing entry and keeps the input, so nothing is added
    ''' twice.
    ''' </summary>
    Private Sub btnAddPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPhone.Click
        Try
            If IsEmailAddress(txtPhone) = False Then Exit Sub
            Dim Phone As String = txtPhone.Text.Trim
            '查重
            For Each data As String In ListBox1.Items
                If data = Phone Then
                    ListBox1.SelectedItem = data
                    Exit Sub
                End If
            Next
            ListBox1.Items.Add(Phone)
            txtPhone.Text = String.Empty
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' After removal, the item that moved into the same position is selected, if there is one, so
    ''' repeated clicks delete down the list.
    ''' </summary>
    Private Sub btnDeletePhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletePhone.Click
        If ListBox1.SelectedIndex < 0 Then
            MessageBox.Show("请选择列表中要删除的邮箱", btnDeletePhone.Text)
            Exit Sub
        End If
        Dim Index As Integer = ListBox1.SelectedIndex
        ListBox1.Items.RemoveAt(Index)
        If ListBox1.Items.Count > Index Then
            ListBox1.SelectedIndex = Index
        End If
    End Sub

    ''' <summary>
    ''' The unit only matters when a repeat count is chosen, so it is disabled for "no repeat"
    ''' (index 0) and for no selection (-1).
    ''' </summary>
    Private Sub cmbZQCount1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZQCount1.SelectedIndexChanged
        Dim Ind As Integer = cmbZQCount1.SelectedIndex
        If Ind = 0 OrElse Ind = -1 Then
            cmbZQUnit1.Enabled = False
        Else
            cmbZQUnit1.Enabled = True
        End If
    End Sub

    Private Sub cmbZQCount2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZQCount2.SelectedIndexChanged
        Dim Ind As Integer = cmbZQCount2.SelectedIndex
        If Ind = 0 OrElse Ind = -1 Then
            cmbZQUnit2.Enabled = False
        Else
            cmbZQUnit2.Enabled = True
        End If
    End Sub

    Private Sub chkEnableOweFee_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableOweFee.CheckedChanged
        Me.pnlOwe.Enabled = chkEnableOweFee.Checked
    End Sub

    Private Sub chkEnablePreoweFee_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnablePreoweFee.CheckedChanged
        Me.pnlPreowe.Enabled = chkEnablePreoweFee.Checked
    End Sub

    ''' <summary>
    ''' Opens frmSendSMS without blocking and marks its log entries as Email. The message is sent
    ''' trimmed, but the empty check uses the untrimmed text, so whitespace-only text passes it.
    ''' </summary>
    Private Sub btnSendSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendSMS.Click
        Try
            If String.IsNullOrEmpty(txtSMSMessage.Text) Then
                MessageBox.Show("请输入发送内容!")
                txtSMSMessage.Focus()
                Exit Sub
            End If
            Dim CarList As List(Of ULong) = DepCar.GetCheckedValueList
            Dim OwnerList As List(Of ULong) = DepOwner.GetCheckedValueList
            Dim CompanyList As List(Of ULong) = DepCompany.GetCheckedValueList

            ' Blank entries and duplicates in the manual list are dropped before sending.
            Dim ManualList As New List(Of String)
            For Each data As String In lstPhoneNumberManual.Items
                If Not String.IsNullOrEmpty(data) Then
                    If Not ManualList.Contains(data) Then
                        ManualList.Add(data)
                    End If
                End If
            Next

            ' At least one recipient source, either a checked tree node or a manual address, is
            ' required.
            If CarList.Count = 0 AndAlso OwnerList.Count = 0 AndAlso CompanyList.Count = 0 AndAlso ManualList.Count = 0 Then
                MessageBox.Show("请选择要发送到哪些人员")
                Exit Sub
            End If
            Dim F As New frmSendSMS(txtSMSMessage.Text.Trim, DBData.SMSLog.TypeOfLog.Email)
            F.CarList = CarList
            F.CompanyList = CompanyList
            F.OwnerList = OwnerList
            F.ManualList = ManualList
            F.TopMost = True
            F.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            '合法性检查
            If chkIsEmailEnabled.Checked Then
                ' The port is validated only when email is enabled. Otherwise any text is stored,
                ' and GetData falls back to 25 if it is not numeric.
                If IsNumericInRangeInTextBoxAndNotEmpty(txt_SmtpPort, 1, 65535) = False Then Exit Sub
            End If


            ' A fresh document is built from the controls, so every value shown on the form is
            ' written, not only the ones the user changed.
            Dim XML As New Pool.XMLFunc
            Dim Dic As Dictionary(Of String, String)
            Dim Cards As List(Of ULong)

            '常规
            XML.WriteConfig(TStr + "/IsEnabled", IIf(chkIsEmailEnabled.Checked, "1", "0"))
            XML.WriteConfig(TStr + "/SMTPServer", txt_SmtpServer.Text.Trim)
            XML.WriteConfig(TStr + "/MailFrom", txt_MailFrom.Text.Trim)
            XML.WriteConfig(TStr + "/IsSMTPNeedAuthorized", IIf(chk_IsAuthorizationNeeded.Checked, "1", "0"))
            XML.WriteConfig(TStr + "/SMTPAccount", txt_Account.Text.Trim)
            XML.WriteConfig(TStr + "/SMTPPassword", EncryptString(txt_Password.Text.Trim))
            XML.WriteConfig(TStr + "/MailTo", txt_MailTo.Text.Trim)
            XML.WriteConfig(TStr + "/MailCC", txt_MailCC.Text.Trim)
            XML.WriteConfig(TStr + "/SMTPPort", txt_SmtpPort.Text.Trim)
            XML.WriteConfig(TStr + "/EnableSsl", IIf(chk_EnableSsl.Checked, "1", "0"))

            '条件触发1
            Dic = EventCtr.ValueCollection
            XML.WriteConfigChildrenValue(Dic, TStr + "/Trigger1/EventIDList")
            Dic.Clear()
            For i As Integer = 0 To ListBox1.Items.Count - 1
                ' Keys Phone0, Phone1 and so on only need to be unique, because GetData reads back
                ' only the child values.
                Dic.Add("Phone" + i.ToString, ListBox1.Items(i))
            Next
            XML.WriteConfigChildrenValue(Dic, TStr + "/Trigger1/NumberList")


            Dic.Clear()
            Dic.Add("EnableOweFee", IIf(chkEnableOweFee.Checked, "1", "0"))
            Dic.Add("OweFeeMessage", txtOweFeeMessage.Text.Trim)
            ' Integer and Decimal values are converted implicitly to strings for the dictionary;
            ' for example, a picker at 08:30 stores "8" and "30". Each key must match a Trigger2
            ' path that GetData reads.
            Dic.Add("OweFeeSendHour", dtpZQ1.Value.Hour)
            Dic.Add("OweFeeSendMinute", dtpZQ1.Value.Minute)
            ' The count is stored as the list index, with 0 meaning no repeat; see the list built
            ' in INI.
            Dic.Add("OweFeeZQCount", cmbZQCount1.SelectedIndex)
            Dic.Add("OweFeeZQUnit", cmbZQUnit1.SelectedIndex)
            Dic.Add("EnablePreoweFee", IIf(chkEnablePreoweFee.Checked, "1", "0"))
            Dic.Add("PreoweFeeMessage", txtPreoweMessage.Text.Trim)
            Dic.Add("PreoweFeeDay", numPreoweDay.Value)
            Dic.Add("PreoweFeeSendHour", dtpZQ2.Value.Hour)
            Dic.Add("PreoweFeeSendMinute", dtpZQ2.Value.Minute)
            Dic.Add("PreoweFeeZQCount", cmbZQCount2.SelectedIndex)
            Dic.Add("PreoweFeeZQUnit", cmbZQUnit2.SelectedIndex)

            XML.WriteConfig(Dic, TStr + "/Trigger2")

            '群发
            XML.WriteConfig(TStr + "/BatchSend/Message", txtSMSMessage.Text.Trim)
            Dic.Clear()
            ' Checked IDs are written as ID0, ID1 and so on, one list per tree.
            Cards = DepOwner.GetCheckedValueList
            For i As Integer = 0 To Cards.Count - 1
                Dic.Add("ID" + i.ToString, Cards(i))
            Next
            XML.WriteConfigChildrenValue(Dic, TStr + "/BatchSend/OwnerIDList")
            Dic.Clear()
            Cards = DepCompany.GetCheckedValueList
            For i As Integer = 0 To Cards.Count - 1
                Dic.Add("ID" + i.ToString, Cards(i))
            Next
            XML.WriteConfigChildrenValue(Dic, TStr + "/BatchSend/CompanyIDList")
            Dic.Clear()
            Cards = DepCar.GetCheckedValueList
            For i As Integer = 0 To Cards.Count - 1
                Dic.Add("ID" + i.ToString, Cards(i))
            Next
            XML.WriteConfigChildrenValue(Dic, TStr + "/BatchSend/CarIDList")


            ' The record uses the same EmailNotify flag that GetData reads.
            Dim SP As New DBData.SysPara
            SP.Flag = Para.SysParaType.EmailNotify
            SP.Data = XML.ToByteArray
            DBStore.AddSysPara(SP)
            ' MailCenter is refreshed only after the record is stored. GetData then re-reads that
            ' record, so subscribers get exactly what was saved, including the password after it
            ' passes through encryption.
            Pool.MailCenter.UpdateSetting()
            Dim En As DBData.EmailSetting = GetData()
            RaiseEvent SettingChanged(En)
            MessageBox.Show("保存成功")
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub chkIsEmailEnabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsEmailEnabled.CheckedChanged
        ' The mail setting fields are disabled when email is off. Their values are still saved.
        pnl_MailSetting.Enabled = chkIsEmailEnabled.Checked
        If pnl_MailSetting.Enabled Then
            txt_MailFrom.Focus()
        End If
    End Sub

    Private Sub chk_IsAuthorizationNeeded_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_IsAuthorizationNeeded.CheckedChanged
        pnl_IsAuthorize.Enabled = chk_IsAuthorizationNeeded.Checked
        If pnl_IsAuthorize.Enabled Then
            txt_Account.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reveals the hidden advanced fields once, and the button stays hidden afterwards.
    ''' </summary>
    Private Sub btnMoreEmailSetting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoreEmailSetting.Click
        btnMoreEmailSetting.Visible = False
        pnlMoreSetting.Visible = True
        txt_SmtpPort.Focus()
    End Sub

    ''' <summary>
    ''' Adds each non-blank line as a recipient. The first invalid address stops processing: earlier
    ''' valid lines remain added and the text box keeps its content. A duplicate selects the
    ''' existing entry instead of adding it.
    ''' </summary>
    Private Sub btnAddPhoneManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddPhoneManual.Click
        Try
            If IsNotEmptyInTextBox(txtPhoneNumberManaul) = False Then Exit Sub
            Dim PhoneList = txtPhoneNumberManaul.Lines
            For Each data As String In PhoneList
                data = data.Trim
                If Not String.IsNullOrEmpty(data) Then
                    If IsEmailAddress(data) = False Then
                        Exit Sub
                    End If
                    Dim Exist As Boolean = False
                    For Each str As String In lstPhoneNumberManual.Items
                        If str = data Then
                            lstPhoneNumberManual.SelectedItem = str
                            Exist = True
                            Exit For
                        End If
                    Next
                    If Not Exist Then
                        lstPhoneNumberManual.Items.Add(data)
                    End If
                End If
            Next
            txtPhoneNumberManaul.Text = String.Empty
            txtPhoneNumberManaul.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same removal and reselection rule as btnDeletePhone_Click, but for the manual
    ''' bulk-send list.
    ''' </summary>
    Private Sub btnRemovePhoneManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemovePhoneManual.Click
        If lstPhoneNumberManual.SelectedIndex < 0 Then
            MessageBox.Show("请选择列表中要删除的收件人")
            Exit Sub
        End If
        Dim Index As Integer = lstPhoneNumberManual.SelectedIndex
        lstPhoneNumberManual.Items.RemoveAt(Index)
        If lstPhoneNumberManual.Items.Count > Index Then
            lstPhoneNumberManual.SelectedIndex = Index
        End If
    End Sub

End Class
