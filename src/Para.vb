' Holds process-wide settings and lookups as shared members, most of them computed on first read
' and cached: the logged-on operator's module permissions, the device download command list, the
' elevator start floor, ground-floor display, and the folder for captured images. It also defines
' the enums and delegates that other forms use, and maps small integer codes to display strings
' for car styles, rent status and card status. Cached values come from DBStore or
' Pool.Func.GetNodeValue. LogonUser must be set before GetAccession is called, because the
' permission table is loaded by its RoleID.
Imports SemacV14.Define
Public Class Para
#Region "内部变量"
    Public Shared LogonUser As DBData.UserEntity = Nothing '当前登录操作员
    Public Shared ReadOnly MaxUserID As UInteger = 95000
    Public Shared ReadOnly MaxFloorNo As Integer = 128
    Private Shared _CapturedImageFolder As String
    Private Shared _UserAccessionTable As DataTable = Nothing
    ''' <summary>
    ''' Per-module permission cache filled by GetAccession; no member here clears it or
    ''' _UserAccessionTable.
    ''' </summary>
    Private Shared _AccessionDic As New System.Collections.Generic.Dictionary(Of Integer, Pool.AppAccession)
#End Region
#Region "公共函数"
    ''' <summary>
    ''' Resolves the permission for a module by checking the cache first. Otherwise it finds the row
    ''' keyed by (RoleID, ModuleID) in the role's permission table and builds an AppAccession from
    ''' its Accession column, or uses the empty instance when no row exists. Either result is
    ''' cached, so a missing module is not searched again.
    ''' </summary>
    Public Shared Function GetAccession(ByVal ModuleID As Integer) As Pool.AppAccession
        If _AccessionDic.ContainsKey(ModuleID) = True Then
            Return _AccessionDic(ModuleID)
        End If

        If IsNothing(_UserAccessionTable) Then
            _UserAccessionTable = DBStore.LoadRolesAccessionByRoleID(LogonUser.RoleID)
            ' Rows.Find needs this composite primary key to match the two-value array below;
            ' without a primary key, Find throws.
            _UserAccessionTable.PrimaryKey = New DataColumn() {_UserAccessionTable.Columns.Item("RoleID"), _UserAccessionTable.Columns.Item("ModuleID")}
        End If
        Dim Row As DataRow = _UserAccessionTable.Rows.Find(New Object() {LogonUser.RoleID, ModuleID})
        Dim Acc As Pool.AppAccession = Nothing

        If Not IsNothing(Row) Then
            Acc = Pool.AppAccession.GetInstance(CType(Row("Accession"), Integer))
        Else
            Acc = Pool.AppAccession.GetEmptyOne
        End If

        If Not _AccessionDic.ContainsKey(ModuleID) Then
            _AccessionDic.Add(ModuleID, Acc)
        End If

        Return Acc
    End Function
    Public Shared IsBuse As Boolean = False '按钮是否在执行
#End Region
#Region "变量定义"
    Public Delegate Sub ExecuteArgzHandler(ByVal Ea As SemacV14.Service.ExecuteArgz)
    Public Delegate Sub EmptyHandler()
#End Region
#Region "常量定义"
    Public Const LastPrice As String = "现价" '交房日期已到，按现价（frm_HouseAndOwner）
    Public Const NoLastPrice As String = "原价"
    Public Enum DepartmentLevel
        Department = 0  '部门为父节点
        Level1 = 1      '一级栏目
        Level2 = 2      '二级
        Level3 = 3      '三级栏目
        Level4 = 4      '四级栏目
        Top = 65535     '最顶端根节点
    End Enum
    Public Enum ModelType
        SemacS1 = 1
        SemacS2 = 2
        SemacS3 = 3
    End Enum

    Public Enum TypeOfDiscount
        None        '无优待
        Months      '按月优待
        Money       '按金额优待
    End Enum
    Public Enum TypeOfFeeStyle
        Monthly = 1 '按月收费
        DirectCash = 2 '月租费
        WaterFee = 3 '水费
        ElectricFee = 4 '电费
        WaterShareFee = 5 '公摊水费
        ElectricShareFee = 6 '公摊电费
        DefineFee = 7 '自定义费用
        ''' <summary>
        ''' The aliases share values with the named members, so for example HouseWater and WaterFee
        ''' both equal 3 and compare equal.
        ''' </summary>
        water = WaterFee : HouseWater = WaterFee
        water2 = WaterShareFee : CommonFeeWater = WaterShareFee
        power2 = ElectricShareFee : CommonFeePower = ElectricShareFee
        other = DefineFee : CommonFeeOthers = DefineFee
    End Enum
    Public Enum TypeOfPerson
        House       '业主有房主
        HouseCar '业主有车主
        Company '公司主
        CompanyCar '公司车主
    End Enum
    Public Enum SysSettingType
        CapturedImageFolder = 1 '抓拍图片的位置
    End Enum
    Public Enum CapturedImageMonitorType
        Text = 0
        CapturedImage = 1
    End Enum
    Public Enum eCAPTURED_IMAGE_MONITOR_TYPE
        realtime = CapturedImageMonitorType.Text
    End Enum
    Public Enum SysParaType
        SysSettings = 0 '系统参数
        TrialInfo = 1 '起始试用
        RegInfo = 2 '注册信息
        CardNo = 3   '卡号
        TerminalMacAddress = 4 '设备物理地址
        EmailNotify = 5
        SMSNotify = 6
        doorState = 7
        DBEType = 8
    End Enum
    Public Enum TypeOfDoor
        UserWay '人行通道
        CarWay  '车行通道
    End Enum
    Public Enum TerminalDisplayType
        None = 0
        '只显示单元电梯
        Elevator = 1
        ExceptElevator = 2
    End Enum
    Public Enum SexType
        None = 0
        Male = 1
        Female = 2
    End Enum
    Public Enum TypeOfCredential
        None = 0
        IDCard = 1 '身份证
        DriverCard = 2 '驾驶证
        LivingCard = 3 '居住证
        Others = 9 '其他
    End Enum
    Public Enum TypeOfDepartment
        Owner = 0 '业主
        Company = 1 '公司
        Car = 2  '车辆
        Terminal = 3  '终端
        Device = 4  '设备
        Guanggao = 5 '广告
    End Enum

