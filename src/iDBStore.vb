Imports System
Imports System.Xml
Imports System.Web
Imports System.Drawing
Imports System.Configuration
Imports System.Security.Cryptography

''' <summary>
''' A class implementing this interface must supply every member below, across all regions, because
''' an interface member cannot be left out; the Optional parameters on some loaders only give
''' callers a default argument. Key types differ from member to member: user IDs appear as UInteger,
''' ULong or Integer, and fee-setting IDs as Integer. Callers rely on implicit widening, such as
''' UInteger to ULong, but need an explicit conversion the other way when Option Strict is on.
''' </summary>
Public Interface iDBStore
    ''' <summary>
    ''' Takes no arguments and returns nothing, so whatever it sets up stays inside the implementing
    ''' object and nothing is handed back to the caller.
    ''' </summary>
    Sub ini()   '初始化
    ''' <summary>
    ''' The result is a UInteger, matching IsOwnerUserIDInUsing, which also takes a UInteger. It
    ''' widens implicitly to the ULong UserID parameters of DeleteOwner, GetOwnerFinger1ByUserID and
    ''' the other owner methods. GetVisitorOneAvailableUserID further down is the visitor
    ''' counterpart and differs in taking a card number.
    ''' </summary>
    Function GetOneAvailableUserID() As UInteger      '返回一个可用的UserID

#Region "按房间或者车位收费设置相关（收费单价设置 FeeRatio）"
    '增加一个按房间收费的收费设置 
    Sub AddFeeRatioHouse(ByVal En As DBData.FeeRatio)
    '修改一个按房间收费的收费设置 
    Sub UpdateFeeRatioHouse(ByVal En As DBData.FeeRatio)
    '检查是否存在一个按房间收费的收费设置
    Function IsExistFeeRatioHouse(ByVal ID As Integer) As Boolean
    '加载所有按房间收费的收费设置
    Function LoadFeeRatioHouse() As DataTable
    '删除一个按房间收费的收费设置 
    Sub DeleteFeeRatioHouse(ByVal FID As Integer)

    '增加一个按公司收费的收费设置 
    Sub AddFeeRatioCompany(ByVal En As DBData.FeeRatio)
    '修改一个按公司收费的收费设置 
    Sub UpdateFeeRatioCompany(ByVal En As DBData.FeeRatio)
    '检查是否存在一个按公司收费的收费设置
    Function IsExistFeeRatioCompany(ByVal ID As Integer) As Boolean
    '加载所有按公司收费的收费设置
    Function LoadFeeRatioCompany() As DataTable
    '删除一个按公司收费的收费设置 
    Sub DeleteFeeRatioCompany(ByVal FID As Integer)

    '增加一个按车位收费的收费设置（临时车）
    Sub AddFeeRatioTempCar(ByVal En As DBData.FeeRatioTempCar)
    '修改一个按车位收费的收费设置（临时车） 
    Sub UpdateFeeRatioTempCar(ByVal En As DBData.FeeRatioTempCar)
    '检查是否存在一个按车位收费的收费设置（临时车）
    Function IsExistFeeRatioTempCar(ByVal ID As Integer) As Boolean
    '加载所有按车位收费的收费设置（临时车）
    Function LoadFeeRatioTempCar() As DataTable
    '删除一个按车位收费的收费设置（临时车）
    Sub DeleteFeeRatioTempCar(ByVal FID As Integer)

    '增加一个按车位收费的收费设置（固定车）
    Sub AddFeeRatioCar(ByVal En As DBData.FeeRatioCar)
    '修改一个按车位收费的收费设置（固定车） 
    Sub UpdateFeeRatioCar(ByVal En As DBData.FeeRatioCar)
    '检查是否存在一个按车位收费的收费设置（固定车）
    Function IsExistFeeRatioCar(ByVal ID As Integer) As Boolean
    '加载所有按车位收费的收费设置（固定车）
    Function LoadFeeRatioCar() As DataTable
    '删除一个按车位收费的收费设置（固定车）
    Sub DeleteFeeRatioCar(ByVal FID As Integer)
    '按车位编号获得一个按车位收费的收费设置（固定车）
    Function GetFeeRatioCarByCarPlaceNo(ByVal PlaceNo As String) As DBData.FeeRatioCar
    '按车辆获得一个按车位收费的收费设置 （固定车）
    Function GetFeeRatioCarByCarFid(ByVal Fid As String) As DBData.FeeRatioCar

#End Region

#Region "房产信息（组织结构）相关(业主部门树 CommonDepartment)"
    '增加一个业主部门信息，返回其ID
    Function AddOwnerDepartment(ByVal En As DBData.CommonDepartment) As String
    '修改一个业主部门信息 
    Sub UpdateOwnerDepartment(ByVal En As DBData.CommonDepartment, ByVal OldDep As String)
    '载入所有业主信息 
    Function LoadOwnerDepartment() As DataTable
    '删除一个业主部门信息 
    Sub DeleteOwnerDepartment(ByVal En As DBData.CommonDepartment)

    '增加一个设备部门信息，返回其ID
    Function AddDevicesDepartment(ByVal En As DBData.CommonDepartment) As String
    '修改一个设备部门信息 
    Sub UpdateDevicesDepartment(ByVal En As DBData.CommonDepartment, ByVal OldDep As String)
    '载入所有设备信息 
    Function LoadDevicesDepartment() As DataTable
    '删除一个设备部门信息 
    Sub DeleteDevicesDepartment(ByVal En As DBData.CommonDepartment)
    '增加一个部门信息，返回其ID
    Function AddGuanggaoDepartment(ByVal En As DBData.CommonDepartment) As String
    '修改一个部门信息 
    Sub UpdateGuanggaoDepartment(ByVal En As DBData.CommonDepartment, ByVal OldDep As String)
    '载入所有部门信息 
    Function LoadGuanggaoDepartment() As DataTable
    '删除一个部门信息 
    Sub DeleteGuanggaoDepartment(ByVal En As DBData.CommonDepartment)
    '增加一个公司部门信息，返回其ID
    Function AddCompanyDepartment(ByVal En As DBData.CommonDepartment) As String
    '修改一个公司部门信息 
    Sub UpdateCompanyDepartment(ByVal En As DBData.CommonDepartment, ByVal OldDep As String)
    '载入所有公司部门信息 
    Function LoadCompanyDepartment() As DataTable
    '删除一个公司部门信息 
    Sub DeleteCompanyDepartment(ByVal En As DBData.CommonDepartment)
    '增加一个车位信息，返回其ID
    Function AddCarDepartment(ByVal En As DBData.CommonDepartment) As String
    '修改一个车位信息 
    Sub UpdateCarDepartment(ByVal En As DBData.CommonDepartment, ByVal OldDep As String)
    '载入所有车位信息 
    Function LoadCarDepartment() As DataTable
    '删除一个车位信息 
    Sub DeleteCarDepartment(ByVal En As DBData.CommonDepartment)
    '增加一个终端部门信息，返回其ID
    Function AddTerminalDepartment(ByVal En As DBData.CommonDepartment) As String
    '修改一个终端部门信息 
    Sub UpdateTerminalDepartment(ByVal En As DBData.CommonDepartment, ByVal OldDep As String)
    '载入所有终端部门信息
    Function LoadTerminalDepartment() As DataTable
    ''' <summary>
    ''' Filtered form of LoadTerminalDepartment: it takes a Para.TypeOfDoor value to narrow the
    ''' terminal department rows and returns them in the same DataTable form. A caller that needs
    ''' every terminal department, whatever the door type, uses the unfiltered loader above instead.
    ''' </summary>
    Function LoadTerminalDepartmentByDoorType(ByVal DoorT As Para.TypeOfDoor) As DataTable

    '删除一个终端部门信息 
    Sub DeleteTerminalDepartment(ByVal En As DBData.CommonDepartment)
