-- Solledex database schema (SQL Server). Shipped with Pool as an embedded resource and run by
-- DBFactory.ExecuteSchema: batch by batch, split on GO lines, in the current database.
-- Every table is created only when it is missing and every seed row only when it is absent, so the
-- script builds a new database (DBFactory.CreateDatabase) and completes an existing one.
-- The view and the two procedures are dropped and created again each time.

if object_id(N'DepartmentHouse') is null create table DepartmentHouse (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Department nvarchar(500) NULL, DType int NULL, Did nvarchar(600) NULL, Flag int NOT NULL DEFAULT 0)
GO
if object_id(N'DepartmentCar') is null create table DepartmentCar (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Department nvarchar(500) NULL, DType int NULL, Did nvarchar(600) NULL)
GO
if object_id(N'DepartmentTerminal') is null create table DepartmentTerminal (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Department nvarchar(500) NULL, DType int NULL, Did nvarchar(600) NULL)
GO
if object_id(N'House') is null create table House (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, HNo nvarchar(100) NULL, Department nvarchar(600) NULL, DepType int NULL, HSize float NULL, OwnerName nvarchar(100) NULL, OwnerPhone nvarchar(100) NULL, HStyle nvarchar(100) NULL, HJFDate datetime NULL, HLife nvarchar(100) NULL, HFeeRatio int NULL, HRentState int NULL, Note nvarchar(500) NULL, FamilyPhone nvarchar(100) NULL, Email nvarchar(200) NULL, FullName nvarchar(200) NULL, ShortName nvarchar(100) NULL, Products nvarchar(500) NULL, WorkTimeBegin datetime NULL, WorkTimeEnd datetime NULL, BossName nvarchar(100) NULL, BossPhone nvarchar(100) NULL)
GO
if object_id(N'CarPlace') is null create table CarPlace (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, PlaceNo nvarchar(100) NULL, Department nvarchar(600) NULL, HSize real NULL, OwnerName nvarchar(100) NULL, OwnerPhone nvarchar(100) NULL, HStyle nvarchar(100) NULL, HJFDate datetime NULL, HLife nvarchar(100) NULL, HFeeRatio int NULL, HRentState int NULL, Note nvarchar(500) NULL, CarNo nvarchar(50) NULL, CarStyle int NULL, CarColor nvarchar(50) NULL, CarUserName nvarchar(100) NULL, CarUserPhone nvarchar(100) NULL, CarUserEmail nvarchar(200) NULL, CardNo nvarchar(50) NULL, CardState bit NULL, CardExpireDate datetime NULL)
GO
if object_id(N'Persons') is null create table Persons (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, UserID int NULL, UserName nvarchar(100) NULL, CardNo nvarchar(50) NULL, CardType int NULL, CheckExpire bit NULL, CardExpireFrom datetime NULL, CardExpireDate datetime NULL, CardState int NULL, PersonalPassword nvarchar(50) NULL, LiftGroup int NULL, Sex int NULL, Department nvarchar(600) NULL, DepType int NULL, Email nvarchar(200) NULL, CredentialNo nvarchar(100) NULL, BirthDate datetime NULL, Nation nvarchar(50) NULL, BirthPlace nvarchar(200) NULL, PersonalPhone nvarchar(100) NULL, FamilyPhone nvarchar(100) NULL, IsOwner bit NULL, IsRenter bit NULL, Note nvarchar(500) NULL, CarNo nvarchar(50) NULL, CarStyle int NULL, CarColor nvarchar(50) NULL, CarPlaceNo nvarchar(100) NULL, CarBrand nvarchar(100) NULL, CarBrandMinor nvarchar(100) NULL, AddDate datetime NULL DEFAULT getdate(), Operator nvarchar(100) NULL, carFeeRatiobz int NULL)
GO
if object_id(N'Person_Photo') is null create table Person_Photo (UserID int NULL, Photo varbinary(max) NULL)
GO
if object_id(N'Person_Finger1') is null create table Person_Finger1 (UserID int NULL, Finger varbinary(max) NULL)
GO
if object_id(N'Person_Finger2') is null create table Person_Finger2 (UserID int NULL, Finger varbinary(max) NULL)
GO
if object_id(N'PersonDoorAccession') is null create table PersonDoorAccession (UserID int NULL, DoorID int NULL)
GO
if object_id(N'PersonDoorAccessionBlueIn') is null create table PersonDoorAccessionBlueIn (UserID int NULL, DoorID int NULL)
GO
if object_id(N'PersonDoorAccessionBlueOut') is null create table PersonDoorAccessionBlueOut (UserID int NULL, DoorID int NULL)
GO
if object_id(N'PersonFloorAccession') is null create table PersonFloorAccession (UserID int NOT NULL PRIMARY KEY, FloorData varbinary(max) NULL)
GO
if object_id(N'FeeHouse') is null create table FeeHouse (FID int NOT NULL PRIMARY KEY, FName nvarchar(100) NULL, FValue float NULL, Note nvarchar(500) NULL)
GO
if object_id(N'FeeCompany') is null create table FeeCompany (FID int NOT NULL PRIMARY KEY, FName nvarchar(100) NULL, FValue float NULL, Note nvarchar(500) NULL)
GO
if object_id(N'FeeTempCar') is null create table FeeTempCar (FID int NOT NULL PRIMARY KEY, FName nvarchar(100) NULL, FValue float NULL, FStartTime int NULL, FEndTime int NULL)
GO
if object_id(N'FeeCar') is null create table FeeCar (FID int NOT NULL PRIMARY KEY, FName nvarchar(100) NULL, FValue float NULL, FCarType int NULL, FCountNumber int NULL, FCountUnit int NULL, Note nvarchar(500) NULL)
GO
if object_id(N'DetailFeeOwner') is null create table DetailFeeOwner (ID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY, HouseID bigint NULL, FeeStyle int NULL, FeeID int NULL, FeeValue decimal(18,4) NULL, Amount decimal(18,2) NULL, AmountLeft decimal(18,2) NULL, RawAmount int NULL, BeginDate datetime NULL, ExpireDate datetime NULL, DiscountType smallint NULL, DiscountAmount decimal(18,2) NULL, Memo nvarchar(500) NULL, Note nvarchar(500) NULL DEFAULT '', Operator nvarchar(100) NULL, Flag int NOT NULL DEFAULT 0, DepType int NULL, FeeState int NOT NULL DEFAULT 0, AddDate datetime NULL DEFAULT getdate())
GO
if object_id(N'DetailFeeStaticCar') is null create table DetailFeeStaticCar (ID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY, HouseID bigint NULL, FeeStyle int NULL, FeeID int NULL, FeeValue decimal(18,4) NULL, Amount decimal(18,2) NULL, AmountLeft decimal(18,2) NULL, RawAmount int NULL, BeginDate datetime NULL, ExpireDate datetime NULL, DiscountType smallint NULL, DiscountAmount decimal(18,2) NULL, Memo nvarchar(500) NULL, Note nvarchar(500) NULL DEFAULT '', Operator nvarchar(100) NULL, Flag int NOT NULL DEFAULT 0, DepType int NULL, FeeState int NOT NULL DEFAULT 0, AddDate datetime NULL DEFAULT getdate())
GO
if object_id(N'DetailFeeTempCar') is null create table DetailFeeTempCar (ID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY, CardNo nvarchar(50) NULL, InTime datetime NULL, OutTime datetime NULL, Amount decimal(18,2) NULL, FeeID int NULL, Memo nvarchar(500) NULL, Operator nvarchar(100) NULL, Flag int NOT NULL DEFAULT 0, FeeState int NOT NULL DEFAULT 0, AddDate datetime NULL DEFAULT getdate(), Note nvarchar(500) NULL)
GO
if object_id(N'DetailFeeOwnerWater') is null create table DetailFeeOwnerWater (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, HouseID int NULL, scchaobiaoDate datetime NULL, scFeeValue float NULL, chaobiaoDate datetime NULL, FeeValue float NULL, FeeWaterValue float NULL, Amount float NULL, AmountTotal decimal(18,2) NULL, AddDate datetime NULL DEFAULT getdate(), Flag int NOT NULL DEFAULT 0, Operator nvarchar(100) NULL)
GO
if object_id(N'DetailFeeOwnerPower') is null create table DetailFeeOwnerPower (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, HouseID int NULL, scchaobiaoDate datetime NULL, scFeeValue float NULL, scFeeValueGu float NULL, chaobiaoDate datetime NULL, FeeValue float NULL, FeeValueGu float NULL, FeePowerValue float NULL, FeePowerValueGu float NULL, Amount float NULL, AmountGu float NULL, AmountTotal decimal(18,2) NULL, AddDate datetime NULL DEFAULT getdate(), Flag int NOT NULL DEFAULT 0, Operator nvarchar(100) NULL)
GO
if object_id(N'DetaiFeeCommon') is null create table DetaiFeeCommon (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, HouseID int NULL, fcIndate datetime NULL, fcOutdate datetime NULL, fcFee decimal(18,2) NULL, adddate datetime NULL DEFAULT getdate(), flag int NOT NULL DEFAULT 0, feeStyle nvarchar(100) NULL, Operator nvarchar(100) NULL)
GO
if object_id(N'DetaiFeeCommonStaticCar') is null create table DetaiFeeCommonStaticCar (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, HouseID int NULL, fcIndate datetime NULL, fcOutdate datetime NULL, fcFee decimal(18,2) NULL, adddate datetime NULL DEFAULT getdate(), flag int NOT NULL DEFAULT 0, feeStyle int NULL, Operator nvarchar(100) NULL)
GO
if object_id(N'Terminal') is null create table Terminal (TerminalID int NOT NULL PRIMARY KEY, TerminalName nvarchar(100) NULL, Department nvarchar(600) NULL, Note nvarchar(500) NULL)
GO
if object_id(N'Door') is null create table Door (DoorID int NOT NULL PRIMARY KEY, DoorName nvarchar(100) NULL, TerminalID int NULL, DoorIndex int NULL, DoorType int NULL, CameraIN nvarchar(100) NULL, CameraOut nvarchar(100) NULL, Note nvarchar(500) NULL, DefaultCamera int NULL, BindInfo nvarchar(100) NULL)
GO
if object_id(N'TimeZone') is null create table TimeZone (TimeZoneID int NOT NULL PRIMARY KEY, Name nvarchar(100) NULL)
GO
if object_id(N'[Group]') is null create table [Group] (GroupID int NOT NULL PRIMARY KEY, GroupName nvarchar(100) NULL, Note nvarchar(500) NULL, IsFixed int NOT NULL DEFAULT 0, IsLift int NOT NULL DEFAULT 0)
GO
if object_id(N'GroupAccession') is null create table GroupAccession (GroupID int NULL, DoorID int NULL, Accessible bit NULL, TimeZoneID int NULL)
GO
if object_id(N'GroupMapping') is null create table GroupMapping (BigGroupID int NULL, GroupID int NULL, TerminalID int NULL, DoorIndex int NULL, TZIndex int NULL, Accessible int NULL, FloorData nvarchar(max) NULL)
GO
if object_id(N'FloorAccession') is null create table FloorAccession (GroupID int NOT NULL PRIMARY KEY, FloorData varbinary(max) NULL, FloorStr nvarchar(max) NULL)
GO
if object_id(N'FloorStartNumber') is null create table FloorStartNumber (ElevatorID int NOT NULL PRIMARY KEY, StartNumber int NULL)
GO
if object_id(N'EventColor') is null create table EventColor (EventCode int NOT NULL PRIMARY KEY, ColorCode int NULL)
GO
if object_id(N'MapPhoto') is null create table MapPhoto (MapID int NOT NULL PRIMARY KEY, Name nvarchar(100) NULL, Photo varbinary(max) NULL, Note nvarchar(500) NULL)
GO
if object_id(N'MapPoint') is null create table MapPoint (MapID int NULL, DoorID int NULL, X int NULL, Y int NULL)
GO
if object_id(N'DoorLog') is null create table DoorLog (ID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY, [DateTime] datetime NULL, TerminalID int NULL, DoorNo int NULL, LogIndex int NULL, UserID int NULL, EmployeeID nvarchar(50) NULL, CardNo nvarchar(50) NULL, EventAlarmCode nvarchar(100) NULL, InOutIndication nvarchar(100) NULL, VerificationSource nvarchar(100) NULL, EventID int NULL, InOutID int NULL, VerificationID int NULL, LogArrivalDateTime datetime NULL, FKeyID int NULL, DepType int NULL, Note nvarchar(200) NULL)
GO
if object_id(N'DoorCaptured') is null create table DoorCaptured ([DateTime] datetime NULL, TerminalID int NULL, DoorNo int NULL, LogIndex int NULL, CapturedImage varbinary(max) NULL, UserID int NULL)
GO
if object_id(N'Visitor') is null create table Visitor (ID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY, UserName nvarchar(100) NULL, Sex nvarchar(10) NULL, Address nvarchar(200) NULL, CardNo nvarchar(50) NULL, CredentialNo nvarchar(100) NULL, CredentialType int NULL, WorkUnit nvarchar(200) NULL, Reason nvarchar(500) NULL, TotalNumber int NULL, CarType int NULL, CarNo nvarchar(50) NULL, Belonging nvarchar(500) NULL, Note nvarchar(500) NULL, OwnerID bigint NULL, ReferID nvarchar(50) NULL, AddDate datetime NULL DEFAULT getdate(), OutDate datetime NULL)
GO
if object_id(N'VisitorPhoto') is null create table VisitorPhoto (ID bigint NOT NULL PRIMARY KEY, Photo varbinary(max) NULL)
GO
if object_id(N'VisitorMinor') is null create table VisitorMinor (UniqueID nvarchar(50) NOT NULL PRIMARY KEY, UserName nvarchar(100) NULL, Sex nvarchar(10) NULL, Address nvarchar(200) NULL, CardNo nvarchar(50) NULL, CredentialNo nvarchar(100) NULL, CredentialType int NULL, Belonging nvarchar(500) NULL, Note nvarchar(500) NULL, VisitorID bigint NULL)
GO
if object_id(N'VisitorMinorPhoto') is null create table VisitorMinorPhoto (UniqueID nvarchar(50) NOT NULL PRIMARY KEY, Photo varbinary(max) NULL)
GO
if object_id(N'VisitorCardNoStatus') is null create table VisitorCardNoStatus (UserID int NOT NULL PRIMARY KEY, CardNo nvarchar(50) NULL)
GO
if object_id(N'Users') is null create table Users (UserName nvarchar(50) NOT NULL PRIMARY KEY, NickName nvarchar(100) NULL, Password nvarchar(200) NULL, RoleID int NOT NULL DEFAULT 0, Note nvarchar(500) NULL)
GO
if object_id(N'Roles') is null create table Roles (RoleID int NOT NULL PRIMARY KEY, RoleName nvarchar(100) NULL, Note nvarchar(500) NULL)
GO
if object_id(N'RoleAccession') is null create table RoleAccession (RoleID int NOT NULL, ModuleID int NOT NULL, Accession int NULL, Note nvarchar(500) NULL, PRIMARY KEY (RoleID, ModuleID))
GO
if object_id(N'RoleDepartment') is null create table RoleDepartment (RoleID int NOT NULL, DepartmentID int NULL, DepType int NOT NULL, PRIMARY KEY (RoleID, DepType))
GO
if object_id(N'RoleTerminal') is null create table RoleTerminal (RoleID int NOT NULL PRIMARY KEY, TerminalList nvarchar(max) NULL)
GO
if object_id(N'SystemLog') is null create table SystemLog (ID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY, UserName nvarchar(50) NULL, ClientIP nvarchar(50) NULL, LogDate datetime NULL DEFAULT getdate(), Operation nvarchar(100) NULL, Detail nvarchar(max) NULL)
GO
if object_id(N'SMSLog') is null create table SMSLog (ID bigint IDENTITY(1,1) NOT NULL PRIMARY KEY, Phone nvarchar(200) NULL, Memo nvarchar(500) NULL, IsSuccess bit NULL, Message nvarchar(200) NULL, SendReason nvarchar(200) NULL, PersonID bigint NULL, DepType int NULL, Note nvarchar(200) NULL, LogType int NULL, AddDate datetime NULL DEFAULT getdate())
GO
if object_id(N'sysPara') is null create table sysPara (Flag int NULL, Data varbinary(max) NULL, psnCardType int NULL, carCardType int NULL)
GO
if object_id(N'sysSetting') is null create table sysSetting (Para int NOT NULL PRIMARY KEY, ParaValue nvarchar(500) NULL)
GO
if object_id(N'sysblue') is null create table sysblue (stype int NOT NULL, [NO] int NOT NULL, SName nvarchar(100) NULL, PRIMARY KEY (stype, [NO]))
GO
if object_id(N'tbInput') is null create table tbInput (A nvarchar(500) NULL, B nvarchar(500) NULL, C nvarchar(500) NULL, D nvarchar(500) NULL, E nvarchar(500) NULL, F nvarchar(500) NULL, G nvarchar(500) NULL, H nvarchar(500) NULL, I nvarchar(500) NULL, J nvarchar(500) NULL, K nvarchar(500) NULL, L nvarchar(500) NULL, M nvarchar(500) NULL, N nvarchar(500) NULL, O nvarchar(500) NULL, P nvarchar(500) NULL, Q nvarchar(500) NULL, R nvarchar(500) NULL, S nvarchar(500) NULL, T nvarchar(500) NULL, U nvarchar(500) NULL, V nvarchar(500) NULL, W nvarchar(500) NULL, X nvarchar(500) NULL, Y nvarchar(500) NULL, Z nvarchar(500) NULL)
GO
if object_id(N'Devices') is null create table Devices (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Department nvarchar(600) NULL, DeviceNO nvarchar(100) NULL, DeviceName nvarchar(100) NULL, DeviceMoney decimal(18,2) NULL, DeviceStyle nvarchar(100) NULL, DevicePos nvarchar(200) NULL, DeviceCount int NULL, DeviceFactory nvarchar(200) NULL, DeviceFactoryLinker nvarchar(100) NULL, DeviceMan nvarchar(100) NULL, DeviceManTel nvarchar(100) NULL, DeviceClean nvarchar(200) NULL, DeviceCleanLinker nvarchar(100) NULL, DeviceCleanTel nvarchar(100) NULL, DeviceCleanDay int NULL, DeviceText nvarchar(max) NULL, DeviceSms nvarchar(200) NULL, adddate datetime NULL DEFAULT getdate(), Operator nvarchar(100) NULL)
GO
if object_id(N'DevicesWB') is null create table DevicesWB (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, DeviceID int NULL, DeviceDate datetime NULL, DeviceAddr nvarchar(200) NULL, DeviceBaoyang nvarchar(200) NULL, DeviceResult nvarchar(500) NULL, DeviceBug nvarchar(500) NULL, DeviceProject nvarchar(500) NULL, DeviceFactory nvarchar(200) NULL, DeviceText nvarchar(max) NULL, adddate datetime NULL DEFAULT getdate(), Operator nvarchar(100) NULL)
GO
if object_id(N'Guanggao') is null create table Guanggao (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, Department nvarchar(600) NULL, DeviceNO nvarchar(100) NULL, DeviceName nvarchar(100) NULL, DeviceSize nvarchar(100) NULL, DeviceStyle nvarchar(100) NULL, DeviceMoney decimal(18,2) NULL, DeviceMan nvarchar(100) NULL, adddate datetime NULL DEFAULT getdate(), Operator nvarchar(100) NULL)
GO
if object_id(N'GuanggaoWB') is null create table GuanggaoWB (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, DeviceID int NULL, DeviceDate datetime NULL, DeviceDateEnd datetime NULL, DeviceMoney decimal(18,2) NULL, DeviceBaoyang nvarchar(200) NULL, DeviceBaoyangCorp nvarchar(200) NULL, DeviceCorp nvarchar(200) NULL, DeviceLinker nvarchar(100) NULL, DeviceLinkerTel nvarchar(100) NULL, DeviceText nvarchar(max) NULL, adddate datetime NULL DEFAULT getdate(), Operator nvarchar(100) NULL)
GO
if object_id(N'wx_terminal') is null create table wx_terminal (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, door int NULL, channel nvarchar(200) NULL, doorin nvarchar(100) NULL, doorout nvarchar(100) NULL, steptime nvarchar(100) NULL)
GO
if object_id(N'wx_option') is null create table wx_option (ID int NOT NULL PRIMARY KEY, fee nvarchar(50) NULL, water nvarchar(50) NULL, elec nvarchar(50) NULL)
GO
if object_id(N'wx_yezhu') is null create table wx_yezhu (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, UserID nvarchar(50) NULL, UserName nvarchar(100) NULL, Sex nvarchar(10) NULL, weixin nvarchar(200) NULL, PersonalPhone nvarchar(100) NULL, CredentialNo nvarchar(100) NULL, Department nvarchar(600) NULL, CardNo nvarchar(50) NULL, status nvarchar(50) NULL, [time] datetime NULL, time2 datetime NULL)
GO
if object_id(N'wx_fangke') is null create table wx_fangke (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, UserName nvarchar(100) NULL, weixin nvarchar(200) NULL, PersonalPhone nvarchar(100) NULL, visitorname nvarchar(100) NULL, visitorphone nvarchar(100) NULL, note nvarchar(500) NULL, car nvarchar(50) NULL, card nvarchar(50) NULL, reqtime datetime NULL, [time] datetime NULL, visitorweixin nvarchar(200) NULL)
GO
if object_id(N'wx_baoxiu') is null create table wx_baoxiu (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, UserName nvarchar(100) NULL, weixin nvarchar(200) NULL, PersonalPhone nvarchar(100) NULL, status nvarchar(50) NULL, note nvarchar(500) NULL, result nvarchar(500) NULL, [time] datetime NULL, time2 datetime NULL)
GO
if object_id(N'wx_zixun') is null create table wx_zixun (ID int IDENTITY(1,1) NOT NULL PRIMARY KEY, title nvarchar(200) NULL, [text] nvarchar(max) NULL, [time] datetime NULL, status nvarchar(50) NULL)
GO
if object_id(N'province') is null create table province (code nvarchar(20) NOT NULL PRIMARY KEY, name nvarchar(100) NULL)
GO
if object_id(N'city') is null create table city (code nvarchar(20) NOT NULL PRIMARY KEY, name nvarchar(100) NULL, provincecode nvarchar(20) NULL)
GO
if object_id(N'area') is null create table area (code nvarchar(20) NOT NULL PRIMARY KEY, name nvarchar(100) NULL, citycode nvarchar(20) NULL)
GO

