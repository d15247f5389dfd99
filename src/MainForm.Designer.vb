<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo_HouseAndOwner = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo_Company = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo_Car = New System.Windows.Forms.ToolStripMenuItem()
        Me.停车场管理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.parkquanxian = New System.Windows.Forms.ToolStripMenuItem()
        Me.parkyingjian = New System.Windows.Forms.ToolStripMenuItem()
        Me.parkshuju = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFee = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFee_Ratio = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFee_Owner = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFee_Company = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFee_OwnerCar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmDeviceInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmfrm_devices = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmfrm_devicesWB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmGuanggao = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmGuanggaoWB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_Door = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitor_Image = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitor_Map = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitor_Text = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMonitor_Data = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitor_SignIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitor_SignOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVisitor_Log = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLift = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLift_Person = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportBasic = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportBasic_House = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportBasic_Company = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuReportBasic_CarPlace = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuReportBasic_Owner = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportBasic_Car = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportBasic_Employee = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportCar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportCar_Accession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportCar_Log = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportAccession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportAccession_UserAccession = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportAccession_UserLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mminout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportDoor_UserAccess = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportDoor_CarAccess = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportFee = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportFee_Owner = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportFee_Car = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportFee_TempCar = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportFee_Sum = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportLog_SMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportLog_Email = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportLog_SystemLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.微信功能ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.业主注册申请ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.访客申请ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.账单及缴费ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.报修ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.物业资讯发布ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.微信功能申请注册ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_Option = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_Parameter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmUserandparm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_Roles = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_Users = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_Database = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_Terminal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_CapImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo_PersonUpload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_Sync = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInfo_CarUpload = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmmsgemail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_SMS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSys_Mail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mmmBackupDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpHomePage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpSendRegApply = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblRegInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Timer_Reg = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInfo, Me.mnuFee, Me.mmDeviceInfo, Me.mnuMonitor, Me.mnuVisitor, Me.mnuLift, Me.mnuReport, Me.停车场管理ToolStripMenuItem, Me.mnuSys, Me.ToolStripMenuItem1, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(718, 25)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuInfo
        '
        Me.mnuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInfo_HouseAndOwner, Me.mnuInfo_Company, Me.mnuInfo_Car})
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(68, 21)
        Me.mnuInfo.Text = "物业信息"
        '
        'mnuInfo_HouseAndOwner
        '
        Me.mnuInfo_HouseAndOwner.Name = "mnuInfo_HouseAndOwner"
        Me.mnuInfo_HouseAndOwner.Size = New System.Drawing.Size(196, 22)
        Me.mnuInfo_HouseAndOwner.Text = "住宅及住户信息"
        '
        'mnuInfo_Company
        '
        Me.mnuInfo_Company.Name = "mnuInfo_Company"
        Me.mnuInfo_Company.Size = New System.Drawing.Size(196, 22)
        Me.mnuInfo_Company.Text = "商铺、公司及员工信息"
        '
        'mnuInfo_Car
        '
        Me.mnuInfo_Car.Name = "mnuInfo_Car"
        Me.mnuInfo_Car.Size = New System.Drawing.Size(196, 22)
        Me.mnuInfo_Car.Text = "车位信息"
        '
        '停车场管理ToolStripMenuItem
        '
        Me.停车场管理ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.parkquanxian, Me.parkyingjian, Me.parkshuju})
        Me.停车场管理ToolStripMenuItem.Name = "停车场管理ToolStripMenuItem"
        Me.停车场管理ToolStripMenuItem.Size = New System.Drawing.Size(80, 21)
        Me.停车场管理ToolStripMenuItem.Text = "停车场管理"
        '
        'parkquanxian
        '
        Me.parkquanxian.Name = "parkquanxian"
        Me.parkquanxian.Size = New System.Drawing.Size(152, 22)
        Me.parkquanxian.Text = "权限管理"
        '
        'parkyingjian
        '
        Me.parkyingjian.Name = "parkyingjian"
        Me.parkyingjian.Size = New System.Drawing.Size(152, 22)
        Me.parkyingjian.Text = "硬件管理"
        '
        'parkshuju
        '
        Me.parkshuju.Name = "parkshuju"
        Me.parkshuju.Size = New System.Drawing.Size(152, 22)
        Me.parkshuju.Text = "数据下发"
        '
        'mnuFee
        '
        Me.mnuFee.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFee_Ratio, Me.ToolStripSeparator5, Me.mnuFee_Owner, Me.mnuFee_Company, Me.ToolStripSeparator1, Me.mnuFee_OwnerCar})
        Me.mnuFee.Name = "mnuFee"
        Me.mnuFee.Size = New System.Drawing.Size(68, 21)
        Me.mnuFee.Text = "充值缴费"
        '
        'mnuFee_Ratio
        '
        Me.mnuFee_Ratio.Name = "mnuFee_Ratio"
        Me.mnuFee_Ratio.Size = New System.Drawing.Size(148, 22)
        Me.mnuFee_Ratio.Text = "费率设置"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(145, 6)
        '
        'mnuFee_Owner
        '
        Me.mnuFee_Owner.Name = "mnuFee_Owner"
        Me.mnuFee_Owner.Size = New System.Drawing.Size(148, 22)
        Me.mnuFee_Owner.Text = "住宅物业缴费"
        '
        'mnuFee_Company
        '
        Me.mnuFee_Company.Name = "mnuFee_Company"
        Me.mnuFee_Company.Size = New System.Drawing.Size(148, 22)
        Me.mnuFee_Company.Text = "商铺物业缴费"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(145, 6)
        '
        'mnuFee_OwnerCar
        '
        Me.mnuFee_OwnerCar.Name = "mnuFee_OwnerCar"
        Me.mnuFee_OwnerCar.Size = New System.Drawing.Size(148, 22)
        Me.mnuFee_OwnerCar.Text = "固定车辆缴费"
        '
        'mmDeviceInfo
        '
        Me.mmDeviceInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmfrm_devices, Me.mmfrm_devicesWB, Me.mmGuanggao, Me.mmGuanggaoWB})
        Me.mmDeviceInfo.Name = "mmDeviceInfo"
        Me.mmDeviceInfo.Size = New System.Drawing.Size(68, 21)
        Me.mmDeviceInfo.Text = "设备设施"
        '
        'mmfrm_devices
        '
        Me.mmfrm_devices.Name = "mmfrm_devices"
        Me.mmfrm_devices.Size = New System.Drawing.Size(148, 22)
        Me.mmfrm_devices.Text = "物品设施登记"
        '
        'mmfrm_devicesWB
        '
        Me.mmfrm_devicesWB.Name = "mmfrm_devicesWB"
        Me.mmfrm_devicesWB.Size = New System.Drawing.Size(148, 22)
        Me.mmfrm_devicesWB.Text = "维保记录登记"
        '
        'mmGuanggao
        '
        Me.mmGuanggao.Name = "mmGuanggao"
        Me.mmGuanggao.Size = New System.Drawing.Size(148, 22)
        Me.mmGuanggao.Text = "广告位信息"
        '
        'mmGuanggaoWB
        '
        Me.mmGuanggaoWB.Name = "mmGuanggaoWB"
        Me.mmGuanggaoWB.Size = New System.Drawing.Size(148, 22)
        Me.mmGuanggaoWB.Text = "广告投放信息"
        '
        'mnuMonitor
        '
        Me.mnuMonitor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSys_Door, Me.mnuMonitor_Image, Me.mnuMonitor_Map, Me.mnuMonitor_Text, Me.mnuMonitor_Data})
        Me.mnuMonitor.Name = "mnuMonitor"
        Me.mnuMonitor.Size = New System.Drawing.Size(68, 21)
        Me.mnuMonitor.Text = "实时监控"
        '
        'mnuSys_Door
        '
        Me.mnuSys_Door.Name = "mnuSys_Door"
        Me.mnuSys_Door.Size = New System.Drawing.Size(148, 22)
        Me.mnuSys_Door.Text = "门岗设置"
        '
        'mnuMonitor_Image
        '
        Me.mnuMonitor_Image.Name = "mnuMonitor_Image"
        Me.mnuMonitor_Image.Size = New System.Drawing.Size(148, 22)
        Me.mnuMonitor_Image.Text = "门岗监控"
        '
        'mnuMonitor_Map
        '
        Me.mnuMonitor_Map.Name = "mnuMonitor_Map"
        Me.mnuMonitor_Map.Size = New System.Drawing.Size(148, 22)
        Me.mnuMonitor_Map.Text = "电子地图监控"
        '
        'mnuMonitor_Text
        '
        Me.mnuMonitor_Text.Name = "mnuMonitor_Text"
        Me.mnuMonitor_Text.Size = New System.Drawing.Size(148, 22)
        Me.mnuMonitor_Text.Text = "实时文字监控"
        '
        'mnuMonitor_Data
        '
        Me.mnuMonitor_Data.Name = "mnuMonitor_Data"
        Me.mnuMonitor_Data.Size = New System.Drawing.Size(148, 22)
        Me.mnuMonitor_Data.Text = "数据管理"
        '
        'mnuVisitor
        '
        Me.mnuVisitor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVisitor_SignIn, Me.mnuVisitor_SignOut, Me.mnuVisitor_Log})
        Me.mnuVisitor.Name = "mnuVisitor"
        Me.mnuVisitor.Size = New System.Drawing.Size(68, 21)
        Me.mnuVisitor.Text = "访客管理"
        '
        'mnuVisitor_SignIn
        '
        Me.mnuVisitor_SignIn.Name = "mnuVisitor_SignIn"
        Me.mnuVisitor_SignIn.Size = New System.Drawing.Size(148, 22)
        Me.mnuVisitor_SignIn.Text = "访客登记"
        '
        'mnuVisitor_SignOut
        '
        Me.mnuVisitor_SignOut.Name = "mnuVisitor_SignOut"
        Me.mnuVisitor_SignOut.Size = New System.Drawing.Size(148, 22)
        Me.mnuVisitor_SignOut.Text = "访客离开"
        '
        'mnuVisitor_Log
        '
        Me.mnuVisitor_Log.Name = "mnuVisitor_Log"
        Me.mnuVisitor_Log.Size = New System.Drawing.Size(148, 22)
        Me.mnuVisitor_Log.Text = "访客记录查询"
        '
        'mnuLift
        '
        Me.mnuLift.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLift_Person})
        Me.mnuLift.Name = "mnuLift"
        Me.mnuLift.Size = New System.Drawing.Size(68, 21)
        Me.mnuLift.Text = "电梯管理"
        '
        'mnuLift_Person
        '
        Me.mnuLift_Person.Name = "mnuLift_Person"
        Me.mnuLift_Person.Size = New System.Drawing.Size(124, 22)
        Me.mnuLift_Person.Text = "离线梯控"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportBasic, Me.mnuReportCar, Me.mnuReportAccession, Me.mminout, Me.mnuReportFee, Me.mnuReportLog})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(44, 21)
        Me.mnuReport.Text = "报表"
        '
        'mnuReportBasic
        '
        Me.mnuReportBasic.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportBasic_House, Me.mnuReportBasic_Company, Me.ToolStripSeparator2, Me.mnuReportBasic_CarPlace, Me.ToolStripSeparator3, Me.mnuReportBasic_Owner, Me.mnuReportBasic_Car, Me.mnuReportBasic_Employee})
        Me.mnuReportBasic.Name = "mnuReportBasic"
        Me.mnuReportBasic.Size = New System.Drawing.Size(124, 22)
        Me.mnuReportBasic.Text = "基本信息"
        '
        'mnuReportBasic_House
        '
        Me.mnuReportBasic_House.Name = "mnuReportBasic_House"
        Me.mnuReportBasic_House.Size = New System.Drawing.Size(136, 22)
        Me.mnuReportBasic_House.Text = "住宅信息表"
        '
        'mnuReportBasic_Company
        '
        Me.mnuReportBasic_Company.Name = "mnuReportBasic_Company"
        Me.mnuReportBasic_Company.Size = New System.Drawing.Size(136, 22)
        Me.mnuReportBasic_Company.Text = "商铺信息表"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(133, 6)
        '
        'mnuReportBasic_CarPlace
        '
        Me.mnuReportBasic_CarPlace.Name = "mnuReportBasic_CarPlace"
        Me.mnuReportBasic_CarPlace.Size = New System.Drawing.Size(136, 22)
        Me.mnuReportBasic_CarPlace.Text = "车位信息表"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(133, 6)
        '
        'mnuReportBasic_Owner
        '
        Me.mnuReportBasic_Owner.Name = "mnuReportBasic_Owner"
        Me.mnuReportBasic_Owner.Size = New System.Drawing.Size(136, 22)
        Me.mnuReportBasic_Owner.Text = "住户信息表"
        '
        'mnuReportBasic_Car
        '
        Me.mnuReportBasic_Car.Name = "mnuReportBasic_Car"
        Me.mnuReportBasic_Car.Size = New System.Drawing.Size(136, 22)
        Me.mnuReportBasic_Car.Text = "车辆信息表"
        '
        'mnuReportBasic_Employee
        '
        Me.mnuReportBasic_Employee.Name = "mnuReportBasic_Employee"
        Me.mnuReportBasic_Employee.Size = New System.Drawing.Size(136, 22)
        Me.mnuReportBasic_Employee.Text = "商户信息表"
        '
        'mnuReportCar
        '
        Me.mnuReportCar.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportCar_Accession, Me.mnuReportCar_Log})
        Me.mnuReportCar.Name = "mnuReportCar"
        Me.mnuReportCar.Size = New System.Drawing.Size(124, 22)
        Me.mnuReportCar.Text = "车辆管理"
        '
        'mnuReportCar_Accession
        '
        Me.mnuReportCar_Accession.Name = "mnuReportCar_Accession"
        Me.mnuReportCar_Accession.Size = New System.Drawing.Size(160, 22)
        Me.mnuReportCar_Accession.Text = "车辆通行权限表"
        '
        'mnuReportCar_Log
        '
        Me.mnuReportCar_Log.Name = "mnuReportCar_Log"
        Me.mnuReportCar_Log.Size = New System.Drawing.Size(160, 22)
        Me.mnuReportCar_Log.Text = "车辆进出记录表"
        '
        'mnuReportAccession
        '
        Me.mnuReportAccession.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportAccession_UserAccession, Me.mnuReportAccession_UserLog})
        Me.mnuReportAccession.Name = "mnuReportAccession"
        Me.mnuReportAccession.Size = New System.Drawing.Size(124, 22)
        Me.mnuReportAccession.Text = "门禁管理"
        '
        'mnuReportAccession_UserAccession
        '
        Me.mnuReportAccession_UserAccession.Name = "mnuReportAccession_UserAccession"
        Me.mnuReportAccession_UserAccession.Size = New System.Drawing.Size(160, 22)
        Me.mnuReportAccession_UserAccession.Text = "人员通行权限表"
        '
        'mnuReportAccession_UserLog
        '
        Me.mnuReportAccession_UserLog.Name = "mnuReportAccession_UserLog"
        Me.mnuReportAccession_UserLog.Size = New System.Drawing.Size(160, 22)
        Me.mnuReportAccession_UserLog.Text = "人员进出记录表"
        '
        'mminout
        '
        Me.mminout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportDoor_UserAccess, Me.mnuReportDoor_CarAccess})
        Me.mminout.Name = "mminout"
        Me.mminout.Size = New System.Drawing.Size(124, 22)
        Me.mminout.Text = "通道权限"
        '
        'mnuReportDoor_UserAccess
        '
        Me.mnuReportDoor_UserAccess.Name = "mnuReportDoor_UserAccess"
        Me.mnuReportDoor_UserAccess.Size = New System.Drawing.Size(172, 22)
        Me.mnuReportDoor_UserAccess.Text = "人行通道权限报表"
        '
        'mnuReportDoor_CarAccess
        '
        Me.mnuReportDoor_CarAccess.Name = "mnuReportDoor_CarAccess"
        Me.mnuReportDoor_CarAccess.Size = New System.Drawing.Size(172, 22)
        Me.mnuReportDoor_CarAccess.Text = "车行通道权限报表"
        '
        'mnuReportFee
        '
        Me.mnuReportFee.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportFee_Owner, Me.mnuReportFee_Car, Me.mnuReportFee_TempCar, Me.mnuReportFee_Sum})
        Me.mnuReportFee.Name = "mnuReportFee"
        Me.mnuReportFee.Size = New System.Drawing.Size(124, 22)
        Me.mnuReportFee.Text = "缴费"
        '
        'mnuReportFee_Owner
        '
        Me.mnuReportFee_Owner.Name = "mnuReportFee_Owner"
        Me.mnuReportFee_Owner.Size = New System.Drawing.Size(184, 22)
        Me.mnuReportFee_Owner.Text = "物业缴费明细表"
        '
        'mnuReportFee_Car
        '
        Me.mnuReportFee_Car.Name = "mnuReportFee_Car"
        Me.mnuReportFee_Car.Size = New System.Drawing.Size(184, 22)
        Me.mnuReportFee_Car.Text = "停车缴费明细表"
        '
        'mnuReportFee_TempCar
        '
        Me.mnuReportFee_TempCar.Name = "mnuReportFee_TempCar"
        Me.mnuReportFee_TempCar.Size = New System.Drawing.Size(184, 22)
        Me.mnuReportFee_TempCar.Text = "临时停车收费明细表"
        '
        'mnuReportFee_Sum
        '
        Me.mnuReportFee_Sum.Name = "mnuReportFee_Sum"
        Me.mnuReportFee_Sum.Size = New System.Drawing.Size(184, 22)
        Me.mnuReportFee_Sum.Text = "收费汇总表"
        '
        'mnuReportLog
        '
        Me.mnuReportLog.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportLog_SMS, Me.mnuReportLog_Email, Me.mnuReportLog_SystemLog})
        Me.mnuReportLog.Name = "mnuReportLog"
        Me.mnuReportLog.Size = New System.Drawing.Size(124, 22)
        Me.mnuReportLog.Text = "信息日志"
        '
        'mnuReportLog_SMS
        '
        Me.mnuReportLog_SMS.Name = "mnuReportLog_SMS"
        Me.mnuReportLog_SMS.Size = New System.Drawing.Size(148, 22)
        Me.mnuReportLog_SMS.Text = "短信发送记录"
        '
        'mnuReportLog_Email
        '
        Me.mnuReportLog_Email.Name = "mnuReportLog_Email"
        Me.mnuReportLog_Email.Size = New System.Drawing.Size(148, 22)
        Me.mnuReportLog_Email.Text = "邮件发送记录"
        '
        'mnuReportLog_SystemLog
        '
        Me.mnuReportLog_SystemLog.Name = "mnuReportLog_SystemLog"
        Me.mnuReportLog_SystemLog.Size = New System.Drawing.Size(148, 22)
        Me.mnuReportLog_SystemLog.Text = "操作日志"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.微信功能ToolStripMenuItem, Me.业主注册申请ToolStripMenuItem1, Me.访客申请ToolStripMenuItem, Me.账单及缴费ToolStripMenuItem1, Me.报修ToolStripMenuItem1, Me.物业资讯发布ToolStripMenuItem, Me.微信功能申请注册ToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(44, 21)
        Me.ToolStripMenuItem1.Text = "微信"
        '
        '微信功能ToolStripMenuItem
        '
        Me.微信功能ToolStripMenuItem.Name = "微信功能ToolStripMenuItem"
        Me.微信功能ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.微信功能ToolStripMenuItem.Text = "启动微信服务"
        '
        '业主注册申请ToolStripMenuItem1
        '
        Me.业主注册申请ToolStripMenuItem1.Name = "业主注册申请ToolStripMenuItem1"
        Me.业主注册申请ToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.业主注册申请ToolStripMenuItem1.Text = "待审核业主申请"
        '
        '访客申请ToolStripMenuItem
        '
        Me.访客申请ToolStripMenuItem.Name = "访客申请ToolStripMenuItem"
        Me.访客申请ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.访客申请ToolStripMenuItem.Text = "访客申请管理"
        '
        '账单及缴费ToolStripMenuItem1
        '
        Me.账单及缴费ToolStripMenuItem1.Name = "账单及缴费ToolStripMenuItem1"
        Me.账单及缴费ToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.账单及缴费ToolStripMenuItem1.Text = "账单及缴费"
        Me.账单及缴费ToolStripMenuItem1.Visible = False
        '
        '报修ToolStripMenuItem1
        '
        Me.报修ToolStripMenuItem1.Name = "报修ToolStripMenuItem1"
        Me.报修ToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.报修ToolStripMenuItem1.Text = "报修管理"
        '
        '物业资讯发布ToolStripMenuItem
        '
        Me.物业资讯发布ToolStripMenuItem.Name = "物业资讯发布ToolStripMenuItem"
        Me.物业资讯发布ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.物业资讯发布ToolStripMenuItem.Text = "物业资讯发布"
        '
        '微信功能申请注册ToolStripMenuItem
        '
        Me.微信功能申请注册ToolStripMenuItem.Name = "微信功能申请注册ToolStripMenuItem"
        Me.微信功能申请注册ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.微信功能申请注册ToolStripMenuItem.Text = "微信功能申请注册"
        '
        'mnuSys
        '
        Me.mnuSys.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSys_Option, Me.mnuSys_Parameter, Me.mmUserandparm, Me.mnuSys_Database, Me.mnuSys_Terminal, Me.mnuSys_CapImage, Me.mnuInfo_PersonUpload, Me.mnuSys_Sync, Me.mnuInfo_CarUpload, Me.mmmsgemail, Me.mmmBackupDatabase})
        Me.mnuSys.Name = "mnuSys"
        Me.mnuSys.Size = New System.Drawing.Size(68, 21)
        Me.mnuSys.Text = "基本设置"
        '
        'mnuSys_Option
        '
        Me.mnuSys_Option.Name = "mnuSys_Option"
        Me.mnuSys_Option.Size = New System.Drawing.Size(160, 22)
        Me.mnuSys_Option.Text = "选项"
        '
        'mnuSys_Parameter
        '
        Me.mnuSys_Parameter.Name = "mnuSys_Parameter"
        Me.mnuSys_Parameter.Size = New System.Drawing.Size(160, 22)
        Me.mnuSys_Parameter.Text = "系统参数"
        '
        'mmUserandparm
        '
        Me.mmUserandparm.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSys_Roles, Me.mnuSys_Users})
        Me.mmUserandparm.Name = "mmUserandparm"
        Me.mmUserandparm.Size = New System.Drawing.Size(160, 22)
        Me.mmUserandparm.Text = "用户角色及权限"
        '
        'mnuSys_Roles
        '
        Me.mnuSys_Roles.Name = "mnuSys_Roles"
        Me.mnuSys_Roles.Size = New System.Drawing.Size(124, 22)
        Me.mnuSys_Roles.Text = "权限管理"
        '
        'mnuSys_Users
        '
        Me.mnuSys_Users.Name = "mnuSys_Users"
        Me.mnuSys_Users.Size = New System.Drawing.Size(124, 22)
        Me.mnuSys_Users.Text = "用户管理"
        '
        'mnuSys_Database
        '
        Me.mnuSys_Database.Name = "mnuSys_Database"
        Me.mnuSys_Database.Size = New System.Drawing.Size(160, 22)
        Me.mnuSys_Database.Text = "数据库设置"
        '
        'mnuSys_Terminal
        '
        Me.mnuSys_Terminal.Name = "mnuSys_Terminal"
        Me.mnuSys_Terminal.Size = New System.Drawing.Size(160, 22)
        Me.mnuSys_Terminal.Text = "控制器及通道"
        '
        'mnuSys_CapImage
        '
        Me.mnuSys_CapImage.Name = "mnuSys_CapImage"
        Me.mnuSys_CapImage.Size = New System.Drawing.Size(160, 22)
        Me.mnuSys_CapImage.Text = "抓拍照片设置"
        '
        'mnuInfo_PersonUpload
        '
        Me.mnuInfo_PersonUpload.Name = "mnuInfo_PersonUpload"
        Me.mnuInfo_PersonUpload.Size = New System.Drawing.Size(160, 22)
        Me.mnuInfo_PersonUpload.Text = "人员批量上传"
        '
        'mnuSys_Sync
        '
        Me.mnuSys_Sync.Name = "mnuSys_Sync"
        Me.mnuSys_Sync.Size = New System.Drawing.Size(160, 22)
        Me.mnuSys_Sync.Text = "同步设置"
        '
        'mnuInfo_CarUpload
        '
        Me.mnuInfo_CarUpload.Name = "mnuInfo_CarUpload"
        Me.mnuInfo_CarUpload.Size = New System.Drawing.Size(160, 22)
        Me.mnuInfo_CarUpload.Text = "车辆披量上传"
        '
        'mmmsgemail
        '
        Me.mmmsgemail.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSys_SMS, Me.mnuSys_Mail})
        Me.mmmsgemail.Name = "mmmsgemail"
        Me.mmmsgemail.Size = New System.Drawing.Size(160, 22)
        Me.mmmsgemail.Text = "邮件、短信"
        '
        'mnuSys_SMS
        '
        Me.mnuSys_SMS.Name = "mnuSys_SMS"
        Me.mnuSys_SMS.Size = New System.Drawing.Size(124, 22)
        Me.mnuSys_SMS.Text = "短信通知"
        '
        'mnuSys_Mail
        '
        Me.mnuSys_Mail.Name = "mnuSys_Mail"
        Me.mnuSys_Mail.Size = New System.Drawing.Size(124, 22)
        Me.mnuSys_Mail.Text = "邮件通知"
        '
        'mmmBackupDatabase
        '
        Me.mmmBackupDatabase.Name = "mmmBackupDatabase"
        Me.mmmBackupDatabase.Size = New System.Drawing.Size(160, 22)
        Me.mmmBackupDatabase.Text = "备份数据库"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpHomePage, Me.mnuHelpSendRegApply, Me.mnuHelpReg, Me.ToolStripSeparator4, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 21)
        Me.mnuHelp.Text = "帮助"
        Me.mnuHelp.Visible = False
        '
        'mnuHelpHomePage
        '
        Me.mnuHelpHomePage.Name = "mnuHelpHomePage"
        Me.mnuHelpHomePage.Size = New System.Drawing.Size(160, 22)
        Me.mnuHelpHomePage.Text = "访问美好家园网"
        Me.mnuHelpHomePage.Visible = False
        '
        'mnuHelpSendRegApply
        '
        Me.mnuHelpSendRegApply.Name = "mnuHelpSendRegApply"
        Me.mnuHelpSendRegApply.Size = New System.Drawing.Size(160, 22)
        Me.mnuHelpSendRegApply.Text = "发送注册申请..."
        Me.mnuHelpSendRegApply.Visible = False
        '
        'mnuHelpReg
        '
        Me.mnuHelpReg.Name = "mnuHelpReg"
        Me.mnuHelpReg.Size = New System.Drawing.Size(160, 22)
        Me.mnuHelpReg.Text = "注册..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(157, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(160, 22)
        Me.mnuHelpAbout.Text = "关于..."
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRegInfo, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 462)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(718, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblRegInfo
        '
        Me.lblRegInfo.Name = "lblRegInfo"
        Me.lblRegInfo.Size = New System.Drawing.Size(56, 17)
        Me.lblRegInfo.Text = "注册信息"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(718, 437)
        Me.SplitContainer1.SplitterDistance = 161
        Me.SplitContainer1.TabIndex = 5
        '
        'Timer_Reg
        '
        Me.Timer_Reg.Interval = 1000
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(718, 484)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.Text = "MainForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents mnuSys As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFee As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonitor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLift As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSys_Terminal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmmsgemail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSys_SMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSys_Mail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSys_Parameter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmUserandparm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInfo_HouseAndOwner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInfo_Company As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInfo_Car As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFee_Owner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFee_OwnerCar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonitor_Image As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonitor_Map As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonitor_Text As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonitor_Data As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitor_SignIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVisitor_Log As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLift_Person As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSys_Users As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSys_Roles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpHomePage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSys_Database As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFee_Company As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuVisitor_SignOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportBasic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportBasic_House As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportBasic_Company As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportBasic_CarPlace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportBasic_Owner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportBasic_Car As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportBasic_Employee As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportCar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportAccession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportFee As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportCar_Accession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportCar_Log As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportAccession_UserAccession As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportAccession_UserLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportFee_Owner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportFee_Car As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportFee_TempCar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportFee_Sum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportLog_SMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportLog_Email As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportLog_SystemLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSys_Option As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents mnuSys_Sync As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpSendRegApply As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpReg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblRegInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer_Reg As System.Windows.Forms.Timer
    Friend WithEvents mnuFee_Ratio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSys_CapImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mminout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportDoor_UserAccess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportDoor_CarAccess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInfo_PersonUpload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInfo_CarUpload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmDeviceInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmfrm_devices As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmfrm_devicesWB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmGuanggao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmGuanggaoWB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSys_Door As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mmmBackupDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 停车场管理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents parkquanxian As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents parkyingjian As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents parkshuju As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 业主注册申请ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 访客申请ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 账单及缴费ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 报修ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 物业资讯发布ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 微信功能ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 微信功能申请注册ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
End Class