#End Region

#Region "房产信息（人员）相关 (房产信息 Owner)"
    '增加一个住户信息 
    Sub AddOwner(ByVal En As DBData.Owner)
    '修改一个住户信息 
    Sub UpdateOwner(ByVal En As DBData.Owner, ByVal UpdatePhoto As Boolean)
    '分页载入所有住户信息 
    Function LoadOwnerPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, Optional ByVal Obj As Object = Nothing) As DataTable
    '分页载入所有住户车辆信息
    Function LoadOwnerCarPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, Optional ByVal Obj As Object = Nothing) As DataTable
    '分页载入所有公司员工信息
    Function LoadCompanyEmployeePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
    '分页载入所有公司员工车辆信息
    Function LoadCompanyCarPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
    '载入所有的车辆信息（包含员工/包含固定车的人员）
    Function LoadAllCar(ByVal FindStr As String) As DataTable
    ''' <summary>
    ''' Unpaged counterpart of LoadAllOwnerPage, sitting beside LoadAllCar. It takes only the
    ''' FindStr filter, with no CurrentPage, PageSize or ByRef TotalCount, so the whole matching
    ''' result comes back in one DataTable. The caller reads the row count from the table itself
    ''' rather than from an output parameter.
    ''' </summary>
    Function LoadAllOwner(ByVal FindStr As String) As DataTable
    '分页载入所有的员工和固定车辆的人员
    Function LoadAllOwnerPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
    '分页载入所有的固定车辆
    Function LoadAllCarPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable

    '删除一个住户信息 
    Sub DeleteOwner(ByVal UserID As ULong, ByVal UserName As String, ByVal DepType As Para.TypeOfPerson)
    '读取指定用户1号指纹数据   
    Function GetOwnerFinger1ByUserID(ByVal UserID As ULong) As Byte()
    '读取指定用户2号指纹数据
    Function GetOwnerFinger2ByUserID(ByVal UserID As ULong) As Byte()

    '参数载入 
    Function Loadpara_fangke(ByVal a As Integer) As String

