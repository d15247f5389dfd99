' Hosts the application's main window: it checks the database and login before the window exists,
' starts background work and network listeners on load, and opens every feature form from the
' menus. The constructor and MainForm_Load run in sequence, and the constructor ends the process
' if either the connection test or the login fails. Menu handlers put a permission id in the
' target form's Tag, then pass it to AddForm, which embeds the form in SplitContainer1.Panel2, or
' PopDialog, which shows it modally. Both check Para.LogonUser rights first, and AddForm keeps a
' single embedded form at a time. RefreshRegInfo and Timer_Reg work together to keep the trial
' label up to date.
Imports Pool
Imports Pool.DBFactory
Imports Pool.Func
Imports SemacV14
Imports CloudServer
Imports System.Data.Common
Imports Solledex.DBData

Public Class MainForm

    ''' <summary>
    ''' Runs before MainForm_Load, while the splash screen is still showing, so its status messages
    ''' appear during start-up.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Text = PubDefine.ApplicationTitle
        Dim uSplash = CType(My.Application.SplashScreen, uSplashScreen)
        uSplash.SetMessage("正在连接数据库...")
        ' Opens and closes a throwaway connection only to prove the database is reachable; any
        ' exception ends the process through End, so nothing later runs without a database.
        Try
            Application.DoEvents()
            Dim dbconn = DBFactory.CreateConnection
            dbconn.Open()
            dbconn.Close()
        Catch ex As Exception
            MessageBox.Show("无法连接到数据库，程序结束。")
            End
        End Try
        uSplash.SetMessage("正在更新数据...")
        ' Runs only after the connection test has passed and before login, so the logon form works
        ' against data prepared here.
        DBHelp.ini()


        Dim login As New frm_Logon
        ' Any result other than OK, including closing the logon window, terminates the process, so
        ' Para.LogonUser is expected to be set whenever MainForm_Load runs.
        If login.ShowDialog <> Windows.Forms.DialogResult.OK Then
            End
        End If
    End Sub

    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load


        ' Keeps the form hidden while initialisation and the first embedded form are set up, so
        ' the user never sees a half-built window.
        Me.Visible = False


        ' These three initialisers run in a fixed order before any background control or listener
        ' is created, so later steps can rely on what they set up.
        Call MainInitialize.DoIni(Me)
        Call ini.DoIni()
        Call WelsarexEventCenter.ini()

        AddBackground()

        ' Opens the house and owner form as the default content by calling its menu handler, so
        ' that form goes through the same permission check as a menu click.
        Call mnuInfo_HouseAndOwner_Click(sender, e)

        Me.Visible = True
        Dim s As String = String.Empty

        ' A feature menu stays visible only when its option value is exactly "1"; a missing node,
        ' an empty value or any other text hides it.
        If GetNodeValue("Option/dtgl") <> "1" Then
            mnuLift.Visible = False
        End If

        If GetNodeValue("Option/fkgl") <> "1" Then
            mnuVisitor.Visible = False
        End If

        If GetNodeValue("Option/ssjk") <> "1" Then
            mnuMonitor.Visible = False
        End If
        ' Runs last, after login, so StartTerminalListen can take the cloud server account from
        ' Para.LogonUser.
        StartTerminalListen()
    End Sub

    ''' <summary>
    ''' 添加后台检测窗口
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub AddBackground()
        Dim vTrialCheck = New TrialCheckControl()
        Me.Controls.Add(vTrialCheck)

        Dim vSMS = New AutoSMSControl(SMSLog.TypeOfLog.SMS)
        Me.Controls.Add(vSMS)
        Dim vEMAIL = New AutoSMSControl(SMSLog.TypeOfLog.Email)
        Me.Controls.Add(vEMAIL)

        Dim vAutoSync = New AutoSyncPersonControl
        Me.Controls.Add(vAutoSync)
        Dim vDeleteCapturedImage = New DeleteCapturedImageControl()
        Me.Controls.Add(vDeleteCapturedImage)


    End Sub

    ''' <summary>
    ''' Sets the registration label from Law. While in trial it shows the remaining days and keeps
    ''' Timer_Reg ticking once an hour: 1000 * 60 * 60 = 3,600,000 ms. Otherwise it shows the fixed
    ''' notice and stops the timer.
    ''' </summary>
    Public Sub RefreshRegInfo()
        If Law.IsInTrial Then
            lblRegInfo.Text = "试用剩余天数:" & Law.GetAvailableTrialDays & "天"
            
            ' Starts the timer only if it is not already running, so a refresh called from
            ' Timer_Reg_Tick or mnuHelpReg_Click does not restart the hourly countdown.
            If Not Timer_Reg.Enabled Then
                Timer_Reg.Interval = 1000 * 60 * 60
                Timer_Reg.Enabled = True
            End If
        Else
                
                lblRegInfo.Text = "试用版，仅限功能体验，不保证数据安全"
                Timer_Reg.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Starts the terminal listener and then the cloud server, both configured from option nodes.
    ''' Everything is in one Try, so a failure in the terminal listener also skips the cloud server
    ''' setup and only shows an error box.
    ''' </summary>
    Private Sub StartTerminalListen()
        Try
            Dim port = GetNodeValue("Option/ListenPort")
            ' Falls back to port "2000" when the option is empty or not numeric. For example,
            ' "abc" gives 2000 and "3000" is used as given.
            If String.IsNullOrEmpty(port) Then
                port = "2000"
            ElseIf Not IsNumeric(port) Then
                port = "2000"
            End If
            Dim ip = GetNodeValue("Option/ListenIP")
            Dim listenipmode As Boolean = False

            Dim ipmode = GetNodeValue("Option/ListenIPMode")
            ' A mode of exactly "1" binds both listeners to the configured ListenIP. Any other
            ' value, including a missing one, uses the overloads that take only a port.
            If ipmode = "1" Then
                listenipmode = False
            Else
                listenipmode = True
            End If

            If listenipmode = False Then
                Service.CurrentService.StartListen(ip, port)
            Else
                Service.CurrentService.StartListen(port)
            End If


            ' Initialize is called before ServerAccount is set and before Open, and the cloud
            ' server is opened only after it has a helper.
            CloudServer.Current.Initialize(New CloudHelper())

            Dim clientport = GetNodeValue("Option/ClientPortSDK")
            ' Same fallback rule as the terminal port, with a default of "2001". Keep the two
            ' ports different, since both listeners can bind the same address.
            If String.IsNullOrEmpty(clientport) Then
                clientport = "2001"
            ElseIf Not IsNumeric(clientport) Then
                clientport = "2001"
            End If

            ' The account is set only when a user is logged on; otherwise the server opens without
            ' one.
            If Not IsNothing(Para.LogonUser) Then

                CloudServer.Current.ServerAccount = Para.LogonUser.UserName


            End If

            If listenipmode = False Then
                CloudServer.Current.Open(ip, clientport)
            Else
                CloudServer.Current.Open(clientport)
            End If


        Catch vE As Exception
            MessageBox.Show(vE.Message, "BeginListen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Embeds frm inside Panel2 after a rights check. Administrators, and forms whose Tag is
    ''' Nothing, skip the check. Other users have the Tag converted to an id, so a Tag of 201
    ''' becomes "201" and then 201. The form opens only if that id's Read flag is set, and a form
    ''' that implements Pool.IForm also receives the rights object through SetRight.
    ''' </summary>
    Private Sub AddForm(frm As Form)
        Try
            If Para.LogonUser.UserType <> DBData.UserEntity.LogonUserType.Administrator Then
                If Not IsNothing(frm.Tag) Then
                    ' CInt throws if the Tag text is not a whole number. The Catch below turns
                    ' that into a message box, and the form is not shown.
                    Dim term = Para.GetAccession(CInt(frm.Tag.ToString))
                    If term.Read = False Then

                        MessageBox.Show("您无权限开启此窗口", frm.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        Dim formWithRights = TryCast(frm, Pool.IForm)
                        If Not IsNothing(formWithRights) Then
                            formWithRights.SetRight(term)
                        End If
                    End If
                End If

            End If

            ' Walks the hosted forms in order and closes each one until it reaches frm. If frm is
            ' already hosted, it stays as it is and the method returns without re-adding it, so
            ' only one embedded form is kept.
            For Each f As Form In SplitContainer1.Panel2.Controls
                If f Is frm Then
                    Exit Sub
                Else
                    Call f.Close()
                End If
            Next
            ' TopLevel must be False before a Form can be added as a child control; Dock Fill then
            ' lets it follow Panel2's size.
            frm.Size = Me.Size
            frm.ShowIcon = False
            With frm
                .TopLevel = False
                .Dock = DockStyle.Fill
                .FormBorderStyle = Windows.Forms.FormBorderStyle.None


                SplitContainer1.Panel2.Controls.Add(frm)
                .Show()
            End With
            ' The title always takes the form of the application title, then " - ", then the
            ' embedded form's text, so the window shows which page is open.
            Me.Text = Pool.PubDefine.ApplicationTitle & " - " & frm.Text

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same rights check as AddForm but shows frm modally. This call blocks until the
    ''' dialog closes, and the min/max buttons are turned off first.
    ''' </summary>
    Private Sub PopDialog(frm As Form)
        Try
            If Para.LogonUser.UserType <> DBData.UserEntity.LogonUserType.Administrator Then
                If Not IsNothing(frm.Tag) Then
                    Dim term = Para.GetAccession(CInt(frm.Tag.ToString))
                    If term.Read = False Then

                        MessageBox.Show("您无权限开启此窗口", frm.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        Dim formWithRights = TryCast(frm, Pool.IForm)
                        If Not IsNothing(formWithRights) Then
                            formWithRights.SetRight(term)
                        End If
                    End If
                End If

            End If

            frm.MinimizeBox = False
            frm.MaximizeBox = False

            frm.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Embeds the shared permission form and then sends a plain ASCII command to a local TCP
    ''' service on port 10001. The Contains check stops the command when AddForm declined or failed
    ''' to show the form.
    ''' </summary>
    Private Sub parkquanxian_Click(sender As System.Object, e As System.EventArgs) Handles parkquanxian.Click
        frm_parkquanxian.Tag = 801
        Me.AddForm(frm_parkquanxian)
        If Not SplitContainer1.Panel2.Controls.Contains(frm_parkquanxian) Then Exit Sub
        Try
            Dim sPort As Integer = 10001 '设定服务器使用端口
            ' The connection is opened, written once and closed straight away, and no reply is
            ' read. Any failure to connect or write, for example when nothing listens on 10001,
            ' shows the configuration message.
            Dim tc As New Net.Sockets.TcpClient("127.0.0.1", sPort)
            Dim sSend As Byte() = System.Text.Encoding.ASCII.GetBytes("manage car")
            Dim ns As Net.Sockets.NetworkStream = tc.GetStream()


            ns.Write(sSend, 0, sSend.Length)
            ns.Close()
            tc.Close()
        Catch ex As Exception
            MessageBox.Show("请检查车牌识别模块的TCP服务配置")
        End Try

    End Sub

    ''' <summary>
    ''' Shows the same form as parkquanxian_Click but sends a different command text. No Tag is set
    ''' here, so the rights check uses whatever Tag the form already has.
    ''' </summary>
    Private Sub parkyingjian_Click(sender As System.Object, e As System.EventArgs) Handles parkyingjian.Click
        Me.AddForm(frm_parkquanxian)
        If Not SplitContainer1.Panel2.Controls.Contains(frm_parkquanxian) Then Exit Sub
        Try
            Dim sPort As Integer = 10001 '设定服务器使用端口
            Dim tc As New Net.Sockets.TcpClient("127.0.0.1", sPort)
            Dim sSend As Byte() = System.Text.Encoding.ASCII.GetBytes("manage device")
            Dim ns As Net.Sockets.NetworkStream = tc.GetStream()


            ns.Write(sSend, 0, sSend.Length)
            ns.Close()
            tc.Close()
        Catch ex As Exception
            MessageBox.Show("请检查车牌识别模块的TCP服务配置")
        End Try


    End Sub

    ''' <summary>
    ''' Same pattern as the other two park handlers, with the data load command.
    ''' </summary>
    Private Sub parkshuju_Click(sender As System.Object, e As System.EventArgs) Handles parkshuju.Click
        Me.AddForm(frm_parkquanxian)
        If Not SplitContainer1.Panel2.Controls.Contains(frm_parkquanxian) Then Exit Sub
        Try
            Dim sPort As Integer = 10001 '设定服务器使用端口
            Dim tc As New Net.Sockets.TcpClient("127.0.0.1", sPort)
            Dim sSend As Byte() = System.Text.Encoding.ASCII.GetBytes("data load")
            Dim ns As Net.Sockets.NetworkStream = tc.GetStream()


            ns.Write(sSend, 0, sSend.Length)
            ns.Close()
            tc.Close()
        Catch ex As Exception
            MessageBox.Show("请检查车牌识别模块的TCP服务配置")
        End Try


    End Sub

    ''' <summary>
    ''' Each handler below sets a fixed permission id on the form's Tag just before calling AddForm
    ''' or PopDialog, because both helpers read the Tag to look up rights.
    ''' </summary>
    Private Sub mnuInfo_HouseAndOwner_Click(sender As System.Object, e As System.EventArgs) Handles mnuInfo_HouseAndOwner.Click
        frm_HouseAndOwner.Tag = 201
        Me.AddForm(frm_HouseAndOwner)
    End Sub

    Private Sub mnuInfo_Company_Click(sender As System.Object, e As System.EventArgs) Handles mnuInfo_Company.Click
        frm_CompanyAndEmployee.Tag = 202
        AddForm(frm_CompanyAndEmployee)
    End Sub

    Private Sub mnuInfo_Car_Click(sender As System.Object, e As System.EventArgs) Handles mnuInfo_Car.Click
        frm_CarPlace.Tag = 203
        AddForm(frm_CarPlace)
    End Sub

    Private Sub mnuFee_Ratio_Click(sender As System.Object, e As System.EventArgs) Handles mnuFee_Ratio.Click
       
        frm_Ratio.Tag = 301
        PopDialog(frm_Ratio)
    End Sub

    Private Sub mnuFee_Owner_Click(sender As System.Object, e As System.EventArgs) Handles mnuFee_Owner.Click
        
        frm_Fee_Owner.Tag = 302
        AddForm(frm_Fee_Owner)
    End Sub

    Private Sub mnuFee_Company_Click(sender As System.Object, e As System.EventArgs) Handles mnuFee_Company.Click
        frm_Fee_Company.Tag = 303
        AddForm(frm_Fee_Company)
    End Sub

    Private Sub mnuFee_OwnerCar_Click(sender As System.Object, e As System.EventArgs) Handles mnuFee_OwnerCar.Click
        
        frm_Fee_CarStatic.Tag = 304
        AddForm(frm_Fee_CarStatic)
    End Sub

  
    ''' <summary>
    ''' Closes the default instance, then embeds a fresh frm_Devices. The id written to its Tag
    ''' decides which rights entry applies, so both this handler and the next one use the same form
    ''' class under different ids.
    ''' </summary>
    Private Sub mmfrm_devices_Click(sender As System.Object, e As System.EventArgs) Handles mmfrm_devices.Click
        frm_Devices.Close()
        Dim frm As frm_Devices = New frm_Devices()
        frm.Tag = 801
        AddForm(frm)
    End Sub
    Private Sub mmfrm_devicesWB_Click(sender As System.Object, e As System.EventArgs) Handles mmfrm_devicesWB.Click
        frm_Devices.Close()
        Dim frm As frm_Devices = New frm_Devices()
        frm.Tag = 802
        AddForm(frm)
    End Sub
    ''' <summary>
    ''' Same as the device handlers, but for frm_DevicesWB, with ids 803 and 804.
    ''' </summary>
    Private Sub mmGuanggao_Click(sender As System.Object, e As System.EventArgs) Handles mmGuanggao.Click
        frm_DevicesWB.Close()
        Dim frm As frm_DevicesWB = New frm_DevicesWB()
        frm.Tag = 803
        AddForm(frm)
    End Sub
    Private Sub mmGuanggaoWB_Click(sender As System.Object, e As System.EventArgs) Handles mmGuanggaoWB.Click
        frm_DevicesWB.Close()
        Dim frm As frm_DevicesWB = New frm_DevicesWB()
        frm.Tag = 804
        AddForm(frm)
    End Sub
    ''' <summary>
    ''' A new instance is made on each click, so the dialog always opens empty.
    ''' </summary>
    Private Sub mnuVisitor_SignIn_Click(sender As System.Object, e As System.EventArgs) Handles mnuVisitor_SignIn.Click
        Dim frm = New frm_Visitor_Add
        frm.Tag = 501
        Me.PopDialog(frm)
    End Sub

    ''' <summary>
    ''' The search dialog must return OK before the edit form opens; its SelectedRow fills a
    ''' frm_Visitor_Add in edit mode (IsAdd False) before the rights check and the modal display.
    ''' </summary>
    Private Sub mnuVisitor_SignOut_Click(sender As System.Object, e As System.EventArgs) Handles mnuVisitor_SignOut.Click
        Try
            If frm_Visitor_Find.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub


            Dim frm = New frm_Visitor_Add() With {.IsAdd = False}
            frm.SetValue(frm_Visitor_Find.SelectedRow)
            frm.Tag = 502
            Me.PopDialog(frm)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        
    End Sub

    Private Sub mnuVisitor_Log_Click(sender As System.Object, e As System.EventArgs) Handles mnuVisitor_Log.Click
        frm_Visitor_InOutLog.Tag = 503
        Me.AddForm(frm_Visitor_InOutLog)
    End Sub

    ''' <summary>
    ''' Report handlers build a new instance each time and pass an integer or enum to the
    ''' constructor. One report class therefore serves several menus, each with its own Tag id.
    ''' </summary>
    Private Sub mnuReportBasic_House_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportBasic_House.Click
        Dim frm = New frmReportBasic_House(0)
        frm.Tag = 701
        AddForm(frm)
    End Sub

    Private Sub mnuReportBasic_Company_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportBasic_Company.Click
        Dim frm = New frmReportBasic_House(1)
        frm.Tag = 702
        AddForm(frm)
    End Sub

    Private Sub mnuReportBasic_CarPlace_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportBasic_CarPlace.Click
        frmReportBasic_CarPlace.Tag = 703
        AddForm(frmReportBasic_CarPlace)
    End Sub

    Private Sub mnuReportBasic_Owner_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportBasic_Owner.Click
        ' frmReportBasic_Owner takes arguments 0 to 4 across these handlers, with ids 704 to 707
        ' and 709.
        Dim frm = New frmReportBasic_Owner(0)
        frm.Tag = 704
        AddForm(frm)
    End Sub

    Private Sub mnuReportBasic_Car_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportBasic_Car.Click
        Dim frm = New frmReportBasic_Owner(1)
        frm.Tag = 705
        AddForm(frm)
    End Sub

    Private Sub mnuReportBasic_Employee_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportBasic_Employee.Click
        Dim frm = New frmReportBasic_Owner(2)
        frm.Tag = 706
        AddForm(frm)
    End Sub

    Private Sub mnuReportCar_Accession_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportCar_Accession.Click
        Dim frm = New frmReportBasic_Owner(3)
        frm.Tag = 707
        AddForm(frm)
    End Sub

    Private Sub mnuReportCar_Log_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportCar_Log.Click
        ' frmReportCar_Log is built with 0 here and with 1 under mnuReportAccession_UserLog, each
        ' with its own id.
        Dim frm = New frmReportCar_Log(0)
        frm.Tag = 708
        AddForm(frm)
    End Sub

    Private Sub mnuReportAccession_UserAccession_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportAccession_UserAccession.Click
        Dim frm = New frmReportBasic_Owner(4)
        frm.Tag = 709
        AddForm(frm)
    End Sub

    Private Sub mnuReportAccession_UserLog_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportAccession_UserLog.Click
        Dim frm = New frmReportCar_Log(1)
        frm.Tag = 710
        AddForm(frm)
    End Sub
    Private Sub mnuReportDoor_Access_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportDoor_UserAccess.Click
        ' Picks the door type through the Para.TypeOfDoor enum rather than an integer; the car
        ' variant below uses CarWay and id 712.
        Dim frm = New frmReportDoor_Access(Para.TypeOfDoor.UserWay)
        frm.Tag = 711
        AddForm(frm)
    End Sub
    Private Sub mnuReportDoor_CarAccess_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportDoor_CarAccess.Click
        Dim frm = New frmReportDoor_Access(Para.TypeOfDoor.CarWay)
        frm.Tag = 712
        AddForm(frm)
    End Sub
    Private Sub mnuReportFee_Owner_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportFee_Owner.Click
        Dim frm = New frmReportFee_Owner(0)
        frm.Tag = 713
        AddForm(frm)
    End Sub

    Private Sub mnuReportFee_Car_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportFee_Car.Click
        Dim frm = New frmReportFee_Owner(1)
        frm.Tag = 714
        AddForm(frm)
    End Sub

    Private Sub mnuReportFee_TempCar_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportFee_TempCar.Click
        frmReportFee_TempCar.Tag = 715
        AddForm(frmReportFee_TempCar)
    End Sub

    Private Sub mnuReportFee_Sum_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportFee_Sum.Click
        frmReportFee_Sum.Tag = 716
        AddForm(frmReportFee_Sum)
    End Sub

    Private Sub mnuReportLog_SMS_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportLog_SMS.Click
        ' One log form class is used for both log types of SMSLog, and the next handler passes
        ' Email.
        Dim frm = New frm_SMSLog(DBData.SMSLog.TypeOfLog.SMS)
        frm.Tag = 717
        AddForm(frm)
    End Sub

    Private Sub mnuReportLog_Email_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportLog_Email.Click
        Dim frm = New frm_SMSLog(DBData.SMSLog.TypeOfLog.Email)
        frm.Tag = 718
        AddForm(frm)
    End Sub

    Private Sub mnuReportLog_SystemLog_Click(sender As System.Object, e As System.EventArgs) Handles mnuReportLog_SystemLog.Click
        frm_SystemLog.Tag = 719
        AddForm(frm_SystemLog)
    End Sub

    Private Sub mnuMonitor_Image_Click(sender As System.Object, e As System.EventArgs) Handles mnuMonitor_Image.Click
        frm_Monitor_Door.Tag = 401
        AddForm(frm_Monitor_Door)
    End Sub

    Private Sub mnuMonitor_Map_Click(sender As System.Object, e As System.EventArgs) Handles mnuMonitor_Map.Click
        frm_Monitor_Map.Tag = 402
        AddForm(frm_Monitor_Map)
    End Sub

    Private Sub mnuMonitor_Text_Click(sender As System.Object, e As System.EventArgs) Handles mnuMonitor_Text.Click
        frm_Monitor_Text.Tag = 403
        AddForm(frm_Monitor_Text)
    End Sub

    Private Sub mnuMonitor_Data_Click(sender As System.Object, e As System.EventArgs) Handles mnuMonitor_Data.Click
        frm_ControlCenter.Tag = 404
        AddForm(frm_ControlCenter)
    End Sub

    ''' <summary>
    ''' The lift and visitor menus reached from these handlers can be hidden during load by their
    ''' option flags, but the handlers themselves do no option check.
    ''' </summary>
    Private Sub mnuLift_Person_Click(sender As System.Object, e As System.EventArgs) Handles mnuLift_Person.Click
        frm_PersonLift.Tag = 601
        AddForm(frm_PersonLift)
    End Sub

    ''' <summary>
    ''' The system menu handlers use ids 101 to 113. Configuration forms open modally through
    ''' PopDialog, while the lists, terminal and upload pages are embedded through AddForm.
    ''' </summary>
    Private Sub mnuSys_Terminal_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_Terminal.Click
        frm_TerminalAndDoor.Tag = 101
        AddForm(frm_TerminalAndDoor)
    End Sub

    Private Sub mnuSys_Door_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_Door.Click
        frm_Monitor_Door_Setting.Tag = 102
        PopDialog(frm_Monitor_Door_Setting)
    End Sub

    Private Sub mnuSys_CapImage_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_CapImage.Click
        frm_CapImageSetting.Tag = 103
        PopDialog(frm_CapImageSetting)
    End Sub

    Private Sub mnuSys_SMS_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_SMS.Click
        frm_SMS.Tag = 104
        PopDialog(frm_SMS)
    End Sub

    Private Sub mnuSys_Mail_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_Mail.Click
        frm_Email.Tag = 105
        PopDialog(frm_Email)
    End Sub

    Private Sub mnuSys_Parameter_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_Parameter.Click
        frm_SysPara.Tag = 106
        PopDialog(frm_SysPara)
    End Sub

    Private Sub mnuSys_Users_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_Users.Click
        frm_Users.Tag = 107
        AddForm(frm_Users)
    End Sub

    Private Sub mnuSys_Roles_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_Roles.Click
        frm_Roles.Tag = 108
        AddForm(frm_Roles)
    End Sub

    Private Sub mnuSys_Database_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_Database.Click
        frm_DatabaseConnection.Tag = 109
        PopDialog(frm_DatabaseConnection)
    End Sub

    Private Sub mnuSys_Sync_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_Sync.Click
        frm_Sync.Tag = 110
        PopDialog(frm_Sync)
    End Sub


    Private Sub mnuSys_Option_Click(sender As System.Object, e As System.EventArgs) Handles mnuSys_Option.Click
        frm_Option.Tag = 111
        PopDialog(frm_Option)
    End Sub

    Private Sub mnuInfo_PersonUpload_Click(sender As System.Object, e As System.EventArgs) Handles mnuInfo_PersonUpload.Click
        ' Both upload menus share frm_OwnerBatchUpload, told apart by the constructor argument: 4
        ' here, 3 for cars.
        Dim frm = New frm_OwnerBatchUpload(4)
        frm.Tag = 112
        AddForm(frm)
    End Sub

    Private Sub mnuInfo_CarUpload_Click(sender As System.Object, e As System.EventArgs) Handles mnuInfo_CarUpload.Click
        Dim frm = New frm_OwnerBatchUpload(3)
        frm.Tag = 113
        AddForm(frm)
    End Sub


    ''' <summary>
    ''' No Tag is set, so the rights check is skipped unless the form already carries one.
    ''' </summary>
    Private Sub mnuHelpAbout_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelpAbout.Click
        PopDialog(frm_About)
    End Sub


    Private Sub mnuHelpSendRegApply_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelpSendRegApply.Click
        ' Offers the registration request only while Law reports a trial; otherwise it shows a
        ' message and returns.
        If Law.IsInTrial = False Then
            MessageBox.Show("软件已注册。谢谢使用!")
            Exit Sub
        End If
        PopDialog(frm_SendRegApply)
    End Sub

    Private Sub mnuHelpReg_Click(sender As System.Object, e As System.EventArgs) Handles mnuHelpReg.Click
        If Law.IsInTrial = False Then
            MessageBox.Show("软件已注册。谢谢使用!")
            Exit Sub
        End If
        ' RefreshRegInfo runs after the modal dialog closes, so the label and timer follow
        ' whatever trial state Law reports afterwards.
        PopDialog(frm_Reg)
        Me.RefreshRegInfo()
    End Sub


    ''' <summary>
    ''' Fires hourly only while in trial, because RefreshRegInfo disables the timer otherwise.
    ''' </summary>
    Private Sub Timer_Reg_Tick(sender As System.Object, e As System.EventArgs) Handles Timer_Reg.Tick
        Me.RefreshRegInfo()
    End Sub

    ''' <summary>
    ''' Asks for a .bak path and hands it to DBFactory.BackupDatabase on a newly opened connection.
    ''' The Using blocks dispose the command and connection even when the backup throws, and the
    ''' completion message appears only on success.
    ''' </summary>
    Private Sub mmmBackupDatabase_Click(sender As System.Object, e As System.EventArgs) Handles mmmBackupDatabase.Click
        Dim sfd As New SaveFileDialog()
        sfd.Filter = "数据库备份文件(*.bak)|*.bak"
        If sfd.ShowDialog() = DialogResult.OK Then
            Dim filename As String = sfd.FileName
            Try
                Using dbconn = DBFactory.CreateConnection
                    dbconn.Open()
                    Using dbCmd = dbconn.CreateCommand
                        DBFactory.BackupDatabase(filename, dbCmd)
                    End Using
                End Using
                MessageBox.Show("备份已完成")
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' These handlers set no Tag, so AddForm applies a rights check only if the form already has
    ''' one.
    ''' </summary>
    Private Sub 业主注册申请ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles 业主注册申请ToolStripMenuItem1.Click
        AddForm(frm_Ownerreg)
    End Sub

    Private Sub 访客申请ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 访客申请ToolStripMenuItem.Click
        AddForm(frm_fangke)
    End Sub

    Private Sub 账单及缴费ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles 账单及缴费ToolStripMenuItem1.Click
        AddForm(frm_zhangdan)
    End Sub

    Private Sub 报修ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles 报修ToolStripMenuItem1.Click
        AddForm(frm_baoxiu)
    End Sub

    Private Sub 物业资讯发布ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 物业资讯发布ToolStripMenuItem.Click
        AddForm(frm_zixun)
    End Sub

    Private Sub 微信功能ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 微信功能ToolStripMenuItem.Click
        ' Opened modeless with Show, so the main window stays usable and several copies can be
        ' open at once.
        Dim frmwxsetting As New frm_wxsetting
        frmwxsetting.Show()

    End Sub

    ''' <summary>
    ''' Application.Exit closes the remaining forms, including modeless ones opened with Show, and
    ''' ends the message loop.
    ''' </summary>
    Private Sub MainForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub

    Private Sub 微信功能申请注册ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 微信功能申请注册ToolStripMenuItem.Click
        Dim frmweixinreg As New frm_weixinreg
        frmweixinreg.Show()
    End Sub

    ''' <summary>
    ''' Shows the given status text and enables the first item under ToolStripMenuItem1 only when
    ''' the text exactly matches the stopped message compared here. Any other text, including an
    ''' empty one, disables that item.
    ''' </summary>
    Public Sub weixin(ByVal status As String)
        ToolStripStatusLabel1.Text = status
        If status = "微信服务已停止" Then
            ToolStripMenuItem1.DropDownItems(0).Enabled = True
        Else
            ToolStripMenuItem1.DropDownItems(0).Enabled = False

        End If

    End Sub


End Class