-- Seed rows an empty database needs.
insert into Users(UserName,NickName,Password,RoleID,Note) select N'admin',N'',N'',0,N'' where not exists (select 1 from Users where UserName=N'admin')
insert into Roles(RoleID,RoleName,Note) select 1,N'默认角色',N'' where not exists (select 1 from Roles where RoleID=1)
insert into TimeZone(TimeZoneID,Name) select 0,N'禁止通行' where not exists (select 1 from TimeZone where TimeZoneID=0)
insert into TimeZone(TimeZoneID,Name) select 1,N'全天通行' where not exists (select 1 from TimeZone where TimeZoneID=1)
insert into [Group](GroupID,GroupName,Note,IsFixed,IsLift) select 0,N'无权限',N'',1,0 where not exists (select 1 from [Group] where GroupID=0)
insert into [Group](GroupID,GroupName,Note,IsFixed,IsLift) select 1,N'全开组',N'',1,0 where not exists (select 1 from [Group] where GroupID=1)
insert into sysPara(Flag,Data,psnCardType,carCardType) select 0,0x,0,0 where not exists (select 1 from sysPara)
insert into wx_option(ID,fee,water,elec) select 1,N'0',N'0',N'0' where not exists (select 1 from wx_option where ID=1)
GO

-- Shared water and power fees of owners and of fixed cars together (收费汇总). feeStyle is text:
-- '0' water, '1' power, or the name of another shared fee.
if object_id(N'VDetaiFeeCommon') is not null drop view VDetaiFeeCommon
GO
create view VDetaiFeeCommon as
select ID,HouseID,fcIndate,fcOutdate,fcFee,adddate as AddDate,flag,feeStyle,Operator from DetaiFeeCommon
union all
select ID,HouseID,fcIndate,fcOutdate,fcFee,adddate as AddDate,flag,case feeStyle when 0 then N'0' else N'1' end,Operator from DetaiFeeCommonStaticCar
GO