#End Region

#Region "访客记录处理（Visitor）"
    '载入所有访客记录
    Function Loadfangkeall() As DataTable
    '用业主姓名搜索访客
    Function LoadfangkebyUserName(ByVal s As String) As DataTable
    '用业主手机号搜索访客
    Function LoadfangkebyPersonalPhone(ByVal s As String) As DataTable
    '用访客名字搜索访客
    Function Loadfangkebyvisitorname(ByVal s As String) As DataTable
    '用访客手机号搜索访客
    Function Loadfangkebyvisitorphone(ByVal s As String) As DataTable
#End Region '使用了数据 Visitor 表

#Region "业主信息数据处理（微信相关）"
    '载入所有业主信息
    Function Loadyezhuall() As DataTable
    '用业主姓名搜索业主信息
    Function LoadyezhubyUserName(ByVal s As String) As DataTable
    '用业主手机号搜索业主信息
    Function LoadyezhubyPersonalPhone(ByVal s As String) As DataTable
    '用业主身份证号搜索业主信息
    Function LoadyezhubyCredentialNo(ByVal s As String) As DataTable
    '用业主审核状态搜索业主信息
    Function Loadyezhubystatus(ByVal s As String) As DataTable
    '修改业主信息
    Sub Updatayezhu(ByVal ID As ULong, ByVal UserName As String, ByVal Sex As Integer, ByVal PersonalPhone As String, ByVal CredentialNo As String, ByVal time As DateTime)
    '检测之前是否已经登陆过
    Function yezhucheck(ByVal UserName As String) As DataTable
    '修改业主信息2
    Sub Updatayezhu2(ByVal ID As ULong, ByVal UserID As ULong, ByVal Department As String, ByVal CardNo As String, ByVal time As DateTime)
    '用部门ID获得部门名
    Function yezhu_department(ByVal Did As String) As String
    '用用户名进行搜索
    Function yezhunamecheck(ByVal UserName As String) As DataTable
    '用用户名和部门取得相应的微信号
    Function yezhuweixinget(ByVal UserName As String, ByVal Department As String) As String
    '住户微信缴费 物业费录入
    Sub housefeeadd(ByVal houseid As String, ByVal value As String, ByVal time As String)
    '住户微信缴费 水费录入
    Sub shuifeeadd(ByVal houseid As String, ByVal value As String, ByVal time As String, ByVal time2 As String)
    '住户微信缴费 电费录入
    Sub dianfeeadd(ByVal houseid As String, ByVal value As String, ByVal time As String, ByVal time2 As String)
    ''修改报修的反馈状态
    Sub Updatabaoxiu(ByVal ID As ULong, ByVal status As String, ByVal result As String, ByVal time As DateTime)
    '载入所有报修操作
    Function Loadbaoxiuall() As DataTable
    '用业主姓名搜索报修信息
    Function LoadbaoxiubyUsername(ByVal UserName As String) As DataTable
    '用业主手机号搜索报修信息
    Function LoadbaoxiubyPersonalPhone(ByVal PersonalPhone As String) As DataTable
    '用审核状态搜索报修信息
    Function Loadbaoxiubystatus(ByVal status As String) As DataTable
#End Region

#Region "微信资讯信息处理"
    '新增微信咨询
    Sub zixunset(ByVal title As String, ByVal text As String, ByVal time As DateTime)
    '载入所有微信咨询
    Function Loadzixunall() As DataTable
    '获取更新的微信咨询
    Function getzixun(ByVal ID As Long) As DataTable
    '获取更新的物业缴费通知
    Function getwuye(ByVal ID As Long, ByVal houseid As String) As DataTable
    '获取更新的水费缴费通知
    Function getshuifei(ByVal ID As Long, ByVal houseid As String) As DataTable
    '获取更新的电费缴费通知
    Function getdianfei(ByVal ID As Long, ByVal houseid As String) As DataTable
    '获取更新的访客通知
    Function getfangkelog(ByVal ID As Long, ByVal weixin As String) As DataTable
    '按title获取微信咨询
    Function Loadzixunbytitle(ByVal title As String) As DataTable
    '按时间段获取微信咨询
    Function Loadzixunbytime(ByVal time1 As DateTime, ByVal time2 As DateTime) As DataTable
    '按时间段和title获取微信咨询
    Function Loadzixunbytimeandtitle(ByVal title As String, ByVal time1 As DateTime, ByVal time2 As DateTime) As DataTable
    '删除一个微信咨询内容
    Sub Deletezixun(ByVal ID As ULong)
    '用ID更新title和咨询内容
    Sub Updatazixun(ByVal ID As ULong, ByVal title As String, ByVal text As String, ByVal time As DateTime)
    '获取物业费
    Function wxfeeget() As String
    '用ID更新新的物业费（缴费公告更新的时候，该部门所有的住户的状态自动更新为0）
    Sub Updatafee(ByVal ID As ULong, ByVal fee As Double)
    '获取水费
    Function wxwaterget() As String
    '获取电费
    Function wxelecget() As String
    '用ID更新新的水费（缴费公告更新的时候，该部门所有的住户的状态自动更新为0）
    Sub Updatawater(ByVal ID As ULong, ByVal fee As Double)
    '用ID更新新的电费（缴费公告更新的时候，该部门所有的住户的状态自动更新为0）
    Sub Updataelec(ByVal ID As ULong, ByVal fee As Double)
