Imports Pool
Imports Pool.Verify

''' <summary>
''' 短信通知：frm_Email 的短信版。设置以 XML 存入 sysPara SMSNotify，短信网关地址和端口在常规页。
''' </summary>
Public Class frm_SMS
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Subscribers receive the settings as re-read from the database after a save; the event is
    ''' Shared, so a handler attached once hears saves from every instance of the form.
    ''' </summary>
    Public Delegate Sub SettingChangedEventHandler(ByVal En As DBData.EmailSetting)
    Public Shared Event SettingChanged As SettingChangedEventHandler

    Dim EventCtr As SemacEventSelectorControl
    ''' <summary>
    ''' Root element for every XML path that GetData reads and btnSave_Click writes.
    ''' </summary>
    Private Shared TStr As String = "SMS"
    ''' <summary>
    ''' The three trees are built in INI; their checked IDs feed both batch sending and the lists
    ''' stored on save.
    ''' </summary>
    Private DepCar As DepartmentTreeControl = Nothing
    Private DepOwner As DepartmentTreeControl = Nothing
    Private DepCompany As DepartmentTreeControl = Nothing

#Region "创建界面"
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
    ''' Builds the controls that LoadData fills; it runs from the constructor, so they exist before
    ''' Load fires.
    ''' </summary>
    Private Sub INI()
        Try
            '条件触发设置
            EventCtr = New SemacEventSelectorControl("")
            EventCtr.Dock = DockStyle.Fill
            pnlEvent1.Controls.Add(EventCtr)

            ' Index 0 means no repeat and index i means i, so the SelectedIndex saved later equals
            ' the repeat count, e.g. index 3 stores "3".
            For i As Integer = 0 To 30
                If i = 0 Then
                    cmbZQCount1.Items.Add("不重复")
                    cmbZQCount2.Items.Add("不重复")
                Else
                    cmbZQCount1.Items.Add(i.ToString)
                    cmbZQCount2.Items.Add(i.ToString)
                End If
            Next
            ' Moving the count boxes to index 0 raises SelectedIndexChanged, which disables the
            ' matching unit box.
            cmbZQCount1.SelectedIndex = 0
            cmbZQCount2.SelectedIndex = 0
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

    Private Sub LoadData()
        Try
            ' The settings come from the database each time the form loads.
            Dim En As DBData.EmailSetting = GetData()
            '读取设置
            chkIsSMSEnabled.Checked = En.IsEnabled
            txt_Server.Text = En.SMTPServer
            txt_Port.Text = CStr(En.SMTPPort)

            '显示触发条件1
            EventCtr.Value = En.EventIDList
            ' Clearing first keeps the list equal to the stored numbers.
            ListBox1.Items.Clear()
            For Each data As String In En.NumberList
                ListBox1.Items.Add(data)
            Next

            '显示欠费触发条件
            chkEnableOweFee.Checked = En.IsEnableOweFeeNotify
            txtOweFeeMessage.Text = En.OweFeeMessage
            ' Only the hour and minute matter; the date part is today.
            dtpZQ1.Value = New DateTime(Now.Year, Now.Month, Now.Day, En.OweFeeSendHour, En.OweFeeSendMinute, 0)
            ' A stored count past the 31 entries makes SelectedIndex throw; the catch shows the
            ' message and the fields below keep their defaults.
            cmbZQCount1.SelectedIndex = En.OweFeeEveryCount
            cmbZQUnit1.SelectedIndex = En.OweFeeEveryUnit
            '显示将到期触发条件
            chkEnablePreoweFee.Checked = En.IsEnablePreOweFeeNotify
            txtPreoweMessage.Text = En.PreOweFeeMessage
            numPreoweDay.Value = En.PreOweFeeDays
            dtpZQ2.Value = New DateTime(Now.Year, Now.Month, Now.Day, En.PreOweFeeSendHour, En.PreOweFeeSendMinute, 0)
            cmbZQCount2.SelectedIndex = En.PreOweFeeEveryCount
            cmbZQUnit2.SelectedIndex = En.PreOweFeeEveryUnit

            '短信群发
            txtSMSMessage.Text = En.BatchMessage
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 读取短信设置（不必打开窗口）。短信网关的地址和端口放在 SMTPServer 和 SMTPPort 中。
    ''' </summary>
    Public Shared Function GetData() As DBData.EmailSetting
        ' Holds the defaults for any node below that is missing or not numeric.
        Dim SETTING As New DBData.EmailSetting
        Dim Str As String = String.Empty
        Dim S As DBData.SysPara = DBStore.GetOneSysPara(Para.SysParaType.SMSNotify)
        ' Without a stored SMSNotify row Str stays empty and every read below falls back to a
        ' default.
        If Not IsNothing(S) Then
            Str = Pool.Tools.GetStringFromBytes(S.Data)
        End If
        Dim XML As XMLFunc = New XMLFunc(Str)
        With SETTING
            Dim V As String
            '常规
            .IsEnabled = XML.GetNodeValue(TStr + "/IsEnabled") = "1"
            .SMTPServer = XML.GetNodeValue(TStr + "/Server")
            V = XML.GetNodeValue(TStr + "/Port")
            ' A non-numeric port leaves SMTPPort at whatever the new EmailSetting holds.
            If IsNumeric(V) Then .SMTPPort = CInt(V)

            '条件触发1
            .EventIDList = XML.GetNodeChildrenValues(TStr + "/Trigger1/EventIDList")
            .NumberList = XML.GetNodeChildrenValues(TStr + "/Trigger1/NumberList")

            '条件触发2
            .IsEnableOweFeeNotify = XML.GetNodeValue(TStr + "/Trigger2/EnableOweFee") = "1"
            .OweFeeMessage = XML.GetNodeValue(TStr + "/Trigger2/OweFeeMessage")
            V = XML.GetNodeValue(TStr + "/Trigger2/OweFeeSendHour")
            ' A missing send time defaults to the current hour and minute, so the time pickers
            ' show the moment the settings were read.
            .OweFeeSendHour = If(IsNumeric(V), CInt(V), Now.Hour)
            V = XML.GetNodeValue(TStr + "/Trigger2/OweFeeSendMinute")
            .OweFeeSendMinute = If(IsNumeric(V), CInt(V), Now.Minute)
            V = XML.GetNodeValue(TStr + "/Trigger2/OweFeeZQCount")
            ' Count and unit come back as the combo indexes that btnSave_Click stored.
            If IsNumeric(V) Then .OweFeeEveryCount = CInt(V)
            V = XML.GetNodeValue(TStr + "/Trigger2/OweFeeZQUnit")
            If IsNumeric(V) Then .OweFeeEveryUnit = CInt(V)

            .IsEnablePreOweFeeNotify = XML.GetNodeValue(TStr + "/Trigger2/EnablePreoweFee") = "1"
            .PreOweFeeMessage = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeMessage")
            V = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeDay")
            If IsNumeric(V) Then .PreOweFeeDays = CInt(V)
            V = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeSendHour")
            .PreOweFeeSendHour = If(IsNumeric(V), CInt(V), Now.Hour)
            V = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeSendMinute")
            .PreOweFeeSendMinute = If(IsNumeric(V), CInt(V), Now.Minute)
            V = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeZQCount")
            If IsNumeric(V) Then .PreOweFeeEveryCount = CInt(V)
            V = XML.GetNodeValue(TStr + "/Trigger2/PreoweFeeZQUnit")
            If IsNumeric(V) Then .PreOweFeeEveryUnit = CInt(V)

            .BatchMessage = XML.GetNodeValue(TStr + "/BatchSend/Message")
        End With
        Return SETTING
    End Function