-- Excel import of houses (@Type 0) or shops (@Type 1) from the rows frm_InputExcel put into tbInput.
-- Columns: A the parent node's full path in the tree (e.g. 阳光小区\1栋\1单元), B the house number,
-- then House's own columns in order: C HSize, D OwnerName, E OwnerPhone, F HStyle, G HJFDate,
-- H HLife, I HFeeRatio, J HRentState, K Note, L FamilyPhone, M Email, N FullName, O ShortName,
-- P Products, Q WorkTimeBegin, R WorkTimeEnd, S BossName, T BossPhone.
-- Empty cells of number and date columns are stored as NULL.
-- Each new house gets its tree node (A\B, Level1, DepartmentHouse.Flag = @Type); a node that
-- already has a house is left as it is.
if object_id(N'calcInputExcel') is not null drop procedure calcInputExcel
GO
create procedure calcInputExcel @Type int
as
insert into DepartmentHouse(Department,DType,Did,Flag)
select distinct A + N'\' + B,1,N'#' + A + N'\' + B,@Type from tbInput
where isnull(A,N'') <> N'' and isnull(B,N'') <> N''
and A + N'\' + B not in (select Department from DepartmentHouse where Flag=@Type and Department is not null)
update DepartmentHouse set Did=ID where Flag=@Type and Did like N'#%'
insert into House(HNo,Department,DepType,HSize,OwnerName,OwnerPhone,HStyle,HJFDate,HLife,HFeeRatio,HRentState,Note,FamilyPhone,Email,FullName,ShortName,Products,WorkTimeBegin,WorkTimeEnd,BossName,BossPhone)
select t.B,d.Did,@Type,case t.C when N'' then null else t.C end,t.D,t.E,t.F,case t.G when N'' then null else t.G end,t.H,case t.I when N'' then null else t.I end,case t.J when N'' then null else t.J end,t.K,t.L,t.M,t.N,t.O,t.P,case t.Q when N'' then null else t.Q end,case t.R when N'' then null else t.R end,t.S,t.T
from tbInput t inner join DepartmentHouse d on d.Department=t.A + N'\' + t.B and d.Flag=@Type
where d.Did not in (select Department from House where Department is not null)
GO