#End Region

#Region "关于微信的操作"
    '声明一个业主（包含更新）
    Sub yezhuadd(ByVal UserName As String, ByVal weixin As String, ByVal Sex As String, ByVal PersonalPhone As String, ByVal CredentialNo As String, ByVal Department As String, ByVal time As DateTime)
    '声明一个访客
    Sub fangkeadd(ByVal weixin As String, ByVal UserName As String, ByVal PersonalPhone As String, ByVal note As String, ByVal car As String, ByVal reqtime As DateTime, ByVal card As String, ByVal time As DateTime)
    '更新访客的所有发送了微信的记录状态
    Sub fangkeupdatebyweixin(ByVal weixin As String)
    '用微信号获得业主的名字
    Function yezhunameget(ByVal weixin As String) As String
    '用卡号获得业主的微信号
    Function yezhuweixinget2(ByVal card As String) As String
    '更新访客的微信号
    Sub Updatafangkeweixin(ByVal weixin As String, ByVal card As String)
    '辨认是否可以用微信开访客门
    Function fangkedoorid(ByVal uid As Integer) As Boolean
    '设置门的通道
    Sub doorchannel(ByVal tid As Integer, ByVal channel As String)
    '住户和访客的账号审核不通过
    Sub yezhurejectbyweixin(ByVal weixin As String)
    '住户微信开门
    Function fangkeopendoor(ByVal weixin As String) As Boolean
    '声明一个报修
    Sub baoxiuadd(ByVal weixin As String, ByVal note As String, ByVal time As DateTime)
    '更新报修的所有发送了微信的记录状态
    Sub baoxiuupdatebyweixin(ByVal weixin As String)
    '载入可以被微信开门的所有的设备ID
    Function Loadweixindevice() As DataTable
    '增加一个可以被微信开门的设备ID
    Sub addweixindoor(ByVal door As Integer)
    '删除一个可以被微信开门的设备ID
    Sub deleteweixindoor(ByVal ID As Integer)
    '用微信号获得部门ID
    Function yezhudepartget(ByVal weixin As String) As String
    '获得市的代码
    Function getcitycode(ByVal city As String, ByVal provincecode As String) As String
    '获得区的代码
    Function getareacode(ByVal area As String, ByVal citycode As String) As String
    '获取所有省名称
    Function provinceload() As DataTable
    '使用省名称获取所有市名称
    Function cityload(ByVal province As String) As DataTable
    '使用市名称获取所有区名称
    Function areaload(ByVal city As String) As DataTable
    '获得省的代码
    Function getprovincecode(ByVal province As String) As String

    '初始化某人的指纹1
    Sub initFinger1(ByVal ID As ULong)
    '初始化某人的指纹2
    Sub initFinger2(ByVal ID As ULong)
    '用微信号获得房屋编号
    Function getyezhuhouseid(ByVal weixin As String) As String
    '缴费通知
    '获取业主的物业缴费截止日期
    Function getwuyefei_time(ByVal houseid As String) As DateTime
    '获取业主的水费缴费截止日期
    Function getshuifei_time(ByVal houseid As String) As DateTime
    '获取业主的电费缴费截止日期
    Function getdianfei_time(ByVal houseid As String) As DateTime
    '获取电费缴费费用
    Function getdianfei() As String
    '获取水费缴费费用
    Function getshuifei() As String
    '初始化，检查该房间是否有对应的字段
    Function houseinitcheck(ByVal houseid As String) As Boolean
    '初始化水费的收费标准
    Sub shuifeeinit(ByVal houseid As String)
    '初始化电费的收费标准
    Sub dianfeeinit(ByVal houseid As String)
    '获取房屋的ID
    Function houseidinit(ByVal houseno As String) As String
    '获取物业的收费标准
    Function getwuyefei(ByVal houseid As String) As String
    '初始化物业费的收费费用
    Sub housefeeinit(ByVal houseid As String)
#End Region