#End Region
#Region "下载指令列表"
    Private Shared _DownloadCommandList As List(Of CommandType) = Nothing
    ''' <summary>
    ''' The list is built on first read in a fixed order: group, user, user card, user accession,
    ''' sync, software. The same list instance is returned every time, so a caller that modifies it
    ''' changes it for all callers.
    ''' </summary>
    Public Shared ReadOnly Property DownloadCommandList() As List(Of CommandType)
        Get
            If IsNothing(Para._DownloadCommandList) Then
                _DownloadCommandList = New List(Of CommandType)
                _DownloadCommandList.Add(CommandType.LoadGroup)
                _DownloadCommandList.Add(CommandType.LoadUser)
                _DownloadCommandList.Add(CommandType.LoadUserCard)
                _DownloadCommandList.Add(CommandType.LoadUserAccession)
                _DownloadCommandList.Add(CommandType.Syn)
                _DownloadCommandList.Add(CommandType.Software)
            End If
            Return Para._DownloadCommandList
        End Get
    End Property
#End Region
#Region "起始楼层，涉及B1，0，1，2。-1,0,1,2..."
    ''' <summary>
    ''' Integer.MinValue marks "not loaded yet". The getter fetches the value from DBStore once, and
    ''' the setter overrides the cached value without writing it back.
    ''' </summary>
    Private Shared _StartFloorNumber As Integer = Integer.MinValue
    Public Shared Property StartFloorNumber() As Integer
        Get
            If Para._StartFloorNumber = Integer.MinValue Then
                Para._StartFloorNumber = DBStore.GetElevatorStartFloor()
            End If
            Return Para._StartFloorNumber
        End Get
        Set(ByVal Val As Integer)
            Para._StartFloorNumber = Val
        End Set
    End Property
#End Region
#Region "楼层编号0表示为底楼"
    ''' <summary>
    ''' Tri-state cache: -1 means not read yet, 1 means zero is shown, and 0 means it is not.
    ''' </summary>
    Private Shared _FloorNoDisplayZero As Integer = -1
    Public Shared Property FloorNoDisplayZero() As Boolean
        Get
            If Para._FloorNoDisplayZero = -1 Then
                Dim obj As String = Pool.Func.GetNodeValue("Lift/Option/EnableGroundFloor")
                ' Only the exact string "1" enables this; any other returned value reads as False.
                If obj = "1" Then
                    Para._FloorNoDisplayZero = 1
                Else
                    Para._FloorNoDisplayZero = 0
                End If
            End If
            If Para._FloorNoDisplayZero = 1 Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Val As Boolean)
            If Val = True Then
                Para._FloorNoDisplayZero = 1
            Else
                Para._FloorNoDisplayZero = 0
            End If
        End Set
    End Property
#End Region
#Region "获取监控图片的显示模式"
    Public Shared Function GetCapturedImageMonitorType() As CapturedImageMonitorType
        Dim obj As String = Pool.Func.GetNodeValue("MonitorImage/MonitorType")
        ' Read on every call and not cached. Only "0" gives Text; anything else gives
        ' CapturedImage.
        If obj = "0" Then
            Return CapturedImageMonitorType.Text
        Else
            Return CapturedImageMonitorType.CapturedImage
        End If
    End Function
#End Region
#Region "获取分组模式"
    Public Enum GroupMode
        Standard = 0
        Extended = 1
    End Enum
    Public Shared Function GetGroupMode() As GroupMode
        ' Fixed to Extended regardless of any configuration.
        Return GroupMode.Extended
    End Function
