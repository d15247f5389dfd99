Imports System.Reflection
Imports System.Windows.Forms
Imports Pool
Imports Solledex
Imports Solledex.DBData

''' <summary>
''' What the notice and licence tests share. scripts/test.sh starts aiosmtpd (port SMTP_PORT, each mail kept in
''' the Maildir SMTP_MAILDIR) and the SMS gateway stand-in (port SMSGATEWAY_PORT, log SMSGATEWAY_LOG).
''' </summary>
Public Module Notices
    ''' <summary>
    ''' The aiosmtpd port that the test script exports.
    ''' </summary>
    Public ReadOnly SmtpPort As String = Environment.GetEnvironmentVariable("SMTP_PORT")

    ''' <summary>Opens a settings screen as PopDialog shows it, lets Fill type, saves and closes it.</summary>
    Public Sub Save(Of T As Form)(ByVal Screen As T, ByVal Fill As Action(Of T))
        ' The Using disposes the screen after saving. DoEvents lets its load handlers fill the
        ' controls before Fill types over them.
        Using Screen
            Screen.Show()
            Application.DoEvents()
            Fill(Screen)
            ' Saving must show exactly one message, 保存成功.
            Assert.Equal({"保存成功"}, Click(Screen, "btnSave_Click"))
        End Using
    End Sub

    ''' <summary>E-mail through aiosmtpd, or through Port; each address is added as the operator adds it.</summary>
    Public Sub SaveEmail(ByVal Port As String, ByVal Events As String(), ParamArray Addresses As String())
        ' Turns e-mail on with a loopback server and the given port. Port can be a port with no
        ' listener, as the failing-mail test passes.
        Save(New frm_Email, Sub(F)
                                Find(Of CheckBox)(F, "chkIsEmailEnabled").Checked = True
                                Find(Of TextBox)(F, "txt_MailFrom").Text = "wuye@estate.example"
                                Find(Of TextBox)(F, "txt_SmtpServer").Text = "127.0.0.1"
                                Find(Of TextBox)(F, "txt_SmtpPort").Text = Port
                                Find(Of TextBox)(F, "txt_Password").Text = "口令 pw"
                                Recipients(F, Events, Addresses)
                            End Sub)
    End Sub

    Public Sub Recipients(ByVal F As Form, ByVal Events As String(), ByVal Recipients As String())
        ' The event selector sits somewhere inside the form, so Child searches the whole control
        ' tree for it.
        Child(Of SemacEventSelectorControl)(F).Value = Events.ToList
        For Each R In Recipients
            ' The same txtPhone box and add button are used for e-mail addresses and phone numbers
            ' alike.
            Find(Of TextBox)(F, "txtPhone").Text = R
            Click(F, "btnAddPhone_Click")
        Next
    End Sub

    Public Function Child(Of T As Control)(ByVal Parent As Control) As T
        ' Searches depth-first in control order and returns the first control of type T. It
        ' returns Nothing when the tree has none.
        For Each C As Control In Parent.Controls
            If TypeOf C Is T Then Return CType(C, T)
            Dim Found = Child(Of T)(C)
            If Found IsNot Nothing Then Return Found
        Next
        Return Nothing
    End Function

    ''' <summary>The bodies of the mails kept for Address (Mono sends the text in Base64).</summary>
    Public Function Mails(ByVal Address As String) As String()
        Dim Dir = IO.Path.Combine(Environment.GetEnvironmentVariable("SMTP_MAILDIR"), "new")
        ' Before the first mail arrives the Maildir folder may not exist yet, which counts as no
        ' mail.
        If Not IO.Directory.Exists(Dir) Then Return {}
        ' Line ends are normalised first so the X-RcptTo header matches as a whole line. The body
        ' starts after the first blank line and is decoded from Base64 as UTF-8.
        Return IO.Directory.GetFiles(Dir).Select(Function(F) IO.File.ReadAllText(F).Replace(vbCrLf, vbLf)).
            Where(Function(M) M.Contains(vbLf & "X-RcptTo: " & Address & vbLf)).
            Select(Function(M) Text.Encoding.UTF8.GetString(Convert.FromBase64String(M.Substring(M.IndexOf(vbLf & vbLf) + 2)))).ToArray
    End Function
End Module

''' <summary>
''' Notices by e-mail (frm_Email, Pool.MailCenter) and SMS (frm_SMS, Pool.SMSCenter): the settings, the
''' notices on door events and fee reminders (AutoSMSControl, as MainForm.AddBackground starts it) and bulk
''' sending (frmSendSMS). Each test has a fresh database and numbers and addresses of its own.
''' </summary>
Public Class NoticeTests
    ''' <summary>
    ''' Ticks divided by 1000, kept to the last eight digits and zero-padded. Each run therefore
    ''' gets numbers and addresses that earlier runs have not written to the shared gateway log or
    ''' Maildir.
    ''' </summary>
    Private ReadOnly Tag As String = (DateTime.Now.Ticks \ 1000 Mod 100000000).ToString("00000000")

    Public Sub New()
        Dim Started = Ports.Value
        NewDatabase()
        Para.LogonUser = New UserEntity With {.UserName = "admin"}
    End Sub

    Private Function Number(ByVal i As Integer) As String
        ' With Tag "01234567", Number(1) is "13101234567". Each index gives a distinct number
        ' within a run.
        Return "13" & i & Tag
    End Function

    Private Function Address(ByVal i As Integer) As String
        ' An address made of "u", the index, a dot and the Tag, so addresses differ by test run
        ' and by index.
        Return "u" & i & "." & Tag & "@estate.example"
    End Function

    Private Sub SaveSms(ByVal Fill As Action(Of frm_SMS), ParamArray Numbers As String())
        Save(New frm_SMS, Sub(F)
                              Find(Of CheckBox)(F, "chkIsSMSEnabled").Checked = True
                              Find(Of TextBox)(F, "txt_Server").Text = "127.0.0.1"
                              Find(Of TextBox)(F, "txt_Port").Text = Environment.GetEnvironmentVariable("SMSGATEWAY_PORT")
                              Recipients(F, {"2"}, Numbers)
                              If Fill IsNot Nothing Then Fill(F)
                          End Sub)
    End Sub

    ''' <summary>The texts the SMS gateway logged for Number.</summary>
    Private Shared Function Texts(ByVal Number As String) As String()
        Dim Log = Environment.GetEnvironmentVariable("SMSGATEWAY_LOG")
        If Not IO.File.Exists(Log) Then Return {}
        ' Each log line holds tab-separated fields: field 1 is the number and field 2 is the text.
        ' A missing log means nothing was sent yet.
        Return IO.File.ReadAllLines(Log).Select(Function(L) L.Split(ControlChars.Tab)).Where(Function(F) F(1) = Number).Select(Function(F) F(2)).ToArray
    End Function

    ''' <summary>Adds a house (or shop) node under a new estate node with its House row; returns the node's Did.</summary>
    Private Shared Function AddHouse(ByVal No As String, ByVal Phone As String, ByVal Email As String, Optional ByVal Shop As Boolean = False) As String
        ' Houses and shops each have their own 阳光小区 root (Flag 0 and 1 in DepartmentHouse). The
        ' root is added once per kind, before the first node under it. On a fresh database the
        ' first house's node is therefore Did "2", after the root's 1.
        Dim Node As New CommonDepartment With {.Department = "阳光小区\" & No, .DType = Para.DepartmentLevel.Level1}
        Dim Top As New CommonDepartment With {.Department = "阳光小区", .DType = Para.DepartmentLevel.Department}
        Dim Did As String
        If Shop Then
            If Count("DepartmentHouse where Flag=1 and Department=N'阳光小区'") = 0 Then DBStore.AddCompanyDepartment(Top)
            Did = DBStore.AddCompanyDepartment(Node)
        Else
            If Count("DepartmentHouse where Flag=0 and Department=N'阳光小区'") = 0 Then DBStore.AddOwnerDepartment(Top)
            Did = DBStore.AddOwnerDepartment(Node)
        End If
        ' The House row links the node to the phone and e-mail that the reminders and bulk sends
        ' read.
        DBStore.AddHouse(New House With {.HouseNo = No, .Department = Did, .OwnerPhone = Phone, .Email = Email,
                                         .DepType = If(Shop, Para.TypeOfDepartment.Company, Para.TypeOfDepartment.Owner)})
        Return Did
    End Function

    Private Shared Function AddPlace(ByVal No As String, ByVal Phone As String) As String
        ' The 车场 root is added only before the first place, so several places share it.
        If Count("DepartmentCar where Department=N'车场'") = 0 Then DBStore.AddCarDepartment(New CommonDepartment With {.Department = "车场", .DType = Para.DepartmentLevel.Department})
        Dim Did = DBStore.AddCarDepartment(New CommonDepartment With {.Department = "车场\" & No, .DType = Para.DepartmentLevel.Level1})
        DBStore.AddCarPlace(New CarPlace With {.PlaceNo = No, .Department = Did, .OwnerPhone = Phone})
        Return Did
    End Function

    Private Shared Sub Tick(ByVal Screen As Form, ByVal Tab As String, ByVal Did As String)
        ' TreeNodeCollection.Find matches node Name, searching all levels. The tree names each
        ' node by its Did, and (0) throws if no node matches.
        Find(Of TreeView)(Find(Of TabPage)(Screen, Tab), "TreeView1").Nodes.Find(Did, True)(0).Checked = True
    End Sub

    ''' <summary>
    ''' Runs Act; each send window (frmSendSMS) it opens is read once it shows 执行完成 and closed, as the
    ''' operator would. The grid's rows come back as "number status note".
    ''' </summary>
    Private Shared Function Sent(ByVal Act As Action) As List(Of String)
        Dim Rows As New List(Of String), Done As New List(Of Form)
        ' A Windows Forms timer ticks on the UI thread, so it runs while Pump waits below. Each
        ' send window that has finished is read and closed in the same tick.
        Using Watch As New Timer With {.Interval = 50}
            AddHandler Watch.Tick,
                Sub()
                    ' ToList takes a copy first, because closing a window changes
                    ' Application.OpenForms during the loop.
                    For Each W In Application.OpenForms.OfType(Of frmSendSMS).Where(Function(X) X.Text = "执行完成").ToList
                        For Each R As DataRow In CType(Find(Of DataGridView)(W, "DataGridView1").DataSource, DataTable).Rows
                            ' A row such as "13101234567 成功" or "失败 未设置手机号码" when the phone is
                            ' empty. Trim removes the space an empty field leaves.
                            Rows.Add(String.Join(" ", R("Phone"), R("IsSuccess"), R("Memo")).Trim)
                        Next
                        W.Close()
                        Done.Add(W)
                    Next
                End Sub
            Watch.Start()
            Act()
            ' The test waits until no send window is left. Every window must have been read by
            ' then, and Act must have opened one.
            Assert.True(Pump(Function() Not Application.OpenForms.OfType(Of frmSendSMS).Any))
        End Using
        ' The closed windows are disposed only after the timer is gone, so a late tick cannot read
        ' a disposed window.
        Done.ForEach(Sub(W) W.Dispose())
        Return Rows
    End Function

    ''' <summary>Saves the arrears and pre-expiry (3 days) reminders, both due now, early enough in the minute for the checks.</summary>
    Private Sub SaveReminders()
        ' At 10:05:45 this waits until 10:06:00. A send time set to Now then stays in the current
        ' minute while the checks run.
        Do While Now.Second >= 40
            Threading.Thread.Sleep(500)
        Loop
        SaveSms(Sub(F)
                    Find(Of CheckBox)(F, "chkEnableOweFee").Checked = True
                    Find(Of TextBox)(F, "txtOweFeeMessage").Text = "请缴物业费"
                    ' Both reminders are due at the current time.
                    Find(Of DateTimePicker)(F, "dtpZQ1").Value = Now
                    Find(Of CheckBox)(F, "chkEnablePreoweFee").Checked = True
                    Find(Of TextBox)(F, "txtPreoweMessage").Text = "物业费将到期"
                    Find(Of NumericUpDown)(F, "numPreoweDay").Value = 3
                    Find(Of DateTimePicker)(F, "dtpZQ2").Value = Now
                End Sub)
    End Sub

    ''' <summary>Runs Act with an SMS AutoSMSControl on a shown form, as MainForm hosts it, and releases the control.</summary>
    Private Shared Sub Reminders(ByVal Act As Action(Of AutoSMSControl))
        ' A shown form hosts the control as MainForm does. Release runs even when Act fails, so no
        ' timer or handler outlives the test.
        Using Main As New Form
            Dim Sms As New AutoSMSControl(SMSLog.TypeOfLog.SMS)
            Main.Controls.Add(Sms)
            Main.Show()
            Try
                Act(Sms)
            Finally
                Release(Sms)
            End Try
        End Using
    End Sub

    ''' <summary>Runs the control's check Name on a worker thread, as its timer runs it; returns the send window's rows.</summary>
    Private Shared Function Check(ByVal Sms As AutoSMSControl, ByVal Name As String) As List(Of String)
        Return Sent(Sub() OnTimer(Sms, Name))
    End Function

    ''' <summary>A test's AutoSMSControls are stopped and unhooked from the shared setting events at its end.</summary>
    Private Shared Sub Release(ParamArray Controls As AutoSMSControl())
        For Each C In Controls
            ' OnRefresh gets an empty EmailSetting, which stops the control from sending.
            C.GetType.GetMethod("OnRefresh", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(C, {New EmailSetting})
        Next
        For Each T In {GetType(frm_SMS), GetType(frm_Email)}
            ' SettingChangedEvent is the field VB makes for the SettingChanged event. Clearing it
            ' drops every handler, including those of released controls, so a later test's save
            ' reaches no control from this one.
            T.GetField("SettingChangedEvent", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        Next
    End Sub

    <Fact>
    Public Sub EmailSettingsAreSavedWithTheirPasswordEncryptedAndReadBack()
        ' Saved first with port 2525 and then with only the port changed. The server, sender,
        ' password, events and addresses checked below must have been loaded back into the
        ' reopened screen.
        SaveEmail("2525", {"2", "10"}, Address(1), Address(2))
        Save(New frm_Email, Sub(F) Find(Of TextBox)(F, "txt_SmtpPort").Text = SmtpPort)
        Dim En = frm_Email.GetData()
        Assert.Equal({"127.0.0.1", SmtpPort, "wuye@estate.example", "口令 pw"}, {En.SMTPServer, CStr(En.SMTPPort), En.MailFrom, En.SMTPPassword})
        ' Sorted because the saved order of the events is not what is being tested.
        Assert.Equal({"10", "2"}, En.EventIDList.OrderBy(Function(E) E))
        Assert.Equal({Address(1), Address(2)}, En.NumberList)
        ' The stored setting must not hold the password as plain text, though GetData gives it
        ' back.
        Assert.DoesNotContain("口令", Tools.GetStringFromBytes(DBStore.GetOneSysPara(Para.SysParaType.EmailNotify).Data))
    End Sub

    <Fact>
    Public Sub SmsSettingsAreSavedAndReadBack()
        SaveSms(Sub(F)
                    Find(Of CheckBox)(F, "chkEnableOweFee").Checked = True
                    Find(Of TextBox)(F, "txtOweFeeMessage").Text = "请缴物业费"
                    ' 08:30 is read back as hour 8 and minute 30. The combo indexes 2 and 1 come
                    ' back as the count and unit.
                    Find(Of DateTimePicker)(F, "dtpZQ1").Value = #2026-01-01 08:30:00#
                    Find(Of ComboBox)(F, "cmbZQCount1").SelectedIndex = 2
                    Find(Of ComboBox)(F, "cmbZQUnit1").SelectedIndex = 1
                End Sub, Number(1), Number(2))
        Dim En = frm_SMS.GetData()
        Assert.Equal({"True", "127.0.0.1", Environment.GetEnvironmentVariable("SMSGATEWAY_PORT"), "True", "请缴物业费", "8", "30", "2", "1"},
                     {En.IsEnabled, En.SMTPServer, En.SMTPPort, En.IsEnableOweFeeNotify, En.OweFeeMessage, En.OweFeeSendHour, En.OweFeeSendMinute, En.OweFeeEveryCount, En.OweFeeEveryUnit}.Select(Function(V) CStr(V)))
        Assert.Equal({Number(1), Number(2)}, En.NumberList)
        ' Reopening the screen must show the saved numbers and message again.
        Using F As New frm_SMS
            F.Show()
            Application.DoEvents()
            Assert.Equal({Number(1), Number(2)}, Find(Of ListBox)(F, "ListBox1").Items.Cast(Of String))
            Assert.Equal("请缴物业费", Find(Of TextBox)(F, "txtOweFeeMessage").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ASwipeOfAChosenEventIsMailedAndTextedToEveryRecipientAndOtherEventsAreNot()
        SaveEmail(SmtpPort, {"2"}, Address(1), Address(2))
        SaveSms(Nothing, Number(1), Number(2))
        Using Main As New Form, T = LineClient.Connect(181)
            ' One control sends SMS and the other e-mail, as MainForm runs both.
            Dim Sms As New AutoSMSControl(SMSLog.TypeOfLog.SMS), Mail As New AutoSMSControl(SMSLog.TypeOfLog.Email)
            Main.Controls.Add(Sms)
            Main.Controls.Add(Mail)
            Try
                ' Event 2 is the only one chosen, so this alarm must produce no notice. Its LOG
                ' reply is consumed so the next wait reads the swipe's line.
                T.Send("ALARM 1 DoorForcedOpen")
                T.WaitFor("LOG ")
                T.Send("SWIPE 1 77770001")
                ' The unknown-card swipe is logged as event 2, so each of the four recipients must
                ' get it exactly once.
                Assert.Contains(" 2 UnknownCard ", T.WaitFor("LOG "))
                Assert.True(Until(Function() {Texts(Number(1)), Texts(Number(2)), Mails(Address(1)), Mails(Address(2))}.All(Function(L) L.Length > 0)))
                For Each Received In {Texts(Number(1)), Texts(Number(2)), Mails(Address(1)), Mails(Address(2))}
                    Assert.Single(Received)
                    ' The card is unknown, so the name and property are empty and the user number
                    ' is 0.
                    Assert.Matches("^事件:未登记卡,时间:.+,姓名:,物业:,用户编号:0$", Received(0))
                Next
            Finally
                Release(Sms, Mail)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ArrearsAndPreExpiryRemindersReachTheDueHousesAndPlacesOnce()
        Dim Owing = AddHouse("101", Number(1), "")
        AddHouse("102", Number(2), "")
        AddHouse("103", Number(3), "")
        AddPlace("P1", Number(4))
        ' House IDs follow insert order: 101 is 1, 102 is 2 and 103 is 3. House 2 is paid a year
        ' ahead, and house 3 expires in two days, inside the 3-day window. House 101 and place P1
        ' have no fee row.
        DBCommon.ExecuteNonQuery("insert into DetailFeeOwner(HouseID,ExpireDate,Flag) values(2,'" & Today.AddYears(1).ToString("yyyyMMdd") & "',0) insert into DetailFeeOwner(HouseID,ExpireDate,Flag) values(3,'" & Today.AddDays(2).ToString("yyyyMMdd") & "',0)")
        SaveReminders()
        Reminders(Sub(Sms)
                      ' The first arrears check reaches house 101 and place P1. A second check
                      ' within the same due time sends nothing, and the pre-expiry check reaches
                      ' only house 103.
                      Assert.Equal({Number(1) & " 成功", Number(4) & " 成功"}, Check(Sms, "OweCheck"))
                      Assert.Empty(Check(Sms, "OweCheck"))
                      Assert.Equal({Number(3) & " 成功"}, Check(Sms, "PreOweCheck"))
                  End Sub)
        Assert.Equal({"请缴物业费"}, Texts(Number(1)))
        Assert.Equal({"请缴物业费"}, Texts(Number(4)))
        Assert.Equal({"物业费将到期"}, Texts(Number(3)))
        Assert.Empty(Texts(Number(2)))
        ' PersonID and DepType identify the receiver in the log: house 1 (type 0), place 1 (type
        ' 2) and, for pre-expiry, house 3.
        Assert.Equal({"1 0 自动欠费发送", "1 2 自动欠费发送", "3 0 自动将到期提醒"},
                     DBCommon.GetDatatable("select PersonID,DepType,SendReason from SMSLog where IsSuccess=1 and LogType=0 order by ID").Rows.Cast(Of DataRow).Select(Function(R) String.Join(" ", R.ItemArray)))
    End Sub

    <Fact>
    Public Sub AnOverduePlaceIsRemindedWithNoHouseDueAndOnlyOnceThoughItsOnlyPaymentWasUndone()
        AddPlace("P1", Number(1))
        ' The place's only fee row expired a year ago and has Flag 1. It must still be reminded,
        ' and only once.
        DBCommon.ExecuteNonQuery("insert into DetailFeeStaticCar(HouseID,ExpireDate,Flag) values(1,'" & Today.AddYears(-1).ToString("yyyyMMdd") & "',1)")
        SaveReminders()
        Reminders(Sub(Sms)
                      Assert.Equal({Number(1) & " 成功"}, Check(Sms, "OweCheck"))
                      Assert.Empty(Check(Sms, "OweCheck"))
                  End Sub)
    End Sub

    <Fact>
    Public Sub BulkSmsReachesTheTickedHousesShopsAndParkingPlacesAndLogsAMissingNumberAsFailed()
        ' SMS is enabled with no notice recipients, so only the bulk send reaches anyone.
        SaveSms(Nothing)
        Dim House = AddHouse("101", Number(1), "")
        Dim NoPhone = AddHouse("102", "", "")
        Dim Shop = AddHouse("S1", Number(2), "", True)
        Dim Place = AddPlace("P1", Number(3))
        Using F As New frm_SMS
            F.Show()
            Application.DoEvents()
            Tick(F, "TabHouse", House)
            Tick(F, "TabHouse", NoPhone)
            Tick(F, "TabCompany", Shop)
            Tick(F, "TabCarPlace", Place)
            Find(Of TextBox)(F, "txtPhoneNumberManaul").Text = Number(4)
            Click(F, "btnAddPhoneManual_Click")
            Find(Of TextBox)(F, "txtSMSMessage").Text = "明日停水"
            ' Rows follow the ticked tabs and then the typed number. House 102 has no phone, so
            ' its row is logged as failed instead of being skipped.
            Assert.Equal({Number(1) & " 成功", "失败 未设置手机号码", Number(2) & " 成功", Number(3) & " 成功", Number(4) & " 成功"},
                         Sent(Sub() Click(F, "btnSendSMS_Click")))
        End Using
        For i = 1 To 4
            Assert.Equal({"明日停水"}, Texts(Number(i)))
        Next
        ' The shop is the third House row, so it logs as PersonID 3, type 1. The place logs as 1,
        ' type 2, and the typed number as 0, 0.
        Assert.Equal({"1 0 True", "2 0 False", "3 1 True", "1 2 True", "0 0 True"},
                     DBCommon.GetDatatable("select PersonID,DepType,IsSuccess from SMSLog where LogType=0 and SendReason=N'手动批量发送' order by ID").Rows.Cast(Of DataRow).Select(Function(R) String.Join(" ", R.ItemArray)))
    End Sub

    ''' <summary>The bulk send logs the house by its House.ID, which the reminders read, not by its tree node.</summary>
    <Fact>
    Public Sub ABulkMessageToOneHouseLeavesTheOtherOverdueHouseReminded()
        Dim Messaged = AddHouse("101", Number(1), "")
        AddHouse("102", Number(2), "")
        ' The house's node is Did 2, after the estate root, while its House.ID is 1. A log by node
        ' ID would therefore point at house 102.
        Assert.Equal(2, CInt(Messaged))
        SaveReminders()
        Using F As New frm_SMS
            F.Show()
            Application.DoEvents()
            Tick(F, "TabHouse", Messaged)
            Find(Of TextBox)(F, "txtSMSMessage").Text = "明日停水"
            ' Only house 101 gets the bulk message.
            Assert.Equal({Number(1) & " 成功"}, Sent(Sub() Click(F, "btnSendSMS_Click")))
        End Using
        ' Both houses have no fee row, yet only house 102 is expected to be reminded after the
        ' bulk send.
        Reminders(Sub(Sms) Assert.Equal({Number(2) & " 成功"}, Check(Sms, "OweCheck")))
        Assert.Equal({"请缴物业费"}, Texts(Number(2)))
    End Sub

    <Fact>
    Public Sub BulkEmailReachesTheTickedHousesAndTheTypedAddresses()
        ' E-mail is enabled with no events or addresses for notices.
        SaveEmail(SmtpPort, {})
        Dim House = AddHouse("101", "", Address(1))
        Using F As New frm_Email
            F.Show()
            Application.DoEvents()
            Tick(F, "TabHouse", House)
            Find(Of TextBox)(F, "txtPhoneNumberManaul").Text = Address(2)
            Click(F, "btnAddPhoneManual_Click")
            Find(Of TextBox)(F, "txtSMSMessage").Text = "本周六消防演习"
            ' The house's e-mail and the typed address each get one mail. Both are logged as
            ' e-mail (LogType 1) successes.
            Assert.Equal({Address(1) & " 成功", Address(2) & " 成功"}, Sent(Sub() Click(F, "btnSendSMS_Click")))
        End Using
        Assert.Equal({"本周六消防演习"}, Mails(Address(1)))
        Assert.Equal({"本周六消防演习"}, Mails(Address(2)))
        Assert.Equal(2, Count("SMSLog where LogType=1 and IsSuccess=1"))
    End Sub

    <Fact>
    Public Sub AMailTheSmtpServerCannotTakeIsLoggedAsFailed()
        ' Starting and stopping a listener yields a loopback port that is free, so nothing answers
        ' the SMTP connection.
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim Dead = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port.ToString
        Listener.Stop()
        SaveEmail(Dead, {})
        Using F As New frm_Email
            F.Show()
            Application.DoEvents()
            Find(Of TextBox)(F, "txtPhoneNumberManaul").Text = Address(1)
            Click(F, "btnAddPhoneManual_Click")
            Find(Of TextBox)(F, "txtSMSMessage").Text = "通知"
            ' The single result row starts with the address and 失败, followed by the error text.
            Assert.StartsWith(Address(1) & " 失败 ", Sent(Sub() Click(F, "btnSendSMS_Click")).Single)
        End Using
        ' Exactly one e-mail log row is written, marked failed, and its note holds the error.
        Dim Log = DBCommon.GetDatatable("select IsSuccess,Note from SMSLog where LogType=1").Rows.Cast(Of DataRow).Single
        Assert.False(CBool(Log("IsSuccess")))
        Assert.NotEmpty(CStr(Log("Note")))
        Assert.Empty(Mails(Address(1)))
    End Sub
End Class

''' <summary>
''' The trial and registration (Law, TrialCheckControl, frm_LogonReg, frm_Reg, frm_SendRegApply), always inside
''' the trial: no registration code is made. The config's trial counter is put back after each test.
''' </summary>
Public Class LicenceTests
    Implements IDisposable
    ''' <summary>
    ''' The trial counter in the config, saved so Dispose can put it back.
    ''' </summary>
    Private ReadOnly Counter As String = Func.GetNodeValue("Application/TagUT")
    ''' <summary>
    ''' Set only in the child test run. Its value is the file where the child writes the message it
    ''' was shown.
    ''' </summary>
    Private Const ChildRun As String = "TRIAL_END_CHILD"

    Public Sub New()
        NewDatabase()
        Para.LogonUser = New UserEntity With {.UserName = "admin"}
        Law.ReleaseTrial()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Func.WriteConfig("Application/TagUT", Counter)
    End Sub

    Private Shared Function Minutes(ByVal Copy As String) As Long
        ' Each copy is encrypted XML. Its TimeElapsed element holds the minutes used so far.
        Return CLng(Xml.Linq.XElement.Parse(Crypto.Decrypt(Copy)).Element("TimeElapsed").Value)
    End Function

    <Fact>
    Public Sub TheMeterGoesOnFromTheLargerCopyThirtyMinutesATick()
        ' WriteAll writes both copies: the config and the TrialInfo setting in the database.
        ' Restoring the first config copy leaves the config at 100 and the database at 2000.
        TrialCheckControl.WriteAll(100)
        Dim Older = Func.GetNodeValue("Application/TagUT")
        TrialCheckControl.WriteAll(2000)
        Func.WriteConfig("Application/TagUT", Older)
        Using Meter As New TrialCheckControl
            Meter.DoUpdate()
        End Using
        ' The tick continues from the larger copy: 2000 + 30 = 2030. It then writes that value
        ' back to both copies.
        Assert.Equal(2030, Minutes(Func.GetNodeValue("Application/TagUT")))
        Assert.Equal(2030, Minutes(Tools.GetStringFromBytes(DBStore.GetOneSysPara(Para.SysParaType.TrialInfo).Data)))
        Assert.Equal(2, Law.GetAvailableTrialDays)
        Assert.True(Law.IsInTrial)
    End Sub

    ''' <summary>
    ''' The meter ends the process (End), so each case runs in a second xunit run of this test: the meter is
    ''' started as MainForm.AddBackground starts it and ticks once on a worker thread, as its timer does. That
    ''' run writes the message it was shown to a file and ends before it reaches its failing assertion.
    ''' </summary>
    <Fact>
    Public Sub TheProgramEndsAtTheLimitOnATickAndAtOnceOnADamagedCounter()
        Dim Shown = Environment.GetEnvironmentVariable(ChildRun)
        ' Only the child run takes this branch. The parent run skips it.
        If Shown IsNot Nothing Then
            Using Main As New Form, Answer As New Timer With {.Interval = 50}
                AddHandler Answer.Tick, Sub()
                                            ' On Mono a message box is a MessageBoxForm. Its text
                                            ' is read from its private msgbox_text field and
                                            ' written to the file, and then the box is answered OK
                                            ' so the meter can go on.
                                            For Each Box In Application.OpenForms.Cast(Of Form).Where(Function(F) F.GetType.Name = "MessageBoxForm").ToList
                                                IO.File.WriteAllText(Shown, CStr(Box.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box)))
                                                Box.DialogResult = DialogResult.OK
                                            Next
                                        End Sub
                Answer.Start()
                Dim Meter As New TrialCheckControl
                Main.Controls.Add(Meter)
                Main.Show()
                ' Ticks once on a worker thread, as the meter's timer does, while the UI thread
                ' keeps pumping to show and answer the message.
                Call New Threading.Thread(AddressOf Meter.DoUpdate).Start()
                ' The condition never holds, so this pumps for 10 seconds. The child should be
                ' ended by the meter before the time runs out.
                Pump(Function() False, 10000)
            End Using
            ' Reached only if the meter let the program go on. The parent then sees a missing
            ' message.
            Assert.Fail("the program went on")
        End If
        ' Thirty minutes short of the limit, so the single tick reaches it.
        TrialCheckControl.WriteAll(Law.TrialMaxTime - 30)
        ' A valid counter at the limit and a text that is no counter at all must both end the
        ' program with the same message.
        For Each Copy In {Func.GetNodeValue("Application/TagUT"), "not a counter"}
            Func.WriteConfig("Application/TagUT", Copy)
            Shown = IO.Path.GetTempFileName
            ' Runs the same test runner executable (argument 0) under mono on this assembly,
            ' limited to this one test.
            Dim Run As New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}"" -noshadow -method {2}.{3}", Environment.GetCommandLineArgs()(0),
                                                                 GetType(LicenceTests).Assembly.Location, GetType(LicenceTests).FullName, NameOf(TheProgramEndsAtTheLimitOnATickAndAtOnceOnADamagedCounter))) With {
                                                                 .UseShellExecute = False, .RedirectStandardOutput = True}
            Run.EnvironmentVariables(ChildRun) = Shown
            Using P = Process.Start(Run)
                Dim Output = P.StandardOutput.ReadToEnd
                P.WaitForExit()
                ' The child must exit with code 0. The meter's End ends the run before the failing
                ' assertion. The output is shown if the code is anything else.
                Assert.True(P.ExitCode = 0, Output)
            End Using
            ' The message the child wrote must be the trial-over text.
            Assert.Equal("试用期已到，谢谢使用！", IO.File.ReadAllText(Shown))
            IO.File.Delete(Shown)
        Next
    End Sub

    <Fact>
    Public Sub TheTrialPromptMailsTheRegistrationRequestWithTheMachineCode()
        ' The request mail goes through aiosmtpd, so the recipient's mails that exist already are
        ' kept as Before.
        SaveEmail(SmtpPort, {})
        Dim Before = Mails("register@vendor.example")
        Using Prompt As New frm_LogonReg
            Prompt.Show()
            Application.DoEvents()
            ' The prompt states a 3-day trial.
            Assert.Equal("软件为试用版本，试用时间为3天", Find(Of Label)(Prompt, "Label1").Text)
            Assert.Equal({"发送成功"}, ClickWith(Of frm_SendRegApply)(Prompt, "btnSendApply_Click",
                Sub(F)
                    Find(Of TextBox)(F, "txtCompanyName").Text = "阳光物业"
                    Find(Of TextBox)(F, "txtUser").Text = "王五"
                    Find(Of TextBox)(F, "txtPhone").Text = "13800000000"
                    Find(Of TextBox)(F, "txtAddress").Text = "阳光路1号"
                    ' The request code must be the one the window shows. The mail is then expected
                    ' to carry the disk serial.
                    Find(Of TextBox)(F, "txtCode").Text = Find(Of Label)(F, "lblCode").Text
                    Press(F, "btnSend")
                End Sub))
            ' The program keeps the request window (My.Forms) to show it again; the test is done with it.
            Instance(Of frm_SendRegApply)().Dispose()
        End Using
        ' The Maildir lists files in no order of their own: the new mail is the one that was not there before.
        Dim Sent = Mails("register@vendor.example").Except(Before).Single
        ' The mail body is HTML, with fields separated by line breaks.
        Assert.Contains("公司名称:阳光物业<br />", Sent)
        Assert.Contains("注册申请码:" & Para.GetDiskSerialNo & "<br />", Sent)
    End Sub

    <Fact>
    Public Sub AWrongRegistrationCodeIsRefusedAndTheTrialGoesOn()
        Using Prompt As New frm_LogonReg
            Prompt.Show()
            Application.DoEvents()
            Assert.Equal({"无法识别的注册码"}, ClickWith(Of frm_Reg)(Prompt, "btnReg_Click",
                Sub(F)
                    ' A code that cannot be recognised. The refusal comes back as the only
                    ' message, and Cancel closes the registration window.
                    Find(Of TextBox)(F, "txtCode").Text = "ABCD-1234-EFGH-5678"
                    Press(F, "btnReg")
                    Press(F, "btnCancel")
                End Sub))
            Instance(Of frm_Reg)().Dispose()
            ' The prompt must stay open after the refusal.
            Assert.True(Prompt.Visible)
        End Using
        Assert.True(Law.IsInTrial)
        ' No registration is stored, checked as no sysPara row with Flag 2.
        Assert.Equal(0, Count("sysPara where Flag=2"))
    End Sub
End Class