#Region "指紋登録相関（Finger）"
    '指紋登録１ 
    Sub AddFinger1(ByVal ID As ULong, ByVal UserName As String, ByVal finger As Byte())
    '指紋登録２ 
    Sub AddFinger2(ByVal ID As ULong, ByVal UserName As String, ByVal finger As Byte())
    '指紋修正１ 
    Sub mdfFinger1(ByVal ID As ULong, ByVal UserName As String, ByVal finger As Byte())
    '指紋修正２ 
    Sub mdfFinger2(ByVal ID As ULong, ByVal UserName As String, ByVal finger As Byte())
    '指紋１ データ削除 
    Sub DeleteFinger1(ByVal ID As ULong, ByVal UserName As String)
    '指紋２ データ削除 
    Sub DeleteFinger2(ByVal ID As ULong, ByVal UserName As String)
#End Region

#Region "业主（住户，公司员工，固定车户主）相关的一些Read/Modify方法（有些地方是匹配的当前有效的数据““未删除的””，有些地方是全部数据）"
    '是否存在指定卡号的业主（Scan） 
    Function IsOwnerCardNoInUsing(ByVal CardNo As String) As Boolean
    '是否存在指定UserID的业主（Modify）  
    Function IsOwnerUserIDInUsing(ByVal UserID As UInteger) As Boolean
    '是否存在指定车牌号的业主 
    Function IsOwnerCarNoInUsing(ByVal CarNo As String) As Boolean
    '是否存在指定车牌号的业主（不匹配指定车位号的） 
    Function IsOwnerCarNoInUsingExceptMe(ByVal CarNo As String, ByVal PlaceNo As String) As Boolean
    '获取指定UserID的业主头像 
    Function GetOwnerPhotoByUserID(ByVal OwnerID As ULong) As Image
    '获取指定卡号的业主实体（主要用于新的证件确认功能） 
    Function GetOneOwnerEntityByCardNo(ByVal CardNo As String) As DBData.Owner
    '获取指定车牌号的业主实体 
    Function GetOneOwnerEntityByCarNo(ByVal CarNo As String) As DBData.Owner
    '更新指定UserID的业主授权信息 
    Sub UpdateOwnerAccession(ByVal en As DBData.Owner)
    '加载指定门ID的业主List（临时授权专用）  
    Function LoadOwnerByDoorID(ByVal DoorID As ULong) As DataTable
#End Region

#Region "所属房屋信息增删改查（House）"
    '添加房屋信息实体 
    Sub AddHouse(ByVal En As DBData.House)
    '修改房屋信息实体 
    Sub UpdateHouse(ByVal En As DBData.House)
    '获取指定部门的房屋信息实体
    Function GetHouse(ByVal Department As String) As DBData.House
    '加载分页房屋信息实体
    Function LoadHousePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, Optional ByVal Obj As Object = Nothing) As DataTable
    ''' <summary>
    ''' Company counterpart of LoadHousePage, with the same paging parameters and the row count
    ''' returned through the ByRef TotalCount. Unlike LoadHousePage, its Obj parameter is not
    ''' Optional, so every caller must pass an argument for it explicitly, even if that argument is
    ''' Nothing.
    ''' </summary>
    Function LoadCompanyPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
    '删除房屋信息实体 
    Sub DeleteHouse(ByVal ID As ULong, ByVal Department As String)
#End Region

#Region "所属车位信息增删改查（CarPlace）"
    '添加车位信息实体 
    Sub AddCarPlace(ByVal En As DBData.CarPlace)
    '修改车位信息实体 
    Sub UpdateCarPlace(ByVal En As DBData.CarPlace, ByVal OwnerID As ULong)
    '加载分页车位信息实体
    Function LoadCarPlacePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
    '是否存在指定车位编号的车位 
    Function IsExistCarPlaceNo(ByVal PlaceNo As String) As Boolean
    '获取指定车牌号的车位实体
    Function GetOneCarPlaceEntityByCarNo(ByVal CarNo As String) As DBData.CarPlace
#End Region

#Region "导入数据（InputData）"
    ''' <summary>
    ''' Only member of the import region. It takes one DBData.InputData entity and returns nothing,
    ''' so no inserted ID or affected-row count comes back to the caller.
    ''' </summary>
    Sub AddInputExcel(ByVal En As DBData.InputData)
#End Region

#Region "普通住户固定费用按月管理相关（FeeOwnerLatest，DetailFeeOwner历史）"
    '增加一条普通住户固定费用记录（系统自己保存，避免重复）  
    Sub AddOwnerFee(ByVal En As DBData.DetailFeeOwner)
    '删除指定住户的最新费用
    Sub DeleteOwnerLatestFee(ByVal HouseID As ULong, ByVal HouseName As String)
    '获取指定住户最新的费用记录
    Function GetLatestOwnerFeeDetail(ByVal HouseID As ULong) As DBData.DetailFeeOwner
    '获取所有住户费用
    Function LoadAllOwnerFeePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