#End Region
#Region "访问抓拍图片存放的文件夹"
    ''' <summary>
    ''' Sets the folder from user input. A blank value falls back to the stored system setting, then
    ''' to the application folder. The result always ends with a backslash; for example, "D:\Pics"
    ''' becomes "D:\Pics\".
    ''' </summary>
    Public Shared Sub UpdateCapturedImageFolder(ByVal NewFolder As String)
        _CapturedImageFolder = NewFolder.Trim
        If String.IsNullOrEmpty(_CapturedImageFolder) Then
            _CapturedImageFolder = DBStore.GetSysSettingByPara(SysSettingType.CapturedImageFolder)
            If String.IsNullOrEmpty(_CapturedImageFolder) Then
                _CapturedImageFolder = Application.StartupPath & "\"
            End If
        End If
        ' LastIndexOf returns -1 when there is no backslash, which never equals Length - 1 for a
        ' non-empty string, so a separator is appended.
        If _CapturedImageFolder.LastIndexOf("\") <> (_CapturedImageFolder.Length - 1) Then
            _CapturedImageFolder = _CapturedImageFolder & "\"
        End If
    End Sub
    ''' <summary>
    ''' 访问抓拍图片存放的文件夹，不能使用程序目录，因为会被更新覆盖
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property CapturedImageFolder() As String
        Get
            ' Resolved lazily with the same fallback chain as UpdateCapturedImageFolder. Once set,
            ' the cached value is returned without rereading the setting.
            If String.IsNullOrEmpty(_CapturedImageFolder) Then
                _CapturedImageFolder = DBStore.GetSysSettingByPara(SysSettingType.CapturedImageFolder)
                If String.IsNullOrEmpty(_CapturedImageFolder) Then
                    _CapturedImageFolder = Application.StartupPath & "\"
                End If
                If _CapturedImageFolder.LastIndexOf("\") <> (_CapturedImageFolder.Length - 1) Then
                    _CapturedImageFolder = _CapturedImageFolder & "\"
                End If
            End If
            Return _CapturedImageFolder
        End Get
    End Property
#End Region
#Region "获取硬盘等序列号"
    ''' <summary>
    ''' Despite the name, this builds an identifier by concatenating the first processor's
    ''' ProcessorId with the first disk drive's SerialNumber, both read through WMI. A failure in
    ''' either query is swallowed so the other part can still contribute, and a fixed fallback
    ''' string is returned when both yield nothing.
    ''' </summary>
    Public Shared Function GetDiskSerialNo() As String
        Dim DiskSerialNo As String = String.Empty
        Try
            Dim cpu As New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_Processor")
            For Each m As System.Management.ManagementObject In cpu.Get
                DiskSerialNo = m("ProcessorId").ToString.Trim
                Exit For
            Next
        Catch ex As Exception
        End Try

        Try
            Dim disk As New System.Management.ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive")
            For Each m As System.Management.ManagementObject In disk.Get
                DiskSerialNo = DiskSerialNo & m("SerialNumber").ToString.Trim
                Exit For
            Next
        Catch ex As Exception
        End Try
        If String.IsNullOrEmpty(DiskSerialNo.Trim) Then
            DiskSerialNo = "BIDSIEFLISDFJIEGLSOPWIWIEFNUOWETJAEIFJ"
        Else
            DiskSerialNo = DiskSerialNo.Trim
        End If
        Return DiskSerialNo
    End Function
#End Region
#Region "获取车辆类型"
    ''' <summary>
    ''' Unknown IDs return an empty string rather than throwing.
    ''' </summary>
    Public Shared Function GetCarStyleNameByStyleID(ByVal ID As Integer) As String
        Dim S As String = String.Empty
        Select Case ID
            Case 0
                S = "小型车"
            Case 1
                S = "中型车"
            Case 2
                S = "大型车"
            Case 3
                S = "电动车"
            Case 4
                S = "摩托车"
        End Select
        Return S
    End Function
#End Region
#Region "获取房子租售情况"
    ''' <summary>
    ''' Only 1 maps to the rented label; every other value, including 0 and negatives, gets the
    ''' default label.
    ''' </summary>
    Public Shared Function GetHouseRentStatusString(ByVal I As Integer) As String
        Select Case I
            Case 1
                Return "出租"
            Case Else
                Return "自住"
        End Select
    End Function
#End Region
#Region "获取公司租售情况"
    Public Shared Function GetCompanyRentStatusString(ByVal I As Integer) As String
        Select Case I
            Case 1
                Return "出租"
            Case Else
                Return "自营"
        End Select
    End Function
#End Region
#Region "获取卡启用情况"
    ''' <summary>
    ''' Only 1 means enabled; any other code shows as disabled.
    ''' </summary>
    Public Shared Function GetCardStatusString(ByVal I As Integer) As String
        Select Case I
            Case 1
                Return "启用"
            Case Else
                Return "禁用"
        End Select
    End Function
#End Region

End Class