-- Excel import of parking places from tbInput. Columns: A the parent node's full path in the car
-- tree, B the place number, then CarPlace's own columns in order: C HSize, D OwnerName, E OwnerPhone,
-- F HStyle, G HJFDate, H HLife, I HFeeRatio, J HRentState, K Note, L CarNo, M CarStyle, N CarColor,
-- O CarUserName, P CarUserPhone, Q CarUserEmail. Cards are not imported (they are issued on the
-- parking screen), so CardNo is empty and CardState 0. Empty number and date cells become NULL.
if object_id(N'calcInputExcelCar') is not null drop procedure calcInputExcelCar
GO
create procedure calcInputExcelCar
as
insert into DepartmentCar(Department,DType,Did)
select distinct A + N'\' + B,1,N'#' + A + N'\' + B from tbInput
where isnull(A,N'') <> N'' and isnull(B,N'') <> N''
and A + N'\' + B not in (select Department from DepartmentCar where Department is not null)
update DepartmentCar set Did=ID where Did like N'#%'
insert into CarPlace(PlaceNo,Department,HSize,OwnerName,OwnerPhone,HStyle,HJFDate,HLife,HFeeRatio,HRentState,Note,CarNo,CarStyle,CarColor,CarUserName,CarUserPhone,CarUserEmail,CardNo,CardState)
select t.B,d.Did,case t.C when N'' then null else t.C end,t.D,t.E,t.F,case t.G when N'' then null else t.G end,t.H,case t.I when N'' then null else t.I end,case t.J when N'' then null else t.J end,t.K,t.L,case t.M when N'' then null else t.M end,t.N,t.O,t.P,t.Q,N'',0
from tbInput t inner join DepartmentCar d on d.Department=t.A + N'\' + t.B
where d.Did not in (select Department from CarPlace where Department is not null)
GO