#End Region

#Region "员工车辆固定费用按月管理相关（FeeCarLatest，DetailFeeOwner历史）"
    '加载分页员工车辆固定费用记录
    Function LoadAllCarFeePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
    '获取指定时间段的所有费用合计
    Function LoadAllFeeSum(ByVal Dt1 As DateTime, ByVal Dt2 As DateTime) As DataTable
#End Region

#Region "纯临时车辆费用管理相关（DetailFeeTempCar 历史）"
    '增加一条固定车辆费用记录（系统自己保存，避免重复） 
    Sub AddStaticCarFee(ByVal En As DBData.DetailFeeOwner)
    '删除指定车辆固定费用的最新费用
    Sub DeleteStaticCarLatestFee(ByVal HouseID As ULong, ByVal HouseName As String)
    '获取指定固定车辆最新的费用记录
    Function GetLatestStaticCarFeeDetail(ByVal HouseID As ULong) As DBData.DetailFeeOwner

    ''' <summary>
    ''' Temporary-car counterpart of AddStaticCarFee, taking a DBData.DetailFeeTempCar instead of a
    ''' DetailFeeOwner. Its companions here are keyed differently from the static-car ones:
    ''' GetLatestTempCarFeeDetail looks up by card number, and DeleteTempCarLatestFee takes an ID
    ''' plus a card number. The static-car and owner versions are keyed by HouseID.
    ''' </summary>
    Sub AddTempCarFee(ByVal En As DBData.DetailFeeTempCar)
    '删除指定临时车辆的最新费用
    Sub DeleteTempCarLatestFee(ByVal ID As ULong, ByVal CardNo As String)
    '获取指定临时车辆最新的费用记录
    Function GetLatestTempCarFeeDetail(ByVal CardNo As String) As DBData.DetailFeeTempCar

    '获取所有临时车辆费用
    Function LoadTempCarFeePage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
#End Region

#Region "终端注册信息相关(Terminal)"
    '载入所有的终端信息 
    Function LoadTerminal(ByVal FindStr As String) As DataTable
    '获取指定TID的终端实体 
    Function GetOneTerminalByTID(ByVal TerminalID As Integer) As DBData.Terminal
    '增加一个终端信息 
    Sub AddTerminal(ByVal En As DBData.Terminal)
    '修改一个终端信息 
    Sub ModifyTerminal(ByVal En As DBData.Terminal)
    '删除一个终端信息 
    Sub DeleteTerminal(ByVal TerminalID As Integer)
    '检查指定终端编号是否存在 
    Function IsExistTerminalID(ByVal TerminalID As Integer) As Boolean
#End Region

#Region "门的注册信息相关(Door/_DoorGroup_Door_)"
    '载入所有的门信息 
    Function LoadDoor(ByVal FindStr As String) As DataTable
    '获取指定门信息实体
    Function GetOneDoorByDoorID(ByVal DoorID As Integer) As DBData.Door
    ''获取指定用户可以开的门列表（TGroupID）
    Function GetAccessibleDoorListByUserID(ByVal UserID As ULong) As List(Of Integer)
    ''获取指定用户可以开的门列表（TGroupID）
    Function GetAccessibleDoorTableByUserID(ByVal UserID As ULong) As DataTable
    '增加一个门信息 
    Sub AddDoor(ByVal En As DBData.Door)
    '修改一个门信息 
    Sub ModifyDoor(ByVal En As DBData.Door)
    '删除一个门信息 
    Sub DeleteDoor(ByVal DoorID As Integer)
    '检查指定门编号是否存在 
    Function IsExistDoorID(ByVal DoorID As Integer) As Boolean
    '检查指定门（除自身以外）是否存在 
    Function IsExistDoorExceptMe(ByVal En As DBData.Door) As Boolean
    '获取指定门的摄像头IP地址 
    Function GetCameraIPByDoorID(ByVal DoorID As ULong, ByVal IsIn As Boolean) As String
    '获取指定门的摄像头默认地址 
    Function GetCameraDefaultIPByDoorID(ByVal DoorID As ULong) As String
    '更新指定门的绑定信息  
    Sub UpdateDoorBindInfo(ByVal DoorIDList As List(Of Integer))
#End Region

#Region "其他"
    '取得时间段名称
    Function LoadTimeZone() As DataTable
#End Region