#End Region

    Private Sub btnAddPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPhone.Click
        Try
            ' Only digits are accepted; the trimmed text is what gets compared and added.
            If IsPureNumberAndNotEmptyInTextBox(txtPhone) = False Then Exit Sub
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

    Private Sub btnDeletePhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletePhone.Click
        If ListBox1.SelectedIndex < 0 Then
            MessageBox.Show("请选择列表中要删除的号码", btnDeletePhone.Text)
            Exit Sub
        End If
        ' After removal the same index points to the next number, which gets selected. Example:
        ' with 3 numbers, deleting index 1 selects the former third one; deleting index 2 leaves a
        ' count of 2, not above 2, so nothing is selected.
        Dim Index As Integer = ListBox1.SelectedIndex
        ListBox1.Items.RemoveAt(Index)
        If ListBox1.Items.Count > Index Then
            ListBox1.SelectedIndex = Index
        End If
    End Sub

    Private Sub cmbZQCount1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZQCount1.SelectedIndexChanged
        ' The unit only applies when a repeat count above zero is chosen.
        cmbZQUnit1.Enabled = cmbZQCount1.SelectedIndex > 0
    End Sub

    Private Sub cmbZQCount2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZQCount2.SelectedIndexChanged
        cmbZQUnit2.Enabled = cmbZQCount2.SelectedIndex > 0
    End Sub

    Private Sub chkEnableOweFee_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableOweFee.CheckedChanged
        ' Disabling the panel greys out the owe-fee inputs but keeps their values, which are still
        ' saved.
        Me.pnlOwe.Enabled = chkEnableOweFee.Checked
    End Sub

    Private Sub chkEnablePreoweFee_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnablePreoweFee.CheckedChanged
        Me.pnlPreowe.Enabled = chkEnablePreoweFee.Checked
    End Sub

    Private Sub btnSendSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendSMS.Click
        Try
            ' Only an empty message is rejected; text of spaces passes here and is trimmed before
            ' it is handed to the send form.
            If String.IsNullOrEmpty(txtSMSMessage.Text) Then
                MessageBox.Show("请输入发送内容!")
                txtSMSMessage.Focus()
                Exit Sub
            End If
            Dim CarList As List(Of ULong) = DepCar.GetCheckedValueList
            Dim OwnerList As List(Of ULong) = DepOwner.GetCheckedValueList
            Dim CompanyList As List(Of ULong) = DepCompany.GetCheckedValueList

            Dim ManualList As New List(Of String)
            ' Manual numbers are de-duplicated and empty entries are skipped.
            For Each data As String In lstPhoneNumberManual.Items
                If Not String.IsNullOrEmpty(data) AndAlso Not ManualList.Contains(data) Then
                    ManualList.Add(data)
                End If
            Next

            ' At least one checked department or manual number is needed; otherwise nothing is
            ' sent.
            If CarList.Count = 0 AndAlso OwnerList.Count = 0 AndAlso CompanyList.Count = 0 AndAlso ManualList.Count = 0 Then
                MessageBox.Show("请选择要发送到哪些人员")
                Exit Sub
            End If
            ' The send form is shown modeless and on top, so this form stays usable while sending;
            ' the lists are handed over as built here.
            Dim F As New frmSendSMS(txtSMSMessage.Text.Trim, DBData.SMSLog.TypeOfLog.SMS)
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
            If chkIsSMSEnabled.Checked Then
                If IsNotEmptyInTextBox(txt_Server) = False Then Exit Sub
                If IsNumericInRangeInTextBoxAndNotEmpty(txt_Port, 1, 65535) = False Then Exit Sub
            End If

            ' The XML document starts empty, so every node is rewritten on each save.
            Dim XML As New Pool.XMLFunc
            Dim Dic As Dictionary(Of String, String)
            Dim Cards As List(Of ULong)

            '常规
            XML.WriteConfig(TStr + "/IsEnabled", IIf(chkIsSMSEnabled.Checked, "1", "0"))
            XML.WriteConfig(TStr + "/Server", txt_Server.Text.Trim)
            XML.WriteConfig(TStr + "/Port", txt_Port.Text.Trim)

            '条件触发1
            Dic = EventCtr.ValueCollection
            XML.WriteConfigChildrenValue(Dic, TStr + "/Trigger1/EventIDList")
            Dic.Clear()
            For i As Integer = 0 To ListBox1.Items.Count - 1
                ' Numbers are stored as Phone0, Phone1 and so on in list order; GetData reads them
                ' back as the node's child values.
                Dic.Add("Phone" + i.ToString, ListBox1.Items(i))
            Next
            XML.WriteConfigChildrenValue(Dic, TStr + "/Trigger1/NumberList")

            '条件触发2
            Dic.Clear()
            Dic.Add("EnableOweFee", IIf(chkEnableOweFee.Checked, "1", "0"))
            Dic.Add("OweFeeMessage", txtOweFeeMessage.Text.Trim)
            ' Numeric values are stored in their string form, e.g. hour 8 becomes "8".
            Dic.Add("OweFeeSendHour", dtpZQ1.Value.Hour)
            Dic.Add("OweFeeSendMinute", dtpZQ1.Value.Minute)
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
            ' Each tree's checked IDs are written as ID0, ID1 and so on under their own node.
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

            Dim SP As New DBData.SysPara
            SP.Flag = Para.SysParaType.SMSNotify
            SP.Data = XML.ToByteArray
            ' The XML is stored in the database first; the SMS center then updates and GetData
            ' re-reads, so both see what was saved.
            DBStore.AddSysPara(SP)
            Pool.SMSCenter.UpdateSetting()
            Dim En As DBData.EmailSetting = GetData()
            ' Raised only after a save with no exception; any failure before this shows the
            ' message and keeps the form open.
            RaiseEvent SettingChanged(En)
            MessageBox.Show("保存成功")
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub chkIsSMSEnabled_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsSMSEnabled.CheckedChanged
        pnl_SMSSetting.Enabled = chkIsSMSEnabled.Checked
        ' Focus moves to the server box only when the settings are being enabled.
        If pnl_SMSSetting.Enabled Then
            txt_Server.Focus()
        End If
    End Sub

    Private Sub btnAddPhoneManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddPhoneManual.Click
        Try
            If IsNotEmptyInTextBox(txtPhoneNumberManaul) = False Then Exit Sub
            ' Each line is one number and blank lines are skipped. Example: lines "138", "abc",
            ' "139" add 138, then stop at "abc" with a message, leaving 139 unadded and the text
            ' box unchanged.
            For Each data As String In txtPhoneNumberManaul.Lines
                data = data.Trim
                If String.IsNullOrEmpty(data) Then Continue For
                If Not IsPureNumberInRangeAndNotEmpty(data, 0, Double.MaxValue) Then
                    MessageBox.Show("手机号码只能输入数字(0-9)!" & vbCrLf & data)
                    Exit Sub
                End If
                ' A number already listed is selected instead of duplicated.
                If lstPhoneNumberManual.Items.Contains(data) Then
                    lstPhoneNumberManual.SelectedItem = data
                Else
                    lstPhoneNumberManual.Items.Add(data)
                End If
            Next
            txtPhoneNumberManaul.Text = String.Empty
            txtPhoneNumberManaul.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnRemovePhoneManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemovePhoneManual.Click
        If lstPhoneNumberManual.SelectedIndex < 0 Then
            MessageBox.Show("请选择列表中要删除的号码")
            Exit Sub
        End If
        ' Same reselection as btnDeletePhone_Click: the next number is selected, or none after
        ' removing the last.
        Dim Index As Integer = lstPhoneNumberManual.SelectedIndex
        lstPhoneNumberManual.Items.RemoveAt(Index)
        If lstPhoneNumberManual.Items.Count > Index Then
            lstPhoneNumberManual.SelectedIndex = Index
        End If
    End Sub
End Class