#Region "按条件搜索得到的Group一览（主要用于用户操作 RowState.Modified）（1-128）"
    '获取指定楼层数据对应的楼层操作组
    Function GetOneLiftGroupID(ByVal FloorData As Byte(), ByVal FloorStr As String) As Integer
    '增加一个门操作组（并不意味着添加门 返回值为插入数据的ID） 
    Function AddGroup(ByVal En As DBData.GroupEntity) As Integer
    '更新一个门操作组（并不意味着添加门 返回值为插入数据的ID） 
    Function UpdateGroup(ByVal En As DBData.GroupEntity) As Integer
    '删除指定ID的门操作组（不能删除1号全开组、2号全关组以及楼层组和被用户使用过的组） 
    Function DeleteGroup(ByVal IDList As List(Of Integer)) As Integer
    '检查指定ID的用户组是否存在
    Function IsExistGroupID(ByVal En As DBData.GroupEntity) As Boolean
    '加载所有的组信息 
    Function LoadGroup(ByVal FindStr As String) As DataTable
    '加载指定GroupID的门权限信息
    Function LoadGroupAccession(ByVal GroupID As Integer, Optional ByVal IsJoinDoor As Boolean = False) As DataTable
    '加载指定GroupID的每个门的权限信息
    Function LoadGroupAccessionDetail(ByVal GroupID As Integer) As DataTable
#End Region

#Region "楼层信息"
    '更新指定的楼层组的权限信息（GroupID范围为16+1-32,返回值为受影响的记录数）
    Function UpdateFloorAccession(ByVal En As DBData.GroupEntity) As Integer
    '获取指定ID的楼层组信息
    Function GetFloorAccession(ByVal GroupID As Integer) As Byte()
    '加载所有楼层组的权限信息（包含对应门的名称）
    Function LoadFloorAccession() As DataTable
#End Region

#Region "用户组和部门对应表"
    '更新人员和部门的分配信息
    Sub UpdateGroupMapping(ByVal Lst As List(Of DBData.GroupMappingEntity))
    '加载所有组和部门的对应信息 
    Function LoadGroupMapping(ByVal FindStr As String) As DataTable
#End Region

#Region "实时图片事件设置"
    '更新实时图片事件设置 ，返回更新的记录数
    Function UpdateRealtimeImageEventColor(ByVal lst As Dictionary(Of Integer, Integer)) As Integer
    '载入实时图片事件设置 （事件码+颜色）
    Function LoadRealtimeImageEventColor() As Dictionary(Of Integer, Integer)

#End Region

#Region "平面图相关（Map/MapPoint）"
    '增加一个平面图，返回插入的ID  
    Function AddMap(ByVal En As DBData.MapEntity, ByVal MapPointList As List(Of DBData.MapPointEntity)) As Integer
    '更新一个平面图，返回影响行数  
    Function UpdateMap(ByVal En As DBData.MapEntity, ByVal MapPointList As List(Of DBData.MapPointEntity)) As Integer
    '删除一个平面图，返回影响行数  
    Function DeleteMap(ByVal MapID As Integer) As Integer

    '加载所有的平面图
    Function LoadMap(Optional ByVal FindStr As String = "") As DataTable
    '加载所有的平面图说明文字 
    Function LoadMapPoint(Optional ByVal FindStr As String = "") As DataTable
#End Region

#Region "访客及随访者（Visitor/VisitorMinor）"
    '新增一个访客 
    Sub AddVisitor(ByVal En As DBData.Visitor)
    '载入所有访客记录 
    Function LoadVisitorInOutLogPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
    '载入指定访客对应随访者
    Function LoadVisitorMinorByVisitorID(ByVal VisitorID As ULong) As DataTable
    '获取访客照片 
    Function GetVisitorPhoto(ByVal VisitorID As ULong) As Image
    '获取访客的随访者照片 
    Function GetVisitorMinorPhoto(ByVal UniqueID As String) As Image
    '访客出门 
    Sub MakeVisitorOut(ByVal VisitorID As ULong, ByVal Memo As String, ByVal VisitorCardNoList As List(Of String))
    '获得访客的可用UserID
    Function GetVisitorOneAvailableUserID(ByVal CardNo As String) As UInteger
#End Region

#Region "系统日志"
    '载入所有系统日志
    Function LoadSystemLogPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
    '删除系统日志
    Sub DeleteSystemLog(ByVal lst As List(Of ULong))
#End Region

#Region "实时交易信息（门禁记录）DoorLogCache DoorLog"
    '进门的时候存入实时交易队列表
    Sub SaveDoorLogRealtimeTransaction(ByVal Ea As SemacV14.Service.ExecuteArgz)
    '保存门禁记录
    Sub SaveDoorLog(ByVal Ea As SemacV14.Service.ExecuteArgz)
    '保存实时抓拍图片
    Sub SaveRealtimeCapturedImageData(ByVal Ea As SemacV14.Service.ExecuteArgz)
    '获取指定用户最新一次实时图片  
    Function GetCapturedLatestImageInByUserID(ByVal UserID As ULong, ByVal CurrentDate As Date) As Image
    '分页载入车辆的门禁记录（临时车）
    Function LoadDoorLogOfCarPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
    '分页载入人员的门禁记录（员工车/固定车业主/住户/公司员工）
    Function LoadDoorLogOfPersonsPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
#End Region

#Region "用户组维护(Role/RoleDoor)（1-128）"
    '加载所有的用户组信息 
    Function LoadRoles(Optional ByVal FindStr As String = "") As DataTable
    '加载指定User组的权限信息 
    Function LoadRolesAccessionByRoleID(ByVal RoleID As Integer) As DataTable
    '删除指定ID的用户组（默认User不能删除）
    Function DeleteRole(ByVal IDList As List(Of Integer)) As Integer
    '检查指定ID的用户组是否存在
    Function IsExistRoleID(ByVal ID As Integer) As Boolean
    '增加一个用户组并设置权限信息
    Function AddRole(ByVal En As DBData.RoleEntity) As Integer
    '修改一个用户组并设置权限信息
    Function UpdateRole(ByVal En As DBData.RoleEntity) As Integer
    '获取指定RoleID的用户组信息（主要用于SuperAdmin ）
    Function Get_RoleEntityByID(ByVal RoleID As Integer) As DBData.RoleEntity

#End Region

#Region "初始化部门和终端的树图查询片段（屏蔽SuperAdmin的查询）"
    ''' <summary>
    ''' Returns an Integer rather than a query string, so whatever query fragment it prepares for
    ''' the department and terminal tree queries stays inside the implementing object. The signature
    ''' does not fix what the returned number means.
    ''' </summary>
    Function ini_Dep_Ter_FindStr() As Integer

#End Region

#Region "用户信息维护(Users) "
    '加载所有的用户信息 
    Function LoadUsers() As DataTable
    '检查指定用户名的用户是否存在
    Function IsExistUserName(ByVal UserName As String) As Boolean
    '增加一个用户信息  
    Function AddUser(ByVal En As DBData.UserEntity) As Integer
    '修改一个用户信息
    Function UpdateUser(ByVal En As DBData.UserEntity) As Integer
    '修改指定登录名的密码 
    Function UpdateUserPasswordByUserName(ByVal UserName As String, ByVal NewPassword As String) As Integer
    '删除指定登录名的用户  
    Function DeleteUser(ByVal IDList As List(Of String)) As Integer
    '检查指定用户名和密码的用户是否存在
    Function IsUserNamePasswordMatch(ByVal UserName As String, ByVal Password As String) As Boolean
    '获取指定登录用户名的用户 
    Function LoadUserByUserName(ByVal UserName As String) As DBData.UserEntity
#End Region

#Region "系统设置ー一般"
    '获取系统的楼层起始号 
    Function GetElevatorStartFloor() As Integer
    '更新系统的楼层起始号 
    Function UpdateElevatorStartFloor(ByVal StartNumber As Integer) As Integer
#End Region

#Region "人员楼层操作信息的读取更新"
    '批量更新人员的楼层操作信息
    Function UpdatePersonFloorDataBatch(ByVal UserIDList As List(Of ULong), ByVal FloorData As Byte()) As Integer
    '获取人员的楼层操作信息
    Function GetPersonFloorData(ByVal UserID As ULong) As Byte()
    '批量删除人员的楼层操作信息
    Function DeletePersonFloorData(ByVal UserIDList As List(Of ULong)) As Integer
#End Region

#Region "短信日志保存（SMSLog）"
    'SMSのログ入力 
    Sub WriteSMSLog(ByVal En As DBData.SMSLog)
    'SMSの履歴取得 
    Function LoadSMSLogPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
#End Region

#Region "email日志保存（SMSLog）"
    'emailのログ入力 
    Sub WriteEmailLog(ByVal En As DBData.SMSLog)
    'emailの履歴取得 
    Function LoadEmailLogPage(ByVal CurrentPage As Integer, ByVal PageSize As Integer, ByVal FindStr As String, ByRef TotalCount As Integer, ByVal Obj As Object) As DataTable
    '_SMSLog_ 削除 
    Sub DeleteSMSLog(ByVal IDList As List(Of ULong), ByVal LogType As DBData.SMSLog.TypeOfLog)
#End Region

#Region "系统参数保存 (SysPara/SysParaCardType)"
    'SysPara 添加
    Sub AddSysPara(ByVal En As DBData.SysPara)
    'SysParaCardType添加
    Sub AddSysParaCardType(ByVal En As DBData.SysParaCardType)
    'SysParaデーター全取得 
    Function LoadSysPara() As DataTable
    '_SysPara_ 取得（単一） 
    Function GetOneSysPara(ByVal P As Para.SysParaType) As DBData.SysPara
    '_SysPara_ 初期化 
    Sub SetSysParaDefault()
#End Region

#Region "系统设置 （Setting/SysSetting）"
    '更新系统设定信息 
    Sub UpdateSysSetting(ByVal P As Para.SysSettingType, ByVal Value As String)

    '获取指定系统设定信息 
    Function GetSysSettingByPara(ByVal P As Para.SysSettingType) As String
#End Region
End Interface
