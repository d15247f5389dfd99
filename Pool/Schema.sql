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
-- already has a house is left as it is. A and each of its parent paths (阳光小区, 阳光小区\1栋, …) that is
-- not yet a node becomes one, as the tree's 新建子级 makes it (DType 0, Did = ID).
if object_id(N'calcInputExcel') is not null drop procedure calcInputExcel
GO
create procedure calcInputExcel @Type int
as
with Paths(P) as (select A from tbInput where isnull(A,N'') <> N'' and isnull(B,N'') <> N''
union all select cast(left(P,len(P) - charindex(N'\',reverse(P))) as nvarchar(500)) from Paths where charindex(N'\',P) > 0)
insert into DepartmentHouse(Department,DType,Did,Flag)
select distinct P,0,N'#' + P,@Type from Paths
where P not in (select Department from DepartmentHouse where Flag=@Type and Department is not null)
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
-- A and each of its parent paths that is not yet a node becomes one, as in calcInputExcel.
if object_id(N'calcInputExcelCar') is not null drop procedure calcInputExcelCar
GO
create procedure calcInputExcelCar
as
with Paths(P) as (select A from tbInput where isnull(A,N'') <> N'' and isnull(B,N'') <> N''
union all select cast(left(P,len(P) - charindex(N'\',reverse(P))) as nvarchar(500)) from Paths where charindex(N'\',P) > 0)
insert into DepartmentCar(Department,DType,Did)
select distinct P,0,N'#' + P from Paths
where P not in (select Department from DepartmentCar where Department is not null)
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

-- Province, city and area: the public administrative-division list (GB/T 2260 codes, as the npm
-- package china-area-data 5.0.1 has it), which frm_weixinreg offers. A statement adds its rows only
-- when its first row is missing (at most 1000 rows a statement); a city or area takes its parent from
-- its own code. The package gives 台中市's districts 基隆市's codes (7103xx); a code being the key,
-- those rows are left out.
if not exists (select 1 from province where code='110000') insert into province(code,name) values
('110000',N'北京市'),('120000',N'天津市'),('130000',N'河北省'),('140000',N'山西省'),('150000',N'内蒙古自治区'),('210000',N'辽宁省'),('220000',N'吉林省'),('230000',N'黑龙江省'),('310000',N'上海市'),('320000',N'江苏省'),('330000',N'浙江省'),('340000',N'安徽省'),('350000',N'福建省'),('360000',N'江西省'),('370000',N'山东省'),('410000',N'河南省'),('420000',N'湖北省'),('430000',N'湖南省'),('440000',N'广东省'),('450000',N'广西壮族自治区'),('460000',N'海南省'),('500000',N'重庆市'),('510000',N'四川省'),('520000',N'贵州省'),('530000',N'云南省'),('540000',N'西藏自治区'),('610000',N'陕西省'),('620000',N'甘肃省'),('630000',N'青海省'),('640000',N'宁夏回族自治区'),('650000',N'新疆维吾尔自治区'),('710000',N'台湾省'),('810000',N'香港特别行政区'),('820000',N'澳门特别行政区')
GO
if not exists (select 1 from city where code='110100') insert into city(code,name) values
('110100',N'市辖区'),
('120100',N'市辖区'),
('130100',N'石家庄市'),('130200',N'唐山市'),('130300',N'秦皇岛市'),('130400',N'邯郸市'),('130500',N'邢台市'),('130600',N'保定市'),('130700',N'张家口市'),('130800',N'承德市'),('130900',N'沧州市'),('131000',N'廊坊市'),('131100',N'衡水市'),
('140100',N'太原市'),('140200',N'大同市'),('140300',N'阳泉市'),('140400',N'长治市'),('140500',N'晋城市'),('140600',N'朔州市'),('140700',N'晋中市'),('140800',N'运城市'),('140900',N'忻州市'),('141000',N'临汾市'),('141100',N'吕梁市'),
('150100',N'呼和浩特市'),('150200',N'包头市'),('150300',N'乌海市'),('150400',N'赤峰市'),('150500',N'通辽市'),('150600',N'鄂尔多斯市'),('150700',N'呼伦贝尔市'),('150800',N'巴彦淖尔市'),('150900',N'乌兰察布市'),('152200',N'兴安盟'),('152500',N'锡林郭勒盟'),('152900',N'阿拉善盟'),
('210100',N'沈阳市'),('210200',N'大连市'),('210300',N'鞍山市'),('210400',N'抚顺市'),('210500',N'本溪市'),('210600',N'丹东市'),('210700',N'锦州市'),('210800',N'营口市'),('210900',N'阜新市'),('211000',N'辽阳市'),('211100',N'盘锦市'),('211200',N'铁岭市'),('211300',N'朝阳市'),('211400',N'葫芦岛市'),
('220100',N'长春市'),('220200',N'吉林市'),('220300',N'四平市'),('220400',N'辽源市'),('220500',N'通化市'),('220600',N'白山市'),('220700',N'松原市'),('220800',N'白城市'),('222400',N'延边朝鲜族自治州'),
('230100',N'哈尔滨市'),('230200',N'齐齐哈尔市'),('230300',N'鸡西市'),('230400',N'鹤岗市'),('230500',N'双鸭山市'),('230600',N'大庆市'),('230700',N'伊春市'),('230800',N'佳木斯市'),('230900',N'七台河市'),('231000',N'牡丹江市'),('231100',N'黑河市'),('231200',N'绥化市'),('232700',N'大兴安岭地区'),
('310100',N'市辖区'),
('320100',N'南京市'),('320200',N'无锡市'),('320300',N'徐州市'),('320400',N'常州市'),('320500',N'苏州市'),('320600',N'南通市'),('320700',N'连云港市'),('320800',N'淮安市'),('320900',N'盐城市'),('321000',N'扬州市'),('321100',N'镇江市'),('321200',N'泰州市'),('321300',N'宿迁市'),
('330100',N'杭州市'),('330200',N'宁波市'),('330300',N'温州市'),('330400',N'嘉兴市'),('330500',N'湖州市'),('330600',N'绍兴市'),('330700',N'金华市'),('330800',N'衢州市'),('330900',N'舟山市'),('331000',N'台州市'),('331100',N'丽水市'),
('340100',N'合肥市'),('340200',N'芜湖市'),('340300',N'蚌埠市'),('340400',N'淮南市'),('340500',N'马鞍山市'),('340600',N'淮北市'),('340700',N'铜陵市'),('340800',N'安庆市'),('341000',N'黄山市'),('341100',N'滁州市'),('341200',N'阜阳市'),('341300',N'宿州市'),('341500',N'六安市'),('341600',N'亳州市'),('341700',N'池州市'),('341800',N'宣城市'),
('350100',N'福州市'),('350200',N'厦门市'),('350300',N'莆田市'),('350400',N'三明市'),('350500',N'泉州市'),('350600',N'漳州市'),('350700',N'南平市'),('350800',N'龙岩市'),('350900',N'宁德市'),
('360100',N'南昌市'),('360200',N'景德镇市'),('360300',N'萍乡市'),('360400',N'九江市'),('360500',N'新余市'),('360600',N'鹰潭市'),('360700',N'赣州市'),('360800',N'吉安市'),('360900',N'宜春市'),('361000',N'抚州市'),('361100',N'上饶市'),
('370100',N'济南市'),('370200',N'青岛市'),('370300',N'淄博市'),('370400',N'枣庄市'),('370500',N'东营市'),('370600',N'烟台市'),('370700',N'潍坊市'),('370800',N'济宁市'),('370900',N'泰安市'),('371000',N'威海市'),('371100',N'日照市'),('371300',N'临沂市'),('371400',N'德州市'),('371500',N'聊城市'),('371600',N'滨州市'),('371700',N'菏泽市'),
('410100',N'郑州市'),('410200',N'开封市'),('410300',N'洛阳市'),('410400',N'平顶山市'),('410500',N'安阳市'),('410600',N'鹤壁市'),('410700',N'新乡市'),('410800',N'焦作市'),('410900',N'濮阳市'),('411000',N'许昌市'),('411100',N'漯河市'),('411200',N'三门峡市'),('411300',N'南阳市'),('411400',N'商丘市'),('411500',N'信阳市'),('411600',N'周口市'),('411700',N'驻马店市'),('419000',N'省直辖县级行政区划'),
('420100',N'武汉市'),('420200',N'黄石市'),('420300',N'十堰市'),('420500',N'宜昌市'),('420600',N'襄阳市'),('420700',N'鄂州市'),('420800',N'荆门市'),('420900',N'孝感市'),('421000',N'荆州市'),('421100',N'黄冈市'),('421200',N'咸宁市'),('421300',N'随州市'),('422800',N'恩施土家族苗族自治州'),('429000',N'省直辖县级行政区划'),
('430100',N'长沙市'),('430200',N'株洲市'),('430300',N'湘潭市'),('430400',N'衡阳市'),('430500',N'邵阳市'),('430600',N'岳阳市'),('430700',N'常德市'),('430800',N'张家界市'),('430900',N'益阳市'),('431000',N'郴州市'),('431100',N'永州市'),('431200',N'怀化市'),('431300',N'娄底市'),('433100',N'湘西土家族苗族自治州'),
('440100',N'广州市'),('440200',N'韶关市'),('440300',N'深圳市'),('440400',N'珠海市'),('440500',N'汕头市'),('440600',N'佛山市'),('440700',N'江门市'),('440800',N'湛江市'),('440900',N'茂名市'),('441200',N'肇庆市'),('441300',N'惠州市'),('441400',N'梅州市'),('441500',N'汕尾市'),('441600',N'河源市'),('441700',N'阳江市'),('441800',N'清远市'),('441900',N'东莞市'),('442000',N'中山市'),('445100',N'潮州市'),('445200',N'揭阳市'),('445300',N'云浮市'),
('450100',N'南宁市'),('450200',N'柳州市'),('450300',N'桂林市'),('450400',N'梧州市'),('450500',N'北海市'),('450600',N'防城港市'),('450700',N'钦州市'),('450800',N'贵港市'),('450900',N'玉林市'),('451000',N'百色市'),('451100',N'贺州市'),('451200',N'河池市'),('451300',N'来宾市'),('451400',N'崇左市'),
('460100',N'海口市'),('460200',N'三亚市'),('460300',N'三沙市'),('460400',N'儋州市'),('469000',N'省直辖县级行政区划'),
('500100',N'市辖区'),('500200',N'县'),
('510100',N'成都市'),('510300',N'自贡市'),('510400',N'攀枝花市'),('510500',N'泸州市'),('510600',N'德阳市'),('510700',N'绵阳市'),('510800',N'广元市'),('510900',N'遂宁市'),('511000',N'内江市'),('511100',N'乐山市'),('511300',N'南充市'),('511400',N'眉山市'),('511500',N'宜宾市'),('511600',N'广安市'),('511700',N'达州市'),('511800',N'雅安市'),('511900',N'巴中市'),('512000',N'资阳市'),('513200',N'阿坝藏族羌族自治州'),('513300',N'甘孜藏族自治州'),('513400',N'凉山彝族自治州'),
('520100',N'贵阳市'),('520200',N'六盘水市'),('520300',N'遵义市'),('520400',N'安顺市'),('520500',N'毕节市'),('520600',N'铜仁市'),('522300',N'黔西南布依族苗族自治州'),('522600',N'黔东南苗族侗族自治州'),('522700',N'黔南布依族苗族自治州'),
('530100',N'昆明市'),('530300',N'曲靖市'),('530400',N'玉溪市'),('530500',N'保山市'),('530600',N'昭通市'),('530700',N'丽江市'),('530800',N'普洱市'),('530900',N'临沧市'),('532300',N'楚雄彝族自治州'),('532500',N'红河哈尼族彝族自治州'),('532600',N'文山壮族苗族自治州'),('532800',N'西双版纳傣族自治州'),('532900',N'大理白族自治州'),('533100',N'德宏傣族景颇族自治州'),('533300',N'怒江傈僳族自治州'),('533400',N'迪庆藏族自治州'),
('540100',N'拉萨市'),('540200',N'日喀则市'),('540300',N'昌都市'),('540400',N'林芝市'),('540500',N'山南市'),('540600',N'那曲市'),('542500',N'阿里地区'),
('610100',N'西安市'),('610200',N'铜川市'),('610300',N'宝鸡市'),('610400',N'咸阳市'),('610500',N'渭南市'),('610600',N'延安市'),('610700',N'汉中市'),('610800',N'榆林市'),('610900',N'安康市'),('611000',N'商洛市'),
('620100',N'兰州市'),('620200',N'嘉峪关市'),('620300',N'金昌市'),('620400',N'白银市'),('620500',N'天水市'),('620600',N'武威市'),('620700',N'张掖市'),('620800',N'平凉市'),('620900',N'酒泉市'),('621000',N'庆阳市'),('621100',N'定西市'),('621200',N'陇南市'),('622900',N'临夏回族自治州'),('623000',N'甘南藏族自治州'),
('630100',N'西宁市'),('630200',N'海东市'),('632200',N'海北藏族自治州'),('632300',N'黄南藏族自治州'),('632500',N'海南藏族自治州'),('632600',N'果洛藏族自治州'),('632700',N'玉树藏族自治州'),('632800',N'海西蒙古族藏族自治州'),
('640100',N'银川市'),('640200',N'石嘴山市'),('640300',N'吴忠市'),('640400',N'固原市'),('640500',N'中卫市'),
('650100',N'乌鲁木齐市'),('650200',N'克拉玛依市'),('650400',N'吐鲁番市'),('650500',N'哈密市'),('652300',N'昌吉回族自治州'),('652700',N'博尔塔拉蒙古自治州'),('652800',N'巴音郭楞蒙古自治州'),('652900',N'阿克苏地区'),('653000',N'克孜勒苏柯尔克孜自治州'),('653100',N'喀什地区'),('653200',N'和田地区'),('654000',N'伊犁哈萨克自治州'),('654200',N'塔城地区'),('654300',N'阿勒泰地区'),('659000',N'自治区直辖县级行政区划'),
('710100',N'台北市'),('710200',N'高雄市'),('710300',N'基隆市'),('710400',N'台中市'),('710500',N'台南市'),('710600',N'新竹市'),('710700',N'嘉义市'),
('810001',N'中西區'),('810002',N'灣仔區'),('810003',N'東區'),('810004',N'南區'),('810005',N'油尖旺區'),('810006',N'深水埗區'),('810007',N'九龍城區'),('810008',N'黃大仙區'),('810009',N'觀塘區'),('810010',N'荃灣區'),('810011',N'屯門區'),('810012',N'元朗區'),('810013',N'北區'),('810014',N'大埔區'),('810015',N'西貢區'),('810016',N'沙田區'),('810017',N'葵青區'),('810018',N'離島區'),
('820001',N'花地瑪堂區'),('820002',N'花王堂區'),('820003',N'望德堂區'),('820004',N'大堂區'),('820005',N'風順堂區'),('820006',N'嘉模堂區'),('820007',N'路氹填海區'),('820008',N'聖方濟各堂區')
GO
if not exists (select 1 from area where code='110101') insert into area(code,name) values
('110101',N'东城区'),('110102',N'西城区'),('110105',N'朝阳区'),('110106',N'丰台区'),('110107',N'石景山区'),('110108',N'海淀区'),('110109',N'门头沟区'),('110111',N'房山区'),('110112',N'通州区'),('110113',N'顺义区'),('110114',N'昌平区'),('110115',N'大兴区'),('110116',N'怀柔区'),('110117',N'平谷区'),('110118',N'密云区'),('110119',N'延庆区'),
('120101',N'和平区'),('120102',N'河东区'),('120103',N'河西区'),('120104',N'南开区'),('120105',N'河北区'),('120106',N'红桥区'),('120110',N'东丽区'),('120111',N'西青区'),('120112',N'津南区'),('120113',N'北辰区'),('120114',N'武清区'),('120115',N'宝坻区'),('120116',N'滨海新区'),('120117',N'宁河区'),('120118',N'静海区'),('120119',N'蓟州区'),
('130101',N'市辖区'),('130102',N'长安区'),('130104',N'桥西区'),('130105',N'新华区'),('130107',N'井陉矿区'),('130108',N'裕华区'),('130109',N'藁城区'),('130110',N'鹿泉区'),('130111',N'栾城区'),('130121',N'井陉县'),('130123',N'正定县'),('130125',N'行唐县'),('130126',N'灵寿县'),('130127',N'高邑县'),('130128',N'深泽县'),('130129',N'赞皇县'),('130130',N'无极县'),('130131',N'平山县'),('130132',N'元氏县'),('130133',N'赵县'),('130171',N'石家庄高新技术产业开发区'),('130172',N'石家庄循环化工园区'),('130181',N'辛集市'),('130183',N'晋州市'),('130184',N'新乐市'),
('130201',N'市辖区'),('130202',N'路南区'),('130203',N'路北区'),('130204',N'古冶区'),('130205',N'开平区'),('130207',N'丰南区'),('130208',N'丰润区'),('130209',N'曹妃甸区'),('130224',N'滦南县'),('130225',N'乐亭县'),('130227',N'迁西县'),('130229',N'玉田县'),('130271',N'河北唐山芦台经济开发区'),('130272',N'唐山市汉沽管理区'),('130273',N'唐山高新技术产业开发区'),('130274',N'河北唐山海港经济开发区'),('130281',N'遵化市'),('130283',N'迁安市'),('130284',N'滦州市'),
('130301',N'市辖区'),('130302',N'海港区'),('130303',N'山海关区'),('130304',N'北戴河区'),('130306',N'抚宁区'),('130321',N'青龙满族自治县'),('130322',N'昌黎县'),('130324',N'卢龙县'),('130371',N'秦皇岛市经济技术开发区'),('130372',N'北戴河新区'),
('130401',N'市辖区'),('130402',N'邯山区'),('130403',N'丛台区'),('130404',N'复兴区'),('130406',N'峰峰矿区'),('130407',N'肥乡区'),('130408',N'永年区'),('130423',N'临漳县'),('130424',N'成安县'),('130425',N'大名县'),('130426',N'涉县'),('130427',N'磁县'),('130430',N'邱县'),('130431',N'鸡泽县'),('130432',N'广平县'),('130433',N'馆陶县'),('130434',N'魏县'),('130435',N'曲周县'),('130471',N'邯郸经济技术开发区'),('130473',N'邯郸冀南新区'),('130481',N'武安市'),
('130501',N'市辖区'),('130502',N'桥东区'),('130503',N'桥西区'),('130521',N'邢台县'),('130522',N'临城县'),('130523',N'内丘县'),('130524',N'柏乡县'),('130525',N'隆尧县'),('130526',N'任县'),('130527',N'南和县'),('130528',N'宁晋县'),('130529',N'巨鹿县'),('130530',N'新河县'),('130531',N'广宗县'),('130532',N'平乡县'),('130533',N'威县'),('130534',N'清河县'),('130535',N'临西县'),('130571',N'河北邢台经济开发区'),('130581',N'南宫市'),('130582',N'沙河市'),
('130601',N'市辖区'),('130602',N'竞秀区'),('130606',N'莲池区'),('130607',N'满城区'),('130608',N'清苑区'),('130609',N'徐水区'),('130623',N'涞水县'),('130624',N'阜平县'),('130626',N'定兴县'),('130627',N'唐县'),('130628',N'高阳县'),('130629',N'容城县'),('130630',N'涞源县'),('130631',N'望都县'),('130632',N'安新县'),('130633',N'易县'),('130634',N'曲阳县'),('130635',N'蠡县'),('130636',N'顺平县'),('130637',N'博野县'),('130638',N'雄县'),('130671',N'保定高新技术产业开发区'),('130672',N'保定白沟新城'),('130681',N'涿州市'),('130682',N'定州市'),('130683',N'安国市'),('130684',N'高碑店市'),
('130701',N'市辖区'),('130702',N'桥东区'),('130703',N'桥西区'),('130705',N'宣化区'),('130706',N'下花园区'),('130708',N'万全区'),('130709',N'崇礼区'),('130722',N'张北县'),('130723',N'康保县'),('130724',N'沽源县'),('130725',N'尚义县'),('130726',N'蔚县'),('130727',N'阳原县'),('130728',N'怀安县'),('130730',N'怀来县'),('130731',N'涿鹿县'),('130732',N'赤城县'),('130771',N'张家口经济开发区'),('130772',N'张家口市察北管理区'),('130773',N'张家口市塞北管理区'),
('130801',N'市辖区'),('130802',N'双桥区'),('130803',N'双滦区'),('130804',N'鹰手营子矿区'),('130821',N'承德县'),('130822',N'兴隆县'),('130824',N'滦平县'),('130825',N'隆化县'),('130826',N'丰宁满族自治县'),('130827',N'宽城满族自治县'),('130828',N'围场满族蒙古族自治县'),('130871',N'承德高新技术产业开发区'),('130881',N'平泉市'),
('130901',N'市辖区'),('130902',N'新华区'),('130903',N'运河区'),('130921',N'沧县'),('130922',N'青县'),('130923',N'东光县'),('130924',N'海兴县'),('130925',N'盐山县'),('130926',N'肃宁县'),('130927',N'南皮县'),('130928',N'吴桥县'),('130929',N'献县'),('130930',N'孟村回族自治县'),('130971',N'河北沧州经济开发区'),('130972',N'沧州高新技术产业开发区'),('130973',N'沧州渤海新区'),('130981',N'泊头市'),('130982',N'任丘市'),('130983',N'黄骅市'),('130984',N'河间市'),
('131001',N'市辖区'),('131002',N'安次区'),('131003',N'广阳区'),('131022',N'固安县'),('131023',N'永清县'),('131024',N'香河县'),('131025',N'大城县'),('131026',N'文安县'),('131028',N'大厂回族自治县'),('131071',N'廊坊经济技术开发区'),('131081',N'霸州市'),('131082',N'三河市'),
('131101',N'市辖区'),('131102',N'桃城区'),('131103',N'冀州区'),('131121',N'枣强县'),('131122',N'武邑县'),('131123',N'武强县'),('131124',N'饶阳县'),('131125',N'安平县'),('131126',N'故城县'),('131127',N'景县'),('131128',N'阜城县'),('131171',N'河北衡水高新技术产业开发区'),('131172',N'衡水滨湖新区'),('131182',N'深州市'),
('140101',N'市辖区'),('140105',N'小店区'),('140106',N'迎泽区'),('140107',N'杏花岭区'),('140108',N'尖草坪区'),('140109',N'万柏林区'),('140110',N'晋源区'),('140121',N'清徐县'),('140122',N'阳曲县'),('140123',N'娄烦县'),('140171',N'山西转型综合改革示范区'),('140181',N'古交市'),
('140201',N'市辖区'),('140212',N'新荣区'),('140213',N'平城区'),('140214',N'云冈区'),('140215',N'云州区'),('140221',N'阳高县'),('140222',N'天镇县'),('140223',N'广灵县'),('140224',N'灵丘县'),('140225',N'浑源县'),('140226',N'左云县'),('140271',N'山西大同经济开发区'),
('140301',N'市辖区'),('140302',N'城区'),('140303',N'矿区'),('140311',N'郊区'),('140321',N'平定县'),('140322',N'盂县'),
('140401',N'市辖区'),('140403',N'潞州区'),('140404',N'上党区'),('140405',N'屯留区'),('140406',N'潞城区'),('140423',N'襄垣县'),('140425',N'平顺县'),('140426',N'黎城县'),('140427',N'壶关县'),('140428',N'长子县'),('140429',N'武乡县'),('140430',N'沁县'),('140431',N'沁源县'),('140471',N'山西长治高新技术产业园区'),
('140501',N'市辖区'),('140502',N'城区'),('140521',N'沁水县'),('140522',N'阳城县'),('140524',N'陵川县'),('140525',N'泽州县'),('140581',N'高平市'),
('140601',N'市辖区'),('140602',N'朔城区'),('140603',N'平鲁区'),('140621',N'山阴县'),('140622',N'应县'),('140623',N'右玉县'),('140671',N'山西朔州经济开发区'),('140681',N'怀仁市'),
('140701',N'市辖区'),('140702',N'榆次区'),('140721',N'榆社县'),('140722',N'左权县'),('140723',N'和顺县'),('140724',N'昔阳县'),('140725',N'寿阳县'),('140726',N'太谷县'),('140727',N'祁县'),('140728',N'平遥县'),('140729',N'灵石县'),('140781',N'介休市'),
('140801',N'市辖区'),('140802',N'盐湖区'),('140821',N'临猗县'),('140822',N'万荣县'),('140823',N'闻喜县'),('140824',N'稷山县'),('140825',N'新绛县'),('140826',N'绛县'),('140827',N'垣曲县'),('140828',N'夏县'),('140829',N'平陆县'),('140830',N'芮城县'),('140881',N'永济市'),('140882',N'河津市'),
('140901',N'市辖区'),('140902',N'忻府区'),('140921',N'定襄县'),('140922',N'五台县'),('140923',N'代县'),('140924',N'繁峙县'),('140925',N'宁武县'),('140926',N'静乐县'),('140927',N'神池县'),('140928',N'五寨县'),('140929',N'岢岚县'),('140930',N'河曲县'),('140931',N'保德县'),('140932',N'偏关县'),('140971',N'五台山风景名胜区'),('140981',N'原平市'),
('141001',N'市辖区'),('141002',N'尧都区'),('141021',N'曲沃县'),('141022',N'翼城县'),('141023',N'襄汾县'),('141024',N'洪洞县'),('141025',N'古县'),('141026',N'安泽县'),('141027',N'浮山县'),('141028',N'吉县'),('141029',N'乡宁县'),('141030',N'大宁县'),('141031',N'隰县'),('141032',N'永和县'),('141033',N'蒲县'),('141034',N'汾西县'),('141081',N'侯马市'),('141082',N'霍州市'),
('141101',N'市辖区'),('141102',N'离石区'),('141121',N'文水县'),('141122',N'交城县'),('141123',N'兴县'),('141124',N'临县'),('141125',N'柳林县'),('141126',N'石楼县'),('141127',N'岚县'),('141128',N'方山县'),('141129',N'中阳县'),('141130',N'交口县'),('141181',N'孝义市'),('141182',N'汾阳市'),
('150101',N'市辖区'),('150102',N'新城区'),('150103',N'回民区'),('150104',N'玉泉区'),('150105',N'赛罕区'),('150121',N'土默特左旗'),('150122',N'托克托县'),('150123',N'和林格尔县'),('150124',N'清水河县'),('150125',N'武川县'),('150171',N'呼和浩特金海工业园区'),('150172',N'呼和浩特经济技术开发区'),
('150201',N'市辖区'),('150202',N'东河区'),('150203',N'昆都仑区'),('150204',N'青山区'),('150205',N'石拐区'),('150206',N'白云鄂博矿区'),('150207',N'九原区'),('150221',N'土默特右旗'),('150222',N'固阳县'),('150223',N'达尔罕茂明安联合旗'),('150271',N'包头稀土高新技术产业开发区'),
('150301',N'市辖区'),('150302',N'海勃湾区'),('150303',N'海南区'),('150304',N'乌达区'),
('150401',N'市辖区'),('150402',N'红山区'),('150403',N'元宝山区'),('150404',N'松山区'),('150421',N'阿鲁科尔沁旗'),('150422',N'巴林左旗'),('150423',N'巴林右旗'),('150424',N'林西县'),('150425',N'克什克腾旗'),('150426',N'翁牛特旗'),('150428',N'喀喇沁旗'),('150429',N'宁城县'),('150430',N'敖汉旗'),
('150501',N'市辖区'),('150502',N'科尔沁区'),('150521',N'科尔沁左翼中旗'),('150522',N'科尔沁左翼后旗'),('150523',N'开鲁县'),('150524',N'库伦旗'),('150525',N'奈曼旗'),('150526',N'扎鲁特旗'),('150571',N'通辽经济技术开发区'),('150581',N'霍林郭勒市'),
('150601',N'市辖区'),('150602',N'东胜区'),('150603',N'康巴什区'),('150621',N'达拉特旗'),('150622',N'准格尔旗'),('150623',N'鄂托克前旗'),('150624',N'鄂托克旗'),('150625',N'杭锦旗'),('150626',N'乌审旗'),('150627',N'伊金霍洛旗'),
('150701',N'市辖区'),('150702',N'海拉尔区'),('150703',N'扎赉诺尔区'),('150721',N'阿荣旗'),('150722',N'莫力达瓦达斡尔族自治旗'),('150723',N'鄂伦春自治旗'),('150724',N'鄂温克族自治旗'),('150725',N'陈巴尔虎旗'),('150726',N'新巴尔虎左旗'),('150727',N'新巴尔虎右旗'),('150781',N'满洲里市'),('150782',N'牙克石市'),('150783',N'扎兰屯市'),('150784',N'额尔古纳市'),('150785',N'根河市'),
('150801',N'市辖区'),('150802',N'临河区'),('150821',N'五原县'),('150822',N'磴口县'),('150823',N'乌拉特前旗'),('150824',N'乌拉特中旗'),('150825',N'乌拉特后旗'),('150826',N'杭锦后旗'),
('150901',N'市辖区'),('150902',N'集宁区'),('150921',N'卓资县'),('150922',N'化德县'),('150923',N'商都县'),('150924',N'兴和县'),('150925',N'凉城县'),('150926',N'察哈尔右翼前旗'),('150927',N'察哈尔右翼中旗'),('150928',N'察哈尔右翼后旗'),('150929',N'四子王旗'),('150981',N'丰镇市'),
('152201',N'乌兰浩特市'),('152202',N'阿尔山市'),('152221',N'科尔沁右翼前旗'),('152222',N'科尔沁右翼中旗'),('152223',N'扎赉特旗'),('152224',N'突泉县'),
('152501',N'二连浩特市'),('152502',N'锡林浩特市'),('152522',N'阿巴嘎旗'),('152523',N'苏尼特左旗'),('152524',N'苏尼特右旗'),('152525',N'东乌珠穆沁旗'),('152526',N'西乌珠穆沁旗'),('152527',N'太仆寺旗'),('152528',N'镶黄旗'),('152529',N'正镶白旗'),('152530',N'正蓝旗'),('152531',N'多伦县'),('152571',N'乌拉盖管委会'),
('152921',N'阿拉善左旗'),('152922',N'阿拉善右旗'),('152923',N'额济纳旗'),('152971',N'内蒙古阿拉善经济开发区'),
('210101',N'市辖区'),('210102',N'和平区'),('210103',N'沈河区'),('210104',N'大东区'),('210105',N'皇姑区'),('210106',N'铁西区'),('210111',N'苏家屯区'),('210112',N'浑南区'),('210113',N'沈北新区'),('210114',N'于洪区'),('210115',N'辽中区'),('210123',N'康平县'),('210124',N'法库县'),('210181',N'新民市'),
('210201',N'市辖区'),('210202',N'中山区'),('210203',N'西岗区'),('210204',N'沙河口区'),('210211',N'甘井子区'),('210212',N'旅顺口区'),('210213',N'金州区'),('210214',N'普兰店区'),('210224',N'长海县'),('210281',N'瓦房店市'),('210283',N'庄河市'),
('210301',N'市辖区'),('210302',N'铁东区'),('210303',N'铁西区'),('210304',N'立山区'),('210311',N'千山区'),('210321',N'台安县'),('210323',N'岫岩满族自治县'),('210381',N'海城市'),
('210401',N'市辖区'),('210402',N'新抚区'),('210403',N'东洲区'),('210404',N'望花区'),('210411',N'顺城区'),('210421',N'抚顺县'),('210422',N'新宾满族自治县'),('210423',N'清原满族自治县'),
('210501',N'市辖区'),('210502',N'平山区'),('210503',N'溪湖区'),('210504',N'明山区'),('210505',N'南芬区'),('210521',N'本溪满族自治县'),('210522',N'桓仁满族自治县'),
('210601',N'市辖区'),('210602',N'元宝区'),('210603',N'振兴区'),('210604',N'振安区'),('210624',N'宽甸满族自治县'),('210681',N'东港市'),('210682',N'凤城市'),
('210701',N'市辖区'),('210702',N'古塔区'),('210703',N'凌河区'),('210711',N'太和区'),('210726',N'黑山县'),('210727',N'义县'),('210781',N'凌海市'),('210782',N'北镇市'),
('210801',N'市辖区'),('210802',N'站前区'),('210803',N'西市区'),('210804',N'鲅鱼圈区'),('210811',N'老边区'),('210881',N'盖州市'),('210882',N'大石桥市'),
('210901',N'市辖区'),('210902',N'海州区'),('210903',N'新邱区'),('210904',N'太平区'),('210905',N'清河门区'),('210911',N'细河区'),('210921',N'阜新蒙古族自治县'),('210922',N'彰武县'),
('211001',N'市辖区'),('211002',N'白塔区'),('211003',N'文圣区'),('211004',N'宏伟区'),('211005',N'弓长岭区'),('211011',N'太子河区'),('211021',N'辽阳县'),('211081',N'灯塔市'),
('211101',N'市辖区'),('211102',N'双台子区'),('211103',N'兴隆台区'),('211104',N'大洼区'),('211122',N'盘山县'),
('211201',N'市辖区'),('211202',N'银州区'),('211204',N'清河区'),('211221',N'铁岭县'),('211223',N'西丰县'),('211224',N'昌图县'),('211281',N'调兵山市'),('211282',N'开原市'),
('211301',N'市辖区'),('211302',N'双塔区'),('211303',N'龙城区'),('211321',N'朝阳县'),('211322',N'建平县'),('211324',N'喀喇沁左翼蒙古族自治县'),('211381',N'北票市'),('211382',N'凌源市'),
('211401',N'市辖区'),('211402',N'连山区'),('211403',N'龙港区'),('211404',N'南票区'),('211421',N'绥中县'),('211422',N'建昌县'),('211481',N'兴城市'),
('220101',N'市辖区'),('220102',N'南关区'),('220103',N'宽城区'),('220104',N'朝阳区'),('220105',N'二道区'),('220106',N'绿园区'),('220112',N'双阳区'),('220113',N'九台区'),('220122',N'农安县'),('220171',N'长春经济技术开发区'),('220172',N'长春净月高新技术产业开发区'),('220173',N'长春高新技术产业开发区'),('220174',N'长春汽车经济技术开发区'),('220182',N'榆树市'),('220183',N'德惠市'),
('220201',N'市辖区'),('220202',N'昌邑区'),('220203',N'龙潭区'),('220204',N'船营区'),('220211',N'丰满区'),('220221',N'永吉县'),('220271',N'吉林经济开发区'),('220272',N'吉林高新技术产业开发区'),('220273',N'吉林中国新加坡食品区'),('220281',N'蛟河市'),('220282',N'桦甸市'),('220283',N'舒兰市'),('220284',N'磐石市'),
('220301',N'市辖区'),('220302',N'铁西区'),('220303',N'铁东区'),('220322',N'梨树县'),('220323',N'伊通满族自治县'),('220381',N'公主岭市'),('220382',N'双辽市'),
('220401',N'市辖区'),('220402',N'龙山区'),('220403',N'西安区'),('220421',N'东丰县'),('220422',N'东辽县'),
('220501',N'市辖区'),('220502',N'东昌区'),('220503',N'二道江区'),('220521',N'通化县'),('220523',N'辉南县'),('220524',N'柳河县'),('220581',N'梅河口市'),('220582',N'集安市'),
('220601',N'市辖区'),('220602',N'浑江区'),('220605',N'江源区'),('220621',N'抚松县'),('220622',N'靖宇县'),('220623',N'长白朝鲜族自治县'),('220681',N'临江市'),
('220701',N'市辖区'),('220702',N'宁江区'),('220721',N'前郭尔罗斯蒙古族自治县'),('220722',N'长岭县'),('220723',N'乾安县'),('220771',N'吉林松原经济开发区'),('220781',N'扶余市'),
('220801',N'市辖区'),('220802',N'洮北区'),('220821',N'镇赉县'),('220822',N'通榆县'),('220871',N'吉林白城经济开发区'),('220881',N'洮南市'),('220882',N'大安市'),
('222401',N'延吉市'),('222402',N'图们市'),('222403',N'敦化市'),('222404',N'珲春市'),('222405',N'龙井市'),('222406',N'和龙市'),('222424',N'汪清县'),('222426',N'安图县'),
('230101',N'市辖区'),('230102',N'道里区'),('230103',N'南岗区'),('230104',N'道外区'),('230108',N'平房区'),('230109',N'松北区'),('230110',N'香坊区'),('230111',N'呼兰区'),('230112',N'阿城区'),('230113',N'双城区'),('230123',N'依兰县'),('230124',N'方正县'),('230125',N'宾县'),('230126',N'巴彦县'),('230127',N'木兰县'),('230128',N'通河县'),('230129',N'延寿县'),('230183',N'尚志市'),('230184',N'五常市'),
('230201',N'市辖区'),('230202',N'龙沙区'),('230203',N'建华区'),('230204',N'铁锋区'),('230205',N'昂昂溪区'),('230206',N'富拉尔基区'),('230207',N'碾子山区'),('230208',N'梅里斯达斡尔族区'),('230221',N'龙江县'),('230223',N'依安县'),('230224',N'泰来县'),('230225',N'甘南县'),('230227',N'富裕县'),('230229',N'克山县'),('230230',N'克东县'),('230231',N'拜泉县'),('230281',N'讷河市'),
('230301',N'市辖区'),('230302',N'鸡冠区'),('230303',N'恒山区'),('230304',N'滴道区'),('230305',N'梨树区'),('230306',N'城子河区'),('230307',N'麻山区'),('230321',N'鸡东县'),('230381',N'虎林市'),('230382',N'密山市'),
('230401',N'市辖区'),('230402',N'向阳区'),('230403',N'工农区'),('230404',N'南山区'),('230405',N'兴安区'),('230406',N'东山区'),('230407',N'兴山区'),('230421',N'萝北县'),('230422',N'绥滨县'),
('230501',N'市辖区'),('230502',N'尖山区'),('230503',N'岭东区'),('230505',N'四方台区'),('230506',N'宝山区'),('230521',N'集贤县'),('230522',N'友谊县'),('230523',N'宝清县'),('230524',N'饶河县'),
('230601',N'市辖区'),('230602',N'萨尔图区'),('230603',N'龙凤区'),('230604',N'让胡路区'),('230605',N'红岗区'),('230606',N'大同区'),('230621',N'肇州县'),('230622',N'肇源县'),('230623',N'林甸县'),('230624',N'杜尔伯特蒙古族自治县'),('230671',N'大庆高新技术产业开发区'),
('230701',N'市辖区'),('230717',N'伊美区'),('230718',N'乌翠区'),('230719',N'友好区'),('230722',N'嘉荫县'),('230723',N'汤旺县'),('230724',N'丰林县'),('230725',N'大箐山县'),('230726',N'南岔县'),('230751',N'金林区'),('230781',N'铁力市'),
('230801',N'市辖区'),('230803',N'向阳区'),('230804',N'前进区'),('230805',N'东风区'),('230811',N'郊区'),('230822',N'桦南县'),('230826',N'桦川县'),('230828',N'汤原县'),('230881',N'同江市'),('230882',N'富锦市'),('230883',N'抚远市'),
('230901',N'市辖区'),('230902',N'新兴区'),('230903',N'桃山区'),('230904',N'茄子河区'),('230921',N'勃利县'),
('231001',N'市辖区'),('231002',N'东安区'),('231003',N'阳明区'),('231004',N'爱民区'),('231005',N'西安区'),('231025',N'林口县'),('231071',N'牡丹江经济技术开发区'),('231081',N'绥芬河市'),('231083',N'海林市'),('231084',N'宁安市'),('231085',N'穆棱市'),('231086',N'东宁市'),
('231101',N'市辖区'),('231102',N'爱辉区'),('231123',N'逊克县'),('231124',N'孙吴县'),('231181',N'北安市'),('231182',N'五大连池市'),('231183',N'嫩江市'),
('231201',N'市辖区'),('231202',N'北林区'),('231221',N'望奎县'),('231222',N'兰西县'),('231223',N'青冈县'),('231224',N'庆安县'),('231225',N'明水县'),('231226',N'绥棱县'),('231281',N'安达市'),('231282',N'肇东市'),('231283',N'海伦市'),
('232701',N'漠河市'),('232721',N'呼玛县'),('232722',N'塔河县'),('232761',N'加格达奇区'),('232762',N'松岭区'),('232763',N'新林区'),('232764',N'呼中区'),
('310101',N'黄浦区'),('310104',N'徐汇区'),('310105',N'长宁区'),('310106',N'静安区'),('310107',N'普陀区'),('310109',N'虹口区'),('310110',N'杨浦区'),('310112',N'闵行区'),('310113',N'宝山区'),('310114',N'嘉定区'),('310115',N'浦东新区'),('310116',N'金山区'),('310117',N'松江区'),('310118',N'青浦区'),('310120',N'奉贤区'),('310151',N'崇明区'),
('320101',N'市辖区'),('320102',N'玄武区'),('320104',N'秦淮区'),('320105',N'建邺区'),('320106',N'鼓楼区'),('320111',N'浦口区'),('320113',N'栖霞区'),('320114',N'雨花台区'),('320115',N'江宁区'),('320116',N'六合区'),('320117',N'溧水区'),('320118',N'高淳区'),
('320201',N'市辖区'),('320205',N'锡山区'),('320206',N'惠山区'),('320211',N'滨湖区'),('320213',N'梁溪区'),('320214',N'新吴区'),('320281',N'江阴市'),('320282',N'宜兴市'),
('320301',N'市辖区'),('320302',N'鼓楼区'),('320303',N'云龙区'),('320305',N'贾汪区'),('320311',N'泉山区'),('320312',N'铜山区'),('320321',N'丰县'),('320322',N'沛县'),('320324',N'睢宁县'),('320371',N'徐州经济技术开发区'),('320381',N'新沂市'),('320382',N'邳州市'),
('320401',N'市辖区'),('320402',N'天宁区'),('320404',N'钟楼区'),('320411',N'新北区'),('320412',N'武进区'),('320413',N'金坛区'),('320481',N'溧阳市'),
('320501',N'市辖区'),('320505',N'虎丘区'),('320506',N'吴中区'),('320507',N'相城区'),('320508',N'姑苏区'),('320509',N'吴江区'),('320571',N'苏州工业园区'),('320581',N'常熟市'),('320582',N'张家港市'),('320583',N'昆山市'),('320585',N'太仓市'),
('320601',N'市辖区'),('320602',N'崇川区'),('320611',N'港闸区'),('320612',N'通州区'),('320623',N'如东县'),('320671',N'南通经济技术开发区'),('320681',N'启东市'),('320682',N'如皋市'),('320684',N'海门市'),('320685',N'海安市'),
('320701',N'市辖区'),('320703',N'连云区'),('320706',N'海州区'),('320707',N'赣榆区'),('320722',N'东海县'),('320723',N'灌云县'),('320724',N'灌南县'),('320771',N'连云港经济技术开发区'),('320772',N'连云港高新技术产业开发区'),
('320801',N'市辖区'),('320803',N'淮安区'),('320804',N'淮阴区'),('320812',N'清江浦区'),('320813',N'洪泽区'),('320826',N'涟水县'),('320830',N'盱眙县'),('320831',N'金湖县'),('320871',N'淮安经济技术开发区'),
('320901',N'市辖区'),('320902',N'亭湖区'),('320903',N'盐都区'),('320904',N'大丰区'),('320921',N'响水县'),('320922',N'滨海县'),('320923',N'阜宁县'),('320924',N'射阳县'),('320925',N'建湖县'),('320971',N'盐城经济技术开发区'),('320981',N'东台市'),
('321001',N'市辖区'),('321002',N'广陵区'),('321003',N'邗江区'),('321012',N'江都区'),('321023',N'宝应县'),('321071',N'扬州经济技术开发区'),('321081',N'仪征市'),('321084',N'高邮市'),
('321101',N'市辖区'),('321102',N'京口区'),('321111',N'润州区'),('321112',N'丹徒区'),('321171',N'镇江新区'),('321181',N'丹阳市'),('321182',N'扬中市'),('321183',N'句容市'),
('321201',N'市辖区'),('321202',N'海陵区'),('321203',N'高港区'),('321204',N'姜堰区'),('321271',N'泰州医药高新技术产业开发区'),('321281',N'兴化市'),('321282',N'靖江市'),('321283',N'泰兴市'),
('321301',N'市辖区'),('321302',N'宿城区'),('321311',N'宿豫区'),('321322',N'沭阳县'),('321323',N'泗阳县'),('321324',N'泗洪县'),('321371',N'宿迁经济技术开发区'),
('330101',N'市辖区'),('330102',N'上城区'),('330103',N'下城区'),('330104',N'江干区'),('330105',N'拱墅区'),('330106',N'西湖区'),('330108',N'滨江区'),('330109',N'萧山区'),('330110',N'余杭区'),('330111',N'富阳区'),('330112',N'临安区'),('330122',N'桐庐县'),('330127',N'淳安县'),('330182',N'建德市'),
('330201',N'市辖区'),('330203',N'海曙区'),('330205',N'江北区'),('330206',N'北仑区'),('330211',N'镇海区'),('330212',N'鄞州区'),('330213',N'奉化区'),('330225',N'象山县'),('330226',N'宁海县'),('330281',N'余姚市'),('330282',N'慈溪市'),
('330301',N'市辖区'),('330302',N'鹿城区'),('330303',N'龙湾区'),('330304',N'瓯海区'),('330305',N'洞头区'),('330324',N'永嘉县'),('330326',N'平阳县'),('330327',N'苍南县'),('330328',N'文成县'),('330329',N'泰顺县'),('330371',N'温州经济技术开发区'),('330381',N'瑞安市'),('330382',N'乐清市'),('330383',N'龙港市'),
('330401',N'市辖区'),('330402',N'南湖区'),('330411',N'秀洲区'),('330421',N'嘉善县'),('330424',N'海盐县'),('330481',N'海宁市'),('330482',N'平湖市'),('330483',N'桐乡市'),
('330501',N'市辖区'),('330502',N'吴兴区')
GO
if not exists (select 1 from area where code='330503') insert into area(code,name) values
('330503',N'南浔区'),('330521',N'德清县'),('330522',N'长兴县'),('330523',N'安吉县'),
('330601',N'市辖区'),('330602',N'越城区'),('330603',N'柯桥区'),('330604',N'上虞区'),('330624',N'新昌县'),('330681',N'诸暨市'),('330683',N'嵊州市'),
('330701',N'市辖区'),('330702',N'婺城区'),('330703',N'金东区'),('330723',N'武义县'),('330726',N'浦江县'),('330727',N'磐安县'),('330781',N'兰溪市'),('330782',N'义乌市'),('330783',N'东阳市'),('330784',N'永康市'),
('330801',N'市辖区'),('330802',N'柯城区'),('330803',N'衢江区'),('330822',N'常山县'),('330824',N'开化县'),('330825',N'龙游县'),('330881',N'江山市'),
('330901',N'市辖区'),('330902',N'定海区'),('330903',N'普陀区'),('330921',N'岱山县'),('330922',N'嵊泗县'),
('331001',N'市辖区'),('331002',N'椒江区'),('331003',N'黄岩区'),('331004',N'路桥区'),('331022',N'三门县'),('331023',N'天台县'),('331024',N'仙居县'),('331081',N'温岭市'),('331082',N'临海市'),('331083',N'玉环市'),
('331101',N'市辖区'),('331102',N'莲都区'),('331121',N'青田县'),('331122',N'缙云县'),('331123',N'遂昌县'),('331124',N'松阳县'),('331125',N'云和县'),('331126',N'庆元县'),('331127',N'景宁畲族自治县'),('331181',N'龙泉市'),
('340101',N'市辖区'),('340102',N'瑶海区'),('340103',N'庐阳区'),('340104',N'蜀山区'),('340111',N'包河区'),('340121',N'长丰县'),('340122',N'肥东县'),('340123',N'肥西县'),('340124',N'庐江县'),('340171',N'合肥高新技术产业开发区'),('340172',N'合肥经济技术开发区'),('340173',N'合肥新站高新技术产业开发区'),('340181',N'巢湖市'),
('340201',N'市辖区'),('340202',N'镜湖区'),('340203',N'弋江区'),('340207',N'鸠江区'),('340208',N'三山区'),('340221',N'芜湖县'),('340222',N'繁昌县'),('340223',N'南陵县'),('340225',N'无为县'),('340271',N'芜湖经济技术开发区'),('340272',N'安徽芜湖长江大桥经济开发区'),
('340301',N'市辖区'),('340302',N'龙子湖区'),('340303',N'蚌山区'),('340304',N'禹会区'),('340311',N'淮上区'),('340321',N'怀远县'),('340322',N'五河县'),('340323',N'固镇县'),('340371',N'蚌埠市高新技术开发区'),('340372',N'蚌埠市经济开发区'),
('340401',N'市辖区'),('340402',N'大通区'),('340403',N'田家庵区'),('340404',N'谢家集区'),('340405',N'八公山区'),('340406',N'潘集区'),('340421',N'凤台县'),('340422',N'寿县'),
('340501',N'市辖区'),('340503',N'花山区'),('340504',N'雨山区'),('340506',N'博望区'),('340521',N'当涂县'),('340522',N'含山县'),('340523',N'和县'),
('340601',N'市辖区'),('340602',N'杜集区'),('340603',N'相山区'),('340604',N'烈山区'),('340621',N'濉溪县'),
('340701',N'市辖区'),('340705',N'铜官区'),('340706',N'义安区'),('340711',N'郊区'),('340722',N'枞阳县'),
('340801',N'市辖区'),('340802',N'迎江区'),('340803',N'大观区'),('340811',N'宜秀区'),('340822',N'怀宁县'),('340825',N'太湖县'),('340826',N'宿松县'),('340827',N'望江县'),('340828',N'岳西县'),('340871',N'安徽安庆经济开发区'),('340881',N'桐城市'),('340882',N'潜山市'),
('341001',N'市辖区'),('341002',N'屯溪区'),('341003',N'黄山区'),('341004',N'徽州区'),('341021',N'歙县'),('341022',N'休宁县'),('341023',N'黟县'),('341024',N'祁门县'),
('341101',N'市辖区'),('341102',N'琅琊区'),('341103',N'南谯区'),('341122',N'来安县'),('341124',N'全椒县'),('341125',N'定远县'),('341126',N'凤阳县'),('341171',N'苏滁现代产业园'),('341172',N'滁州经济技术开发区'),('341181',N'天长市'),('341182',N'明光市'),
('341201',N'市辖区'),('341202',N'颍州区'),('341203',N'颍东区'),('341204',N'颍泉区'),('341221',N'临泉县'),('341222',N'太和县'),('341225',N'阜南县'),('341226',N'颍上县'),('341271',N'阜阳合肥现代产业园区'),('341272',N'阜阳经济技术开发区'),('341282',N'界首市'),
('341301',N'市辖区'),('341302',N'埇桥区'),('341321',N'砀山县'),('341322',N'萧县'),('341323',N'灵璧县'),('341324',N'泗县'),('341371',N'宿州马鞍山现代产业园区'),('341372',N'宿州经济技术开发区'),
('341501',N'市辖区'),('341502',N'金安区'),('341503',N'裕安区'),('341504',N'叶集区'),('341522',N'霍邱县'),('341523',N'舒城县'),('341524',N'金寨县'),('341525',N'霍山县'),
('341601',N'市辖区'),('341602',N'谯城区'),('341621',N'涡阳县'),('341622',N'蒙城县'),('341623',N'利辛县'),
('341701',N'市辖区'),('341702',N'贵池区'),('341721',N'东至县'),('341722',N'石台县'),('341723',N'青阳县'),
('341801',N'市辖区'),('341802',N'宣州区'),('341821',N'郎溪县'),('341823',N'泾县'),('341824',N'绩溪县'),('341825',N'旌德县'),('341871',N'宣城市经济开发区'),('341881',N'宁国市'),('341882',N'广德市'),
('350101',N'市辖区'),('350102',N'鼓楼区'),('350103',N'台江区'),('350104',N'仓山区'),('350105',N'马尾区'),('350111',N'晋安区'),('350112',N'长乐区'),('350121',N'闽侯县'),('350122',N'连江县'),('350123',N'罗源县'),('350124',N'闽清县'),('350125',N'永泰县'),('350128',N'平潭县'),('350181',N'福清市'),
('350201',N'市辖区'),('350203',N'思明区'),('350205',N'海沧区'),('350206',N'湖里区'),('350211',N'集美区'),('350212',N'同安区'),('350213',N'翔安区'),
('350301',N'市辖区'),('350302',N'城厢区'),('350303',N'涵江区'),('350304',N'荔城区'),('350305',N'秀屿区'),('350322',N'仙游县'),
('350401',N'市辖区'),('350402',N'梅列区'),('350403',N'三元区'),('350421',N'明溪县'),('350423',N'清流县'),('350424',N'宁化县'),('350425',N'大田县'),('350426',N'尤溪县'),('350427',N'沙县'),('350428',N'将乐县'),('350429',N'泰宁县'),('350430',N'建宁县'),('350481',N'永安市'),
('350501',N'市辖区'),('350502',N'鲤城区'),('350503',N'丰泽区'),('350504',N'洛江区'),('350505',N'泉港区'),('350521',N'惠安县'),('350524',N'安溪县'),('350525',N'永春县'),('350526',N'德化县'),('350527',N'金门县'),('350581',N'石狮市'),('350582',N'晋江市'),('350583',N'南安市'),
('350601',N'市辖区'),('350602',N'芗城区'),('350603',N'龙文区'),('350622',N'云霄县'),('350623',N'漳浦县'),('350624',N'诏安县'),('350625',N'长泰县'),('350626',N'东山县'),('350627',N'南靖县'),('350628',N'平和县'),('350629',N'华安县'),('350681',N'龙海市'),
('350701',N'市辖区'),('350702',N'延平区'),('350703',N'建阳区'),('350721',N'顺昌县'),('350722',N'浦城县'),('350723',N'光泽县'),('350724',N'松溪县'),('350725',N'政和县'),('350781',N'邵武市'),('350782',N'武夷山市'),('350783',N'建瓯市'),
('350801',N'市辖区'),('350802',N'新罗区'),('350803',N'永定区'),('350821',N'长汀县'),('350823',N'上杭县'),('350824',N'武平县'),('350825',N'连城县'),('350881',N'漳平市'),
('350901',N'市辖区'),('350902',N'蕉城区'),('350921',N'霞浦县'),('350922',N'古田县'),('350923',N'屏南县'),('350924',N'寿宁县'),('350925',N'周宁县'),('350926',N'柘荣县'),('350981',N'福安市'),('350982',N'福鼎市'),
('360101',N'市辖区'),('360102',N'东湖区'),('360103',N'西湖区'),('360104',N'青云谱区'),('360105',N'湾里区'),('360111',N'青山湖区'),('360112',N'新建区'),('360121',N'南昌县'),('360123',N'安义县'),('360124',N'进贤县'),
('360201',N'市辖区'),('360202',N'昌江区'),('360203',N'珠山区'),('360222',N'浮梁县'),('360281',N'乐平市'),
('360301',N'市辖区'),('360302',N'安源区'),('360313',N'湘东区'),('360321',N'莲花县'),('360322',N'上栗县'),('360323',N'芦溪县'),
('360401',N'市辖区'),('360402',N'濂溪区'),('360403',N'浔阳区'),('360404',N'柴桑区'),('360423',N'武宁县'),('360424',N'修水县'),('360425',N'永修县'),('360426',N'德安县'),('360428',N'都昌县'),('360429',N'湖口县'),('360430',N'彭泽县'),('360481',N'瑞昌市'),('360482',N'共青城市'),('360483',N'庐山市'),
('360501',N'市辖区'),('360502',N'渝水区'),('360521',N'分宜县'),
('360601',N'市辖区'),('360602',N'月湖区'),('360603',N'余江区'),('360681',N'贵溪市'),
('360701',N'市辖区'),('360702',N'章贡区'),('360703',N'南康区'),('360704',N'赣县区'),('360722',N'信丰县'),('360723',N'大余县'),('360724',N'上犹县'),('360725',N'崇义县'),('360726',N'安远县'),('360727',N'龙南县'),('360728',N'定南县'),('360729',N'全南县'),('360730',N'宁都县'),('360731',N'于都县'),('360732',N'兴国县'),('360733',N'会昌县'),('360734',N'寻乌县'),('360735',N'石城县'),('360781',N'瑞金市'),
('360801',N'市辖区'),('360802',N'吉州区'),('360803',N'青原区'),('360821',N'吉安县'),('360822',N'吉水县'),('360823',N'峡江县'),('360824',N'新干县'),('360825',N'永丰县'),('360826',N'泰和县'),('360827',N'遂川县'),('360828',N'万安县'),('360829',N'安福县'),('360830',N'永新县'),('360881',N'井冈山市'),
('360901',N'市辖区'),('360902',N'袁州区'),('360921',N'奉新县'),('360922',N'万载县'),('360923',N'上高县'),('360924',N'宜丰县'),('360925',N'靖安县'),('360926',N'铜鼓县'),('360981',N'丰城市'),('360982',N'樟树市'),('360983',N'高安市'),
('361001',N'市辖区'),('361002',N'临川区'),('361003',N'东乡区'),('361021',N'南城县'),('361022',N'黎川县'),('361023',N'南丰县'),('361024',N'崇仁县'),('361025',N'乐安县'),('361026',N'宜黄县'),('361027',N'金溪县'),('361028',N'资溪县'),('361030',N'广昌县'),
('361101',N'市辖区'),('361102',N'信州区'),('361103',N'广丰区'),('361104',N'广信区'),('361123',N'玉山县'),('361124',N'铅山县'),('361125',N'横峰县'),('361126',N'弋阳县'),('361127',N'余干县'),('361128',N'鄱阳县'),('361129',N'万年县'),('361130',N'婺源县'),('361181',N'德兴市'),
('370101',N'市辖区'),('370102',N'历下区'),('370103',N'市中区'),('370104',N'槐荫区'),('370105',N'天桥区'),('370112',N'历城区'),('370113',N'长清区'),('370114',N'章丘区'),('370115',N'济阳区'),('370116',N'莱芜区'),('370117',N'钢城区'),('370124',N'平阴县'),('370126',N'商河县'),('370171',N'济南高新技术产业开发区'),
('370201',N'市辖区'),('370202',N'市南区'),('370203',N'市北区'),('370211',N'黄岛区'),('370212',N'崂山区'),('370213',N'李沧区'),('370214',N'城阳区'),('370215',N'即墨区'),('370271',N'青岛高新技术产业开发区'),('370281',N'胶州市'),('370283',N'平度市'),('370285',N'莱西市'),
('370301',N'市辖区'),('370302',N'淄川区'),('370303',N'张店区'),('370304',N'博山区'),('370305',N'临淄区'),('370306',N'周村区'),('370321',N'桓台县'),('370322',N'高青县'),('370323',N'沂源县'),
('370401',N'市辖区'),('370402',N'市中区'),('370403',N'薛城区'),('370404',N'峄城区'),('370405',N'台儿庄区'),('370406',N'山亭区'),('370481',N'滕州市'),
('370501',N'市辖区'),('370502',N'东营区'),('370503',N'河口区'),('370505',N'垦利区'),('370522',N'利津县'),('370523',N'广饶县'),('370571',N'东营经济技术开发区'),('370572',N'东营港经济开发区'),
('370601',N'市辖区'),('370602',N'芝罘区'),('370611',N'福山区'),('370612',N'牟平区'),('370613',N'莱山区'),('370634',N'长岛县'),('370671',N'烟台高新技术产业开发区'),('370672',N'烟台经济技术开发区'),('370681',N'龙口市'),('370682',N'莱阳市'),('370683',N'莱州市'),('370684',N'蓬莱市'),('370685',N'招远市'),('370686',N'栖霞市'),('370687',N'海阳市'),
('370701',N'市辖区'),('370702',N'潍城区'),('370703',N'寒亭区'),('370704',N'坊子区'),('370705',N'奎文区'),('370724',N'临朐县'),('370725',N'昌乐县'),('370772',N'潍坊滨海经济技术开发区'),('370781',N'青州市'),('370782',N'诸城市'),('370783',N'寿光市'),('370784',N'安丘市'),('370785',N'高密市'),('370786',N'昌邑市'),
('370801',N'市辖区'),('370811',N'任城区'),('370812',N'兖州区'),('370826',N'微山县'),('370827',N'鱼台县'),('370828',N'金乡县'),('370829',N'嘉祥县'),('370830',N'汶上县'),('370831',N'泗水县'),('370832',N'梁山县'),('370871',N'济宁高新技术产业开发区'),('370881',N'曲阜市'),('370883',N'邹城市'),
('370901',N'市辖区'),('370902',N'泰山区'),('370911',N'岱岳区'),('370921',N'宁阳县'),('370923',N'东平县'),('370982',N'新泰市'),('370983',N'肥城市'),
('371001',N'市辖区'),('371002',N'环翠区'),('371003',N'文登区'),('371071',N'威海火炬高技术产业开发区'),('371072',N'威海经济技术开发区'),('371073',N'威海临港经济技术开发区'),('371082',N'荣成市'),('371083',N'乳山市'),
('371101',N'市辖区'),('371102',N'东港区'),('371103',N'岚山区'),('371121',N'五莲县'),('371122',N'莒县'),('371171',N'日照经济技术开发区'),
('371301',N'市辖区'),('371302',N'兰山区'),('371311',N'罗庄区'),('371312',N'河东区'),('371321',N'沂南县'),('371322',N'郯城县'),('371323',N'沂水县'),('371324',N'兰陵县'),('371325',N'费县'),('371326',N'平邑县'),('371327',N'莒南县'),('371328',N'蒙阴县'),('371329',N'临沭县'),('371371',N'临沂高新技术产业开发区'),('371372',N'临沂经济技术开发区'),('371373',N'临沂临港经济开发区'),
('371401',N'市辖区'),('371402',N'德城区'),('371403',N'陵城区'),('371422',N'宁津县'),('371423',N'庆云县'),('371424',N'临邑县'),('371425',N'齐河县'),('371426',N'平原县'),('371427',N'夏津县'),('371428',N'武城县'),('371471',N'德州经济技术开发区'),('371472',N'德州运河经济开发区'),('371481',N'乐陵市'),('371482',N'禹城市'),
('371501',N'市辖区'),('371502',N'东昌府区'),('371503',N'茌平区'),('371521',N'阳谷县'),('371522',N'莘县'),('371524',N'东阿县'),('371525',N'冠县'),('371526',N'高唐县'),('371581',N'临清市'),
('371601',N'市辖区'),('371602',N'滨城区'),('371603',N'沾化区'),('371621',N'惠民县'),('371622',N'阳信县'),('371623',N'无棣县'),('371625',N'博兴县'),('371681',N'邹平市'),
('371701',N'市辖区'),('371702',N'牡丹区'),('371703',N'定陶区'),('371721',N'曹县'),('371722',N'单县'),('371723',N'成武县'),('371724',N'巨野县'),('371725',N'郓城县'),('371726',N'鄄城县'),('371728',N'东明县'),('371771',N'菏泽经济技术开发区'),('371772',N'菏泽高新技术开发区'),
('410101',N'市辖区'),('410102',N'中原区'),('410103',N'二七区'),('410104',N'管城回族区'),('410105',N'金水区'),('410106',N'上街区'),('410108',N'惠济区'),('410122',N'中牟县'),('410171',N'郑州经济技术开发区'),('410172',N'郑州高新技术产业开发区'),('410173',N'郑州航空港经济综合实验区'),('410181',N'巩义市'),('410182',N'荥阳市'),('410183',N'新密市'),('410184',N'新郑市'),('410185',N'登封市'),
('410201',N'市辖区'),('410202',N'龙亭区'),('410203',N'顺河回族区'),('410204',N'鼓楼区'),('410205',N'禹王台区'),('410212',N'祥符区'),('410221',N'杞县'),('410222',N'通许县'),('410223',N'尉氏县'),('410225',N'兰考县'),
('410301',N'市辖区'),('410302',N'老城区'),('410303',N'西工区'),('410304',N'瀍河回族区'),('410305',N'涧西区'),('410306',N'吉利区'),('410311',N'洛龙区'),('410322',N'孟津县'),('410323',N'新安县'),('410324',N'栾川县'),('410325',N'嵩县'),('410326',N'汝阳县'),('410327',N'宜阳县'),('410328',N'洛宁县'),('410329',N'伊川县'),('410371',N'洛阳高新技术产业开发区'),('410381',N'偃师市'),
('410401',N'市辖区'),('410402',N'新华区'),('410403',N'卫东区'),('410404',N'石龙区'),('410411',N'湛河区'),('410421',N'宝丰县'),('410422',N'叶县'),('410423',N'鲁山县'),('410425',N'郏县'),('410471',N'平顶山高新技术产业开发区'),('410472',N'平顶山市城乡一体化示范区'),('410481',N'舞钢市'),('410482',N'汝州市'),
('410501',N'市辖区'),('410502',N'文峰区'),('410503',N'北关区'),('410505',N'殷都区'),('410506',N'龙安区'),('410522',N'安阳县'),('410523',N'汤阴县'),('410526',N'滑县'),('410527',N'内黄县'),('410571',N'安阳高新技术产业开发区'),('410581',N'林州市'),
('410601',N'市辖区'),('410602',N'鹤山区'),('410603',N'山城区'),('410611',N'淇滨区'),('410621',N'浚县'),('410622',N'淇县'),('410671',N'鹤壁经济技术开发区'),
('410701',N'市辖区'),('410702',N'红旗区'),('410703',N'卫滨区'),('410704',N'凤泉区'),('410711',N'牧野区'),('410721',N'新乡县'),('410724',N'获嘉县'),('410725',N'原阳县'),('410726',N'延津县'),('410727',N'封丘县'),('410771',N'新乡高新技术产业开发区'),('410772',N'新乡经济技术开发区'),('410773',N'新乡市平原城乡一体化示范区'),('410781',N'卫辉市'),('410782',N'辉县市'),('410783',N'长垣市'),
('410801',N'市辖区'),('410802',N'解放区'),('410803',N'中站区'),('410804',N'马村区'),('410811',N'山阳区'),('410821',N'修武县'),('410822',N'博爱县'),('410823',N'武陟县'),('410825',N'温县'),('410871',N'焦作城乡一体化示范区'),('410882',N'沁阳市'),('410883',N'孟州市'),
('410901',N'市辖区'),('410902',N'华龙区'),('410922',N'清丰县'),('410923',N'南乐县'),('410926',N'范县'),('410927',N'台前县'),('410928',N'濮阳县'),('410971',N'河南濮阳工业园区'),('410972',N'濮阳经济技术开发区'),
('411001',N'市辖区'),('411002',N'魏都区'),('411003',N'建安区'),('411024',N'鄢陵县'),('411025',N'襄城县'),('411071',N'许昌经济技术开发区'),('411081',N'禹州市'),('411082',N'长葛市'),
('411101',N'市辖区'),('411102',N'源汇区'),('411103',N'郾城区'),('411104',N'召陵区'),('411121',N'舞阳县'),('411122',N'临颍县'),('411171',N'漯河经济技术开发区'),
('411201',N'市辖区'),('411202',N'湖滨区'),('411203',N'陕州区'),('411221',N'渑池县'),('411224',N'卢氏县'),('411271',N'河南三门峡经济开发区'),('411281',N'义马市'),('411282',N'灵宝市'),
('411301',N'市辖区'),('411302',N'宛城区'),('411303',N'卧龙区'),('411321',N'南召县'),('411322',N'方城县'),('411323',N'西峡县'),('411324',N'镇平县'),('411325',N'内乡县'),('411326',N'淅川县'),('411327',N'社旗县'),('411328',N'唐河县'),('411329',N'新野县'),('411330',N'桐柏县'),('411371',N'南阳高新技术产业开发区'),('411372',N'南阳市城乡一体化示范区'),('411381',N'邓州市'),
('411401',N'市辖区'),('411402',N'梁园区'),('411403',N'睢阳区'),('411421',N'民权县'),('411422',N'睢县'),('411423',N'宁陵县'),('411424',N'柘城县'),('411425',N'虞城县'),('411426',N'夏邑县'),('411471',N'豫东综合物流产业聚集区'),('411472',N'河南商丘经济开发区'),('411481',N'永城市'),
('411501',N'市辖区'),('411502',N'浉河区'),('411503',N'平桥区'),('411521',N'罗山县'),('411522',N'光山县'),('411523',N'新县'),('411524',N'商城县'),('411525',N'固始县'),('411526',N'潢川县'),('411527',N'淮滨县'),('411528',N'息县'),('411571',N'信阳高新技术产业开发区'),
('411601',N'市辖区'),('411602',N'川汇区'),('411603',N'淮阳区'),('411621',N'扶沟县'),('411622',N'西华县'),('411623',N'商水县'),('411624',N'沈丘县'),('411625',N'郸城县'),('411627',N'太康县'),('411628',N'鹿邑县'),('411671',N'河南周口经济开发区'),('411681',N'项城市'),
('411701',N'市辖区'),('411702',N'驿城区'),('411721',N'西平县'),('411722',N'上蔡县'),('411723',N'平舆县'),('411724',N'正阳县'),('411725',N'确山县'),('411726',N'泌阳县'),('411727',N'汝南县'),('411728',N'遂平县'),('411729',N'新蔡县'),('411771',N'河南驻马店经济开发区'),
('419001',N'济源市'),
('420101',N'市辖区'),('420102',N'江岸区'),('420103',N'江汉区'),('420104',N'硚口区'),('420105',N'汉阳区'),('420106',N'武昌区'),('420107',N'青山区'),('420111',N'洪山区'),('420112',N'东西湖区'),('420113',N'汉南区'),('420114',N'蔡甸区'),('420115',N'江夏区'),('420116',N'黄陂区'),('420117',N'新洲区'),
('420201',N'市辖区'),('420202',N'黄石港区'),('420203',N'西塞山区'),('420204',N'下陆区'),('420205',N'铁山区'),('420222',N'阳新县'),('420281',N'大冶市'),
('420301',N'市辖区'),('420302',N'茅箭区'),('420303',N'张湾区'),('420304',N'郧阳区'),('420322',N'郧西县'),('420323',N'竹山县'),('420324',N'竹溪县'),('420325',N'房县'),('420381',N'丹江口市'),
('420501',N'市辖区'),('420502',N'西陵区'),('420503',N'伍家岗区'),('420504',N'点军区'),('420505',N'猇亭区'),('420506',N'夷陵区'),('420525',N'远安县'),('420526',N'兴山县'),('420527',N'秭归县'),('420528',N'长阳土家族自治县'),('420529',N'五峰土家族自治县'),('420581',N'宜都市'),('420582',N'当阳市'),('420583',N'枝江市'),
('420601',N'市辖区'),('420602',N'襄城区'),('420606',N'樊城区'),('420607',N'襄州区'),('420624',N'南漳县'),('420625',N'谷城县'),('420626',N'保康县'),('420682',N'老河口市'),('420683',N'枣阳市'),('420684',N'宜城市'),
('420701',N'市辖区'),('420702',N'梁子湖区'),('420703',N'华容区'),('420704',N'鄂城区'),
('420801',N'市辖区'),('420802',N'东宝区'),('420804',N'掇刀区'),('420822',N'沙洋县'),('420881',N'钟祥市'),('420882',N'京山市'),
('420901',N'市辖区'),('420902',N'孝南区'),('420921',N'孝昌县'),('420922',N'大悟县'),('420923',N'云梦县'),('420981',N'应城市'),('420982',N'安陆市'),('420984',N'汉川市'),
('421001',N'市辖区'),('421002',N'沙市区'),('421003',N'荆州区'),('421022',N'公安县'),('421023',N'监利县'),('421024',N'江陵县'),('421071',N'荆州经济技术开发区'),('421081',N'石首市'),('421083',N'洪湖市'),('421087',N'松滋市'),
('421101',N'市辖区'),('421102',N'黄州区'),('421121',N'团风县'),('421122',N'红安县'),('421123',N'罗田县'),('421124',N'英山县'),('421125',N'浠水县'),('421126',N'蕲春县'),('421127',N'黄梅县'),('421171',N'龙感湖管理区'),('421181',N'麻城市'),('421182',N'武穴市'),
('421201',N'市辖区'),('421202',N'咸安区'),('421221',N'嘉鱼县'),('421222',N'通城县'),('421223',N'崇阳县'),('421224',N'通山县'),('421281',N'赤壁市'),
('421301',N'市辖区'),('421303',N'曾都区'),('421321',N'随县'),('421381',N'广水市'),
('422801',N'恩施市'),('422802',N'利川市'),('422822',N'建始县'),('422823',N'巴东县'),('422825',N'宣恩县'),('422826',N'咸丰县'),('422827',N'来凤县'),('422828',N'鹤峰县'),
('429004',N'仙桃市'),('429005',N'潜江市'),('429006',N'天门市'),('429021',N'神农架林区'),
('430101',N'市辖区'),('430102',N'芙蓉区'),('430103',N'天心区'),('430104',N'岳麓区'),('430105',N'开福区'),('430111',N'雨花区'),('430112',N'望城区'),('430121',N'长沙县'),('430181',N'浏阳市'),('430182',N'宁乡市'),
('430201',N'市辖区'),('430202',N'荷塘区'),('430203',N'芦淞区'),('430204',N'石峰区'),('430211',N'天元区'),('430212',N'渌口区'),('430223',N'攸县'),('430224',N'茶陵县'),('430225',N'炎陵县'),('430271',N'云龙示范区'),('430281',N'醴陵市'),
('430301',N'市辖区'),('430302',N'雨湖区'),('430304',N'岳塘区'),('430321',N'湘潭县'),('430371',N'湖南湘潭高新技术产业园区'),('430372',N'湘潭昭山示范区'),('430373',N'湘潭九华示范区'),('430381',N'湘乡市'),('430382',N'韶山市'),
('430401',N'市辖区'),('430405',N'珠晖区'),('430406',N'雁峰区'),('430407',N'石鼓区'),('430408',N'蒸湘区'),('430412',N'南岳区'),('430421',N'衡阳县'),('430422',N'衡南县'),('430423',N'衡山县'),('430424',N'衡东县'),('430426',N'祁东县'),('430471',N'衡阳综合保税区'),('430472',N'湖南衡阳高新技术产业园区'),('430473',N'湖南衡阳松木经济开发区'),('430481',N'耒阳市'),('430482',N'常宁市'),
('430501',N'市辖区'),('430502',N'双清区'),('430503',N'大祥区'),('430511',N'北塔区'),('430522',N'新邵县'),('430523',N'邵阳县'),('430524',N'隆回县'),('430525',N'洞口县'),('430527',N'绥宁县'),('430528',N'新宁县'),('430529',N'城步苗族自治县'),('430581',N'武冈市'),('430582',N'邵东市'),
('430601',N'市辖区'),('430602',N'岳阳楼区'),('430603',N'云溪区'),('430611',N'君山区'),('430621',N'岳阳县'),('430623',N'华容县'),('430624',N'湘阴县'),('430626',N'平江县'),('430671',N'岳阳市屈原管理区'),('430681',N'汨罗市'),('430682',N'临湘市'),
('430701',N'市辖区'),('430702',N'武陵区'),('430703',N'鼎城区'),('430721',N'安乡县'),('430722',N'汉寿县'),('430723',N'澧县'),('430724',N'临澧县'),('430725',N'桃源县'),('430726',N'石门县'),('430771',N'常德市西洞庭管理区'),('430781',N'津市市'),
('430801',N'市辖区'),('430802',N'永定区'),('430811',N'武陵源区'),('430821',N'慈利县'),('430822',N'桑植县'),
('430901',N'市辖区'),('430902',N'资阳区'),('430903',N'赫山区'),('430921',N'南县'),('430922',N'桃江县'),('430923',N'安化县'),('430971',N'益阳市大通湖管理区'),('430972',N'湖南益阳高新技术产业园区'),('430981',N'沅江市'),
('431001',N'市辖区'),('431002',N'北湖区'),('431003',N'苏仙区'),('431021',N'桂阳县'),('431022',N'宜章县'),('431023',N'永兴县'),('431024',N'嘉禾县'),('431025',N'临武县'),('431026',N'汝城县'),('431027',N'桂东县'),('431028',N'安仁县'),('431081',N'资兴市'),
('431101',N'市辖区'),('431102',N'零陵区'),('431103',N'冷水滩区'),('431121',N'祁阳县'),('431122',N'东安县'),('431123',N'双牌县'),('431124',N'道县'),('431125',N'江永县'),('431126',N'宁远县'),('431127',N'蓝山县'),('431128',N'新田县')
GO
if not exists (select 1 from area where code='431129') insert into area(code,name) values
('431129',N'江华瑶族自治县'),('431171',N'永州经济技术开发区'),('431172',N'永州市金洞管理区'),('431173',N'永州市回龙圩管理区'),
('431201',N'市辖区'),('431202',N'鹤城区'),('431221',N'中方县'),('431222',N'沅陵县'),('431223',N'辰溪县'),('431224',N'溆浦县'),('431225',N'会同县'),('431226',N'麻阳苗族自治县'),('431227',N'新晃侗族自治县'),('431228',N'芷江侗族自治县'),('431229',N'靖州苗族侗族自治县'),('431230',N'通道侗族自治县'),('431271',N'怀化市洪江管理区'),('431281',N'洪江市'),
('431301',N'市辖区'),('431302',N'娄星区'),('431321',N'双峰县'),('431322',N'新化县'),('431381',N'冷水江市'),('431382',N'涟源市'),
('433101',N'吉首市'),('433122',N'泸溪县'),('433123',N'凤凰县'),('433124',N'花垣县'),('433125',N'保靖县'),('433126',N'古丈县'),('433127',N'永顺县'),('433130',N'龙山县'),('433173',N'湖南永顺经济开发区'),
('440101',N'市辖区'),('440103',N'荔湾区'),('440104',N'越秀区'),('440105',N'海珠区'),('440106',N'天河区'),('440111',N'白云区'),('440112',N'黄埔区'),('440113',N'番禺区'),('440114',N'花都区'),('440115',N'南沙区'),('440117',N'从化区'),('440118',N'增城区'),
('440201',N'市辖区'),('440203',N'武江区'),('440204',N'浈江区'),('440205',N'曲江区'),('440222',N'始兴县'),('440224',N'仁化县'),('440229',N'翁源县'),('440232',N'乳源瑶族自治县'),('440233',N'新丰县'),('440281',N'乐昌市'),('440282',N'南雄市'),
('440301',N'市辖区'),('440303',N'罗湖区'),('440304',N'福田区'),('440305',N'南山区'),('440306',N'宝安区'),('440307',N'龙岗区'),('440308',N'盐田区'),('440309',N'龙华区'),('440310',N'坪山区'),('440311',N'光明区'),
('440401',N'市辖区'),('440402',N'香洲区'),('440403',N'斗门区'),('440404',N'金湾区'),
('440501',N'市辖区'),('440507',N'龙湖区'),('440511',N'金平区'),('440512',N'濠江区'),('440513',N'潮阳区'),('440514',N'潮南区'),('440515',N'澄海区'),('440523',N'南澳县'),
('440601',N'市辖区'),('440604',N'禅城区'),('440605',N'南海区'),('440606',N'顺德区'),('440607',N'三水区'),('440608',N'高明区'),
('440701',N'市辖区'),('440703',N'蓬江区'),('440704',N'江海区'),('440705',N'新会区'),('440781',N'台山市'),('440783',N'开平市'),('440784',N'鹤山市'),('440785',N'恩平市'),
('440801',N'市辖区'),('440802',N'赤坎区'),('440803',N'霞山区'),('440804',N'坡头区'),('440811',N'麻章区'),('440823',N'遂溪县'),('440825',N'徐闻县'),('440881',N'廉江市'),('440882',N'雷州市'),('440883',N'吴川市'),
('440901',N'市辖区'),('440902',N'茂南区'),('440904',N'电白区'),('440981',N'高州市'),('440982',N'化州市'),('440983',N'信宜市'),
('441201',N'市辖区'),('441202',N'端州区'),('441203',N'鼎湖区'),('441204',N'高要区'),('441223',N'广宁县'),('441224',N'怀集县'),('441225',N'封开县'),('441226',N'德庆县'),('441284',N'四会市'),
('441301',N'市辖区'),('441302',N'惠城区'),('441303',N'惠阳区'),('441322',N'博罗县'),('441323',N'惠东县'),('441324',N'龙门县'),
('441401',N'市辖区'),('441402',N'梅江区'),('441403',N'梅县区'),('441422',N'大埔县'),('441423',N'丰顺县'),('441424',N'五华县'),('441426',N'平远县'),('441427',N'蕉岭县'),('441481',N'兴宁市'),
('441501',N'市辖区'),('441502',N'城区'),('441521',N'海丰县'),('441523',N'陆河县'),('441581',N'陆丰市'),
('441601',N'市辖区'),('441602',N'源城区'),('441621',N'紫金县'),('441622',N'龙川县'),('441623',N'连平县'),('441624',N'和平县'),('441625',N'东源县'),
('441701',N'市辖区'),('441702',N'江城区'),('441704',N'阳东区'),('441721',N'阳西县'),('441781',N'阳春市'),
('441801',N'市辖区'),('441802',N'清城区'),('441803',N'清新区'),('441821',N'佛冈县'),('441823',N'阳山县'),('441825',N'连山壮族瑶族自治县'),('441826',N'连南瑶族自治县'),('441881',N'英德市'),('441882',N'连州市'),
('441900003',N'东城街道'),('441900004',N'南城街道'),('441900005',N'万江街道'),('441900006',N'莞城街道'),('441900101',N'石碣镇'),('441900102',N'石龙镇'),('441900103',N'茶山镇'),('441900104',N'石排镇'),('441900105',N'企石镇'),('441900106',N'横沥镇'),('441900107',N'桥头镇'),('441900108',N'谢岗镇'),('441900109',N'东坑镇'),('441900110',N'常平镇'),('441900111',N'寮步镇'),('441900112',N'樟木头镇'),('441900113',N'大朗镇'),('441900114',N'黄江镇'),('441900115',N'清溪镇'),('441900116',N'塘厦镇'),('441900117',N'凤岗镇'),('441900118',N'大岭山镇'),('441900119',N'长安镇'),('441900121',N'虎门镇'),('441900122',N'厚街镇'),('441900123',N'沙田镇'),('441900124',N'道滘镇'),('441900125',N'洪梅镇'),('441900126',N'麻涌镇'),('441900127',N'望牛墩镇'),('441900128',N'中堂镇'),('441900129',N'高埗镇'),('441900401',N'松山湖'),('441900402',N'东莞港'),('441900403',N'东莞生态园'),
('442000001',N'石岐街道'),('442000002',N'东区街道'),('442000003',N'中山港街道'),('442000004',N'西区街道'),('442000005',N'南区街道'),('442000006',N'五桂山街道'),('442000100',N'小榄镇'),('442000101',N'黄圃镇'),('442000102',N'民众镇'),('442000103',N'东凤镇'),('442000104',N'东升镇'),('442000105',N'古镇镇'),('442000106',N'沙溪镇'),('442000107',N'坦洲镇'),('442000108',N'港口镇'),('442000109',N'三角镇'),('442000110',N'横栏镇'),('442000111',N'南头镇'),('442000112',N'阜沙镇'),('442000113',N'南朗镇'),('442000114',N'三乡镇'),('442000115',N'板芙镇'),('442000116',N'大涌镇'),('442000117',N'神湾镇'),
('445101',N'市辖区'),('445102',N'湘桥区'),('445103',N'潮安区'),('445122',N'饶平县'),
('445201',N'市辖区'),('445202',N'榕城区'),('445203',N'揭东区'),('445222',N'揭西县'),('445224',N'惠来县'),('445281',N'普宁市'),
('445301',N'市辖区'),('445302',N'云城区'),('445303',N'云安区'),('445321',N'新兴县'),('445322',N'郁南县'),('445381',N'罗定市'),
('450101',N'市辖区'),('450102',N'兴宁区'),('450103',N'青秀区'),('450105',N'江南区'),('450107',N'西乡塘区'),('450108',N'良庆区'),('450109',N'邕宁区'),('450110',N'武鸣区'),('450123',N'隆安县'),('450124',N'马山县'),('450125',N'上林县'),('450126',N'宾阳县'),('450127',N'横县'),
('450201',N'市辖区'),('450202',N'城中区'),('450203',N'鱼峰区'),('450204',N'柳南区'),('450205',N'柳北区'),('450206',N'柳江区'),('450222',N'柳城县'),('450223',N'鹿寨县'),('450224',N'融安县'),('450225',N'融水苗族自治县'),('450226',N'三江侗族自治县'),
('450301',N'市辖区'),('450302',N'秀峰区'),('450303',N'叠彩区'),('450304',N'象山区'),('450305',N'七星区'),('450311',N'雁山区'),('450312',N'临桂区'),('450321',N'阳朔县'),('450323',N'灵川县'),('450324',N'全州县'),('450325',N'兴安县'),('450326',N'永福县'),('450327',N'灌阳县'),('450328',N'龙胜各族自治县'),('450329',N'资源县'),('450330',N'平乐县'),('450332',N'恭城瑶族自治县'),('450381',N'荔浦市'),
('450401',N'市辖区'),('450403',N'万秀区'),('450405',N'长洲区'),('450406',N'龙圩区'),('450421',N'苍梧县'),('450422',N'藤县'),('450423',N'蒙山县'),('450481',N'岑溪市'),
('450501',N'市辖区'),('450502',N'海城区'),('450503',N'银海区'),('450512',N'铁山港区'),('450521',N'合浦县'),
('450601',N'市辖区'),('450602',N'港口区'),('450603',N'防城区'),('450621',N'上思县'),('450681',N'东兴市'),
('450701',N'市辖区'),('450702',N'钦南区'),('450703',N'钦北区'),('450721',N'灵山县'),('450722',N'浦北县'),
('450801',N'市辖区'),('450802',N'港北区'),('450803',N'港南区'),('450804',N'覃塘区'),('450821',N'平南县'),('450881',N'桂平市'),
('450901',N'市辖区'),('450902',N'玉州区'),('450903',N'福绵区'),('450921',N'容县'),('450922',N'陆川县'),('450923',N'博白县'),('450924',N'兴业县'),('450981',N'北流市'),
('451001',N'市辖区'),('451002',N'右江区'),('451003',N'田阳区'),('451022',N'田东县'),('451023',N'平果县'),('451024',N'德保县'),('451026',N'那坡县'),('451027',N'凌云县'),('451028',N'乐业县'),('451029',N'田林县'),('451030',N'西林县'),('451031',N'隆林各族自治县'),('451081',N'靖西市'),
('451101',N'市辖区'),('451102',N'八步区'),('451103',N'平桂区'),('451121',N'昭平县'),('451122',N'钟山县'),('451123',N'富川瑶族自治县'),
('451201',N'市辖区'),('451202',N'金城江区'),('451203',N'宜州区'),('451221',N'南丹县'),('451222',N'天峨县'),('451223',N'凤山县'),('451224',N'东兰县'),('451225',N'罗城仫佬族自治县'),('451226',N'环江毛南族自治县'),('451227',N'巴马瑶族自治县'),('451228',N'都安瑶族自治县'),('451229',N'大化瑶族自治县'),
('451301',N'市辖区'),('451302',N'兴宾区'),('451321',N'忻城县'),('451322',N'象州县'),('451323',N'武宣县'),('451324',N'金秀瑶族自治县'),('451381',N'合山市'),
('451401',N'市辖区'),('451402',N'江州区'),('451421',N'扶绥县'),('451422',N'宁明县'),('451423',N'龙州县'),('451424',N'大新县'),('451425',N'天等县'),('451481',N'凭祥市'),
('460101',N'市辖区'),('460105',N'秀英区'),('460106',N'龙华区'),('460107',N'琼山区'),('460108',N'美兰区'),
('460201',N'市辖区'),('460202',N'海棠区'),('460203',N'吉阳区'),('460204',N'天涯区'),('460205',N'崖州区'),
('460321',N'西沙群岛'),('460322',N'南沙群岛'),('460323',N'中沙群岛的岛礁及其海域'),
('460400100',N'那大镇'),('460400101',N'和庆镇'),('460400102',N'南丰镇'),('460400103',N'大成镇'),('460400104',N'雅星镇'),('460400105',N'兰洋镇'),('460400106',N'光村镇'),('460400107',N'木棠镇'),('460400108',N'海头镇'),('460400109',N'峨蔓镇'),('460400111',N'王五镇'),('460400112',N'白马井镇'),('460400113',N'中和镇'),('460400114',N'排浦镇'),('460400115',N'东成镇'),('460400116',N'新州镇'),('460400499',N'洋浦经济开发区'),('460400500',N'华南热作学院'),
('469001',N'五指山市'),('469002',N'琼海市'),('469005',N'文昌市'),('469006',N'万宁市'),('469007',N'东方市'),('469021',N'定安县'),('469022',N'屯昌县'),('469023',N'澄迈县'),('469024',N'临高县'),('469025',N'白沙黎族自治县'),('469026',N'昌江黎族自治县'),('469027',N'乐东黎族自治县'),('469028',N'陵水黎族自治县'),('469029',N'保亭黎族苗族自治县'),('469030',N'琼中黎族苗族自治县'),
('500101',N'万州区'),('500102',N'涪陵区'),('500103',N'渝中区'),('500104',N'大渡口区'),('500105',N'江北区'),('500106',N'沙坪坝区'),('500107',N'九龙坡区'),('500108',N'南岸区'),('500109',N'北碚区'),('500110',N'綦江区'),('500111',N'大足区'),('500112',N'渝北区'),('500113',N'巴南区'),('500114',N'黔江区'),('500115',N'长寿区'),('500116',N'江津区'),('500117',N'合川区'),('500118',N'永川区'),('500119',N'南川区'),('500120',N'璧山区'),('500151',N'铜梁区'),('500152',N'潼南区'),('500153',N'荣昌区'),('500154',N'开州区'),('500155',N'梁平区'),('500156',N'武隆区'),
('500229',N'城口县'),('500230',N'丰都县'),('500231',N'垫江县'),('500233',N'忠县'),('500235',N'云阳县'),('500236',N'奉节县'),('500237',N'巫山县'),('500238',N'巫溪县'),('500240',N'石柱土家族自治县'),('500241',N'秀山土家族苗族自治县'),('500242',N'酉阳土家族苗族自治县'),('500243',N'彭水苗族土家族自治县'),
('510101',N'市辖区'),('510104',N'锦江区'),('510105',N'青羊区'),('510106',N'金牛区'),('510107',N'武侯区'),('510108',N'成华区'),('510112',N'龙泉驿区'),('510113',N'青白江区'),('510114',N'新都区'),('510115',N'温江区'),('510116',N'双流区'),('510117',N'郫都区'),('510121',N'金堂县'),('510129',N'大邑县'),('510131',N'蒲江县'),('510132',N'新津县'),('510181',N'都江堰市'),('510182',N'彭州市'),('510183',N'邛崃市'),('510184',N'崇州市'),('510185',N'简阳市'),
('510301',N'市辖区'),('510302',N'自流井区'),('510303',N'贡井区'),('510304',N'大安区'),('510311',N'沿滩区'),('510321',N'荣县'),('510322',N'富顺县'),
('510401',N'市辖区'),('510402',N'东区'),('510403',N'西区'),('510411',N'仁和区'),('510421',N'米易县'),('510422',N'盐边县'),
('510501',N'市辖区'),('510502',N'江阳区'),('510503',N'纳溪区'),('510504',N'龙马潭区'),('510521',N'泸县'),('510522',N'合江县'),('510524',N'叙永县'),('510525',N'古蔺县'),
('510601',N'市辖区'),('510603',N'旌阳区'),('510604',N'罗江区'),('510623',N'中江县'),('510681',N'广汉市'),('510682',N'什邡市'),('510683',N'绵竹市'),
('510701',N'市辖区'),('510703',N'涪城区'),('510704',N'游仙区'),('510705',N'安州区'),('510722',N'三台县'),('510723',N'盐亭县'),('510725',N'梓潼县'),('510726',N'北川羌族自治县'),('510727',N'平武县'),('510781',N'江油市'),
('510801',N'市辖区'),('510802',N'利州区'),('510811',N'昭化区'),('510812',N'朝天区'),('510821',N'旺苍县'),('510822',N'青川县'),('510823',N'剑阁县'),('510824',N'苍溪县'),
('510901',N'市辖区'),('510903',N'船山区'),('510904',N'安居区'),('510921',N'蓬溪县'),('510923',N'大英县'),('510981',N'射洪市'),
('511001',N'市辖区'),('511002',N'市中区'),('511011',N'东兴区'),('511024',N'威远县'),('511025',N'资中县'),('511071',N'内江经济开发区'),('511083',N'隆昌市'),
('511101',N'市辖区'),('511102',N'市中区'),('511111',N'沙湾区'),('511112',N'五通桥区'),('511113',N'金口河区'),('511123',N'犍为县'),('511124',N'井研县'),('511126',N'夹江县'),('511129',N'沐川县'),('511132',N'峨边彝族自治县'),('511133',N'马边彝族自治县'),('511181',N'峨眉山市'),
('511301',N'市辖区'),('511302',N'顺庆区'),('511303',N'高坪区'),('511304',N'嘉陵区'),('511321',N'南部县'),('511322',N'营山县'),('511323',N'蓬安县'),('511324',N'仪陇县'),('511325',N'西充县'),('511381',N'阆中市'),
('511401',N'市辖区'),('511402',N'东坡区'),('511403',N'彭山区'),('511421',N'仁寿县'),('511423',N'洪雅县'),('511424',N'丹棱县'),('511425',N'青神县'),
('511501',N'市辖区'),('511502',N'翠屏区'),('511503',N'南溪区'),('511504',N'叙州区'),('511523',N'江安县'),('511524',N'长宁县'),('511525',N'高县'),('511526',N'珙县'),('511527',N'筠连县'),('511528',N'兴文县'),('511529',N'屏山县'),
('511601',N'市辖区'),('511602',N'广安区'),('511603',N'前锋区'),('511621',N'岳池县'),('511622',N'武胜县'),('511623',N'邻水县'),('511681',N'华蓥市'),
('511701',N'市辖区'),('511702',N'通川区'),('511703',N'达川区'),('511722',N'宣汉县'),('511723',N'开江县'),('511724',N'大竹县'),('511725',N'渠县'),('511771',N'达州经济开发区'),('511781',N'万源市'),
('511801',N'市辖区'),('511802',N'雨城区'),('511803',N'名山区'),('511822',N'荥经县'),('511823',N'汉源县'),('511824',N'石棉县'),('511825',N'天全县'),('511826',N'芦山县'),('511827',N'宝兴县'),
('511901',N'市辖区'),('511902',N'巴州区'),('511903',N'恩阳区'),('511921',N'通江县'),('511922',N'南江县'),('511923',N'平昌县'),('511971',N'巴中经济开发区'),
('512001',N'市辖区'),('512002',N'雁江区'),('512021',N'安岳县'),('512022',N'乐至县'),
('513201',N'马尔康市'),('513221',N'汶川县'),('513222',N'理县'),('513223',N'茂县'),('513224',N'松潘县'),('513225',N'九寨沟县'),('513226',N'金川县'),('513227',N'小金县'),('513228',N'黑水县'),('513230',N'壤塘县'),('513231',N'阿坝县'),('513232',N'若尔盖县'),('513233',N'红原县'),
('513301',N'康定市'),('513322',N'泸定县'),('513323',N'丹巴县'),('513324',N'九龙县'),('513325',N'雅江县'),('513326',N'道孚县'),('513327',N'炉霍县'),('513328',N'甘孜县'),('513329',N'新龙县'),('513330',N'德格县'),('513331',N'白玉县'),('513332',N'石渠县'),('513333',N'色达县'),('513334',N'理塘县'),('513335',N'巴塘县'),('513336',N'乡城县'),('513337',N'稻城县'),('513338',N'得荣县'),
('513401',N'西昌市'),('513422',N'木里藏族自治县'),('513423',N'盐源县'),('513424',N'德昌县'),('513425',N'会理县'),('513426',N'会东县'),('513427',N'宁南县'),('513428',N'普格县'),('513429',N'布拖县'),('513430',N'金阳县'),('513431',N'昭觉县'),('513432',N'喜德县'),('513433',N'冕宁县'),('513434',N'越西县'),('513435',N'甘洛县'),('513436',N'美姑县'),('513437',N'雷波县'),
('520101',N'市辖区'),('520102',N'南明区'),('520103',N'云岩区'),('520111',N'花溪区'),('520112',N'乌当区'),('520113',N'白云区'),('520115',N'观山湖区'),('520121',N'开阳县'),('520122',N'息烽县'),('520123',N'修文县'),('520181',N'清镇市'),
('520201',N'钟山区'),('520203',N'六枝特区'),('520221',N'水城县'),('520281',N'盘州市'),
('520301',N'市辖区'),('520302',N'红花岗区'),('520303',N'汇川区'),('520304',N'播州区'),('520322',N'桐梓县'),('520323',N'绥阳县'),('520324',N'正安县'),('520325',N'道真仡佬族苗族自治县'),('520326',N'务川仡佬族苗族自治县'),('520327',N'凤冈县'),('520328',N'湄潭县'),('520329',N'余庆县'),('520330',N'习水县'),('520381',N'赤水市'),('520382',N'仁怀市'),
('520401',N'市辖区'),('520402',N'西秀区'),('520403',N'平坝区'),('520422',N'普定县'),('520423',N'镇宁布依族苗族自治县'),('520424',N'关岭布依族苗族自治县'),('520425',N'紫云苗族布依族自治县'),
('520501',N'市辖区'),('520502',N'七星关区'),('520521',N'大方县'),('520522',N'黔西县'),('520523',N'金沙县'),('520524',N'织金县'),('520525',N'纳雍县'),('520526',N'威宁彝族回族苗族自治县'),('520527',N'赫章县'),
('520601',N'市辖区'),('520602',N'碧江区'),('520603',N'万山区'),('520621',N'江口县'),('520622',N'玉屏侗族自治县'),('520623',N'石阡县'),('520624',N'思南县'),('520625',N'印江土家族苗族自治县'),('520626',N'德江县'),('520627',N'沿河土家族自治县'),('520628',N'松桃苗族自治县'),
('522301',N'兴义市'),('522302',N'兴仁市'),('522323',N'普安县'),('522324',N'晴隆县'),('522325',N'贞丰县'),('522326',N'望谟县'),('522327',N'册亨县'),('522328',N'安龙县'),
('522601',N'凯里市'),('522622',N'黄平县'),('522623',N'施秉县'),('522624',N'三穗县'),('522625',N'镇远县'),('522626',N'岑巩县'),('522627',N'天柱县'),('522628',N'锦屏县'),('522629',N'剑河县'),('522630',N'台江县'),('522631',N'黎平县'),('522632',N'榕江县'),('522633',N'从江县'),('522634',N'雷山县'),('522635',N'麻江县'),('522636',N'丹寨县'),
('522701',N'都匀市'),('522702',N'福泉市'),('522722',N'荔波县'),('522723',N'贵定县'),('522725',N'瓮安县'),('522726',N'独山县'),('522727',N'平塘县'),('522728',N'罗甸县'),('522729',N'长顺县'),('522730',N'龙里县'),('522731',N'惠水县'),('522732',N'三都水族自治县'),
('530101',N'市辖区'),('530102',N'五华区'),('530103',N'盘龙区'),('530111',N'官渡区'),('530112',N'西山区'),('530113',N'东川区'),('530114',N'呈贡区'),('530115',N'晋宁区'),('530124',N'富民县'),('530125',N'宜良县'),('530126',N'石林彝族自治县'),('530127',N'嵩明县'),('530128',N'禄劝彝族苗族自治县'),('530129',N'寻甸回族彝族自治县'),('530181',N'安宁市'),
('530301',N'市辖区'),('530302',N'麒麟区'),('530303',N'沾益区'),('530304',N'马龙区'),('530322',N'陆良县'),('530323',N'师宗县'),('530324',N'罗平县'),('530325',N'富源县'),('530326',N'会泽县'),('530381',N'宣威市'),
('530401',N'市辖区'),('530402',N'红塔区'),('530403',N'江川区'),('530422',N'澄江县'),('530423',N'通海县'),('530424',N'华宁县'),('530425',N'易门县'),('530426',N'峨山彝族自治县'),('530427',N'新平彝族傣族自治县'),('530428',N'元江哈尼族彝族傣族自治县'),
('530501',N'市辖区'),('530502',N'隆阳区'),('530521',N'施甸县'),('530523',N'龙陵县'),('530524',N'昌宁县'),('530581',N'腾冲市'),
('530601',N'市辖区'),('530602',N'昭阳区'),('530621',N'鲁甸县'),('530622',N'巧家县'),('530623',N'盐津县'),('530624',N'大关县'),('530625',N'永善县'),('530626',N'绥江县'),('530627',N'镇雄县'),('530628',N'彝良县'),('530629',N'威信县'),('530681',N'水富市'),
('530701',N'市辖区'),('530702',N'古城区'),('530721',N'玉龙纳西族自治县'),('530722',N'永胜县'),('530723',N'华坪县'),('530724',N'宁蒗彝族自治县'),
('530801',N'市辖区'),('530802',N'思茅区'),('530821',N'宁洱哈尼族彝族自治县'),('530822',N'墨江哈尼族自治县'),('530823',N'景东彝族自治县'),('530824',N'景谷傣族彝族自治县'),('530825',N'镇沅彝族哈尼族拉祜族自治县'),('530826',N'江城哈尼族彝族自治县'),('530827',N'孟连傣族拉祜族佤族自治县'),('530828',N'澜沧拉祜族自治县'),('530829',N'西盟佤族自治县'),
('530901',N'市辖区'),('530902',N'临翔区'),('530921',N'凤庆县'),('530922',N'云县'),('530923',N'永德县'),('530924',N'镇康县'),('530925',N'双江拉祜族佤族布朗族傣族自治县'),('530926',N'耿马傣族佤族自治县'),('530927',N'沧源佤族自治县'),
('532301',N'楚雄市'),('532322',N'双柏县'),('532323',N'牟定县'),('532324',N'南华县'),('532325',N'姚安县'),('532326',N'大姚县'),('532327',N'永仁县'),('532328',N'元谋县'),('532329',N'武定县'),('532331',N'禄丰县'),
('532501',N'个旧市'),('532502',N'开远市'),('532503',N'蒙自市'),('532504',N'弥勒市'),('532523',N'屏边苗族自治县'),('532524',N'建水县'),('532525',N'石屏县'),('532527',N'泸西县'),('532528',N'元阳县'),('532529',N'红河县'),('532530',N'金平苗族瑶族傣族自治县'),('532531',N'绿春县'),('532532',N'河口瑶族自治县'),
('532601',N'文山市'),('532622',N'砚山县'),('532623',N'西畴县'),('532624',N'麻栗坡县'),('532625',N'马关县'),('532626',N'丘北县'),('532627',N'广南县'),('532628',N'富宁县'),
('532801',N'景洪市'),('532822',N'勐海县'),('532823',N'勐腊县'),
('532901',N'大理市'),('532922',N'漾濞彝族自治县'),('532923',N'祥云县'),('532924',N'宾川县'),('532925',N'弥渡县'),('532926',N'南涧彝族自治县'),('532927',N'巍山彝族回族自治县'),('532928',N'永平县'),('532929',N'云龙县'),('532930',N'洱源县'),('532931',N'剑川县'),('532932',N'鹤庆县'),
('533102',N'瑞丽市'),('533103',N'芒市'),('533122',N'梁河县'),('533123',N'盈江县'),('533124',N'陇川县'),
('533301',N'泸水市'),('533323',N'福贡县'),('533324',N'贡山独龙族怒族自治县'),('533325',N'兰坪白族普米族自治县'),
('533401',N'香格里拉市'),('533422',N'德钦县'),('533423',N'维西傈僳族自治县'),
('540101',N'市辖区'),('540102',N'城关区'),('540103',N'堆龙德庆区'),('540104',N'达孜区'),('540121',N'林周县'),('540122',N'当雄县'),('540123',N'尼木县'),('540124',N'曲水县'),('540127',N'墨竹工卡县'),('540171',N'格尔木藏青工业园区'),('540172',N'拉萨经济技术开发区'),('540173',N'西藏文化旅游创意园区'),('540174',N'达孜工业园区'),
('540202',N'桑珠孜区'),('540221',N'南木林县'),('540222',N'江孜县'),('540223',N'定日县'),('540224',N'萨迦县'),('540225',N'拉孜县'),('540226',N'昂仁县'),('540227',N'谢通门县'),('540228',N'白朗县'),('540229',N'仁布县'),('540230',N'康马县'),('540231',N'定结县'),('540232',N'仲巴县'),('540233',N'亚东县'),('540234',N'吉隆县'),('540235',N'聂拉木县'),('540236',N'萨嘎县'),('540237',N'岗巴县'),
('540302',N'卡若区'),('540321',N'江达县'),('540322',N'贡觉县'),('540323',N'类乌齐县'),('540324',N'丁青县'),('540325',N'察雅县'),('540326',N'八宿县'),('540327',N'左贡县'),('540328',N'芒康县'),('540329',N'洛隆县'),('540330',N'边坝县'),
('540402',N'巴宜区'),('540421',N'工布江达县'),('540422',N'米林县'),('540423',N'墨脱县'),('540424',N'波密县'),('540425',N'察隅县'),('540426',N'朗县'),
('540501',N'市辖区'),('540502',N'乃东区'),('540521',N'扎囊县'),('540522',N'贡嘎县'),('540523',N'桑日县'),('540524',N'琼结县'),('540525',N'曲松县'),('540526',N'措美县'),('540527',N'洛扎县'),('540528',N'加查县'),('540529',N'隆子县'),('540530',N'错那县'),('540531',N'浪卡子县'),
('540602',N'色尼区'),('540621',N'嘉黎县'),('540622',N'比如县'),('540623',N'聂荣县'),('540624',N'安多县'),('540625',N'申扎县'),('540626',N'索县'),('540627',N'班戈县'),('540628',N'巴青县'),('540629',N'尼玛县'),('540630',N'双湖县'),
('542521',N'普兰县'),('542522',N'札达县'),('542523',N'噶尔县'),('542524',N'日土县'),('542525',N'革吉县'),('542526',N'改则县'),('542527',N'措勤县'),
('610101',N'市辖区'),('610102',N'新城区'),('610103',N'碑林区'),('610104',N'莲湖区'),('610111',N'灞桥区'),('610112',N'未央区'),('610113',N'雁塔区'),('610114',N'阎良区'),('610115',N'临潼区'),('610116',N'长安区'),('610117',N'高陵区'),('610118',N'鄠邑区'),('610122',N'蓝田县'),('610124',N'周至县'),
('610201',N'市辖区'),('610202',N'王益区'),('610203',N'印台区'),('610204',N'耀州区'),('610222',N'宜君县'),
('610301',N'市辖区'),('610302',N'渭滨区'),('610303',N'金台区'),('610304',N'陈仓区'),('610322',N'凤翔县'),('610323',N'岐山县'),('610324',N'扶风县'),('610326',N'眉县'),('610327',N'陇县'),('610328',N'千阳县'),('610329',N'麟游县'),('610330',N'凤县'),('610331',N'太白县'),
('610401',N'市辖区'),('610402',N'秦都区'),('610403',N'杨陵区'),('610404',N'渭城区'),('610422',N'三原县'),('610423',N'泾阳县'),('610424',N'乾县'),('610425',N'礼泉县'),('610426',N'永寿县'),('610428',N'长武县'),('610429',N'旬邑县'),('610430',N'淳化县')
GO
if not exists (select 1 from area where code='610431') insert into area(code,name) values
('610431',N'武功县'),('610481',N'兴平市'),('610482',N'彬州市'),
('610501',N'市辖区'),('610502',N'临渭区'),('610503',N'华州区'),('610522',N'潼关县'),('610523',N'大荔县'),('610524',N'合阳县'),('610525',N'澄城县'),('610526',N'蒲城县'),('610527',N'白水县'),('610528',N'富平县'),('610581',N'韩城市'),('610582',N'华阴市'),
('610601',N'市辖区'),('610602',N'宝塔区'),('610603',N'安塞区'),('610621',N'延长县'),('610622',N'延川县'),('610625',N'志丹县'),('610626',N'吴起县'),('610627',N'甘泉县'),('610628',N'富县'),('610629',N'洛川县'),('610630',N'宜川县'),('610631',N'黄龙县'),('610632',N'黄陵县'),('610681',N'子长市'),
('610701',N'市辖区'),('610702',N'汉台区'),('610703',N'南郑区'),('610722',N'城固县'),('610723',N'洋县'),('610724',N'西乡县'),('610725',N'勉县'),('610726',N'宁强县'),('610727',N'略阳县'),('610728',N'镇巴县'),('610729',N'留坝县'),('610730',N'佛坪县'),
('610801',N'市辖区'),('610802',N'榆阳区'),('610803',N'横山区'),('610822',N'府谷县'),('610824',N'靖边县'),('610825',N'定边县'),('610826',N'绥德县'),('610827',N'米脂县'),('610828',N'佳县'),('610829',N'吴堡县'),('610830',N'清涧县'),('610831',N'子洲县'),('610881',N'神木市'),
('610901',N'市辖区'),('610902',N'汉滨区'),('610921',N'汉阴县'),('610922',N'石泉县'),('610923',N'宁陕县'),('610924',N'紫阳县'),('610925',N'岚皋县'),('610926',N'平利县'),('610927',N'镇坪县'),('610928',N'旬阳县'),('610929',N'白河县'),
('611001',N'市辖区'),('611002',N'商州区'),('611021',N'洛南县'),('611022',N'丹凤县'),('611023',N'商南县'),('611024',N'山阳县'),('611025',N'镇安县'),('611026',N'柞水县'),
('620101',N'市辖区'),('620102',N'城关区'),('620103',N'七里河区'),('620104',N'西固区'),('620105',N'安宁区'),('620111',N'红古区'),('620121',N'永登县'),('620122',N'皋兰县'),('620123',N'榆中县'),('620171',N'兰州新区'),
('620201',N'市辖区'),
('620301',N'市辖区'),('620302',N'金川区'),('620321',N'永昌县'),
('620401',N'市辖区'),('620402',N'白银区'),('620403',N'平川区'),('620421',N'靖远县'),('620422',N'会宁县'),('620423',N'景泰县'),
('620501',N'市辖区'),('620502',N'秦州区'),('620503',N'麦积区'),('620521',N'清水县'),('620522',N'秦安县'),('620523',N'甘谷县'),('620524',N'武山县'),('620525',N'张家川回族自治县'),
('620601',N'市辖区'),('620602',N'凉州区'),('620621',N'民勤县'),('620622',N'古浪县'),('620623',N'天祝藏族自治县'),
('620701',N'市辖区'),('620702',N'甘州区'),('620721',N'肃南裕固族自治县'),('620722',N'民乐县'),('620723',N'临泽县'),('620724',N'高台县'),('620725',N'山丹县'),
('620801',N'市辖区'),('620802',N'崆峒区'),('620821',N'泾川县'),('620822',N'灵台县'),('620823',N'崇信县'),('620825',N'庄浪县'),('620826',N'静宁县'),('620881',N'华亭市'),
('620901',N'市辖区'),('620902',N'肃州区'),('620921',N'金塔县'),('620922',N'瓜州县'),('620923',N'肃北蒙古族自治县'),('620924',N'阿克塞哈萨克族自治县'),('620981',N'玉门市'),('620982',N'敦煌市'),
('621001',N'市辖区'),('621002',N'西峰区'),('621021',N'庆城县'),('621022',N'环县'),('621023',N'华池县'),('621024',N'合水县'),('621025',N'正宁县'),('621026',N'宁县'),('621027',N'镇原县'),
('621101',N'市辖区'),('621102',N'安定区'),('621121',N'通渭县'),('621122',N'陇西县'),('621123',N'渭源县'),('621124',N'临洮县'),('621125',N'漳县'),('621126',N'岷县'),
('621201',N'市辖区'),('621202',N'武都区'),('621221',N'成县'),('621222',N'文县'),('621223',N'宕昌县'),('621224',N'康县'),('621225',N'西和县'),('621226',N'礼县'),('621227',N'徽县'),('621228',N'两当县'),
('622901',N'临夏市'),('622921',N'临夏县'),('622922',N'康乐县'),('622923',N'永靖县'),('622924',N'广河县'),('622925',N'和政县'),('622926',N'东乡族自治县'),('622927',N'积石山保安族东乡族撒拉族自治县'),
('623001',N'合作市'),('623021',N'临潭县'),('623022',N'卓尼县'),('623023',N'舟曲县'),('623024',N'迭部县'),('623025',N'玛曲县'),('623026',N'碌曲县'),('623027',N'夏河县'),
('630101',N'市辖区'),('630102',N'城东区'),('630103',N'城中区'),('630104',N'城西区'),('630105',N'城北区'),('630121',N'大通回族土族自治县'),('630122',N'湟中县'),('630123',N'湟源县'),
('630202',N'乐都区'),('630203',N'平安区'),('630222',N'民和回族土族自治县'),('630223',N'互助土族自治县'),('630224',N'化隆回族自治县'),('630225',N'循化撒拉族自治县'),
('632221',N'门源回族自治县'),('632222',N'祁连县'),('632223',N'海晏县'),('632224',N'刚察县'),
('632321',N'同仁县'),('632322',N'尖扎县'),('632323',N'泽库县'),('632324',N'河南蒙古族自治县'),
('632521',N'共和县'),('632522',N'同德县'),('632523',N'贵德县'),('632524',N'兴海县'),('632525',N'贵南县'),
('632621',N'玛沁县'),('632622',N'班玛县'),('632623',N'甘德县'),('632624',N'达日县'),('632625',N'久治县'),('632626',N'玛多县'),
('632701',N'玉树市'),('632722',N'杂多县'),('632723',N'称多县'),('632724',N'治多县'),('632725',N'囊谦县'),('632726',N'曲麻莱县'),
('632801',N'格尔木市'),('632802',N'德令哈市'),('632803',N'茫崖市'),('632821',N'乌兰县'),('632822',N'都兰县'),('632823',N'天峻县'),('632857',N'大柴旦行政委员会'),
('640101',N'市辖区'),('640104',N'兴庆区'),('640105',N'西夏区'),('640106',N'金凤区'),('640121',N'永宁县'),('640122',N'贺兰县'),('640181',N'灵武市'),
('640201',N'市辖区'),('640202',N'大武口区'),('640205',N'惠农区'),('640221',N'平罗县'),
('640301',N'市辖区'),('640302',N'利通区'),('640303',N'红寺堡区'),('640323',N'盐池县'),('640324',N'同心县'),('640381',N'青铜峡市'),
('640401',N'市辖区'),('640402',N'原州区'),('640422',N'西吉县'),('640423',N'隆德县'),('640424',N'泾源县'),('640425',N'彭阳县'),
('640501',N'市辖区'),('640502',N'沙坡头区'),('640521',N'中宁县'),('640522',N'海原县'),
('650101',N'市辖区'),('650102',N'天山区'),('650103',N'沙依巴克区'),('650104',N'新市区'),('650105',N'水磨沟区'),('650106',N'头屯河区'),('650107',N'达坂城区'),('650109',N'米东区'),('650121',N'乌鲁木齐县'),
('650201',N'市辖区'),('650202',N'独山子区'),('650203',N'克拉玛依区'),('650204',N'白碱滩区'),('650205',N'乌尔禾区'),
('650402',N'高昌区'),('650421',N'鄯善县'),('650422',N'托克逊县'),
('650502',N'伊州区'),('650521',N'巴里坤哈萨克自治县'),('650522',N'伊吾县'),
('652301',N'昌吉市'),('652302',N'阜康市'),('652323',N'呼图壁县'),('652324',N'玛纳斯县'),('652325',N'奇台县'),('652327',N'吉木萨尔县'),('652328',N'木垒哈萨克自治县'),
('652701',N'博乐市'),('652702',N'阿拉山口市'),('652722',N'精河县'),('652723',N'温泉县'),
('652801',N'库尔勒市'),('652822',N'轮台县'),('652823',N'尉犁县'),('652824',N'若羌县'),('652825',N'且末县'),('652826',N'焉耆回族自治县'),('652827',N'和静县'),('652828',N'和硕县'),('652829',N'博湖县'),('652871',N'库尔勒经济技术开发区'),
('652901',N'阿克苏市'),('652922',N'温宿县'),('652923',N'库车县'),('652924',N'沙雅县'),('652925',N'新和县'),('652926',N'拜城县'),('652927',N'乌什县'),('652928',N'阿瓦提县'),('652929',N'柯坪县'),
('653001',N'阿图什市'),('653022',N'阿克陶县'),('653023',N'阿合奇县'),('653024',N'乌恰县'),
('653101',N'喀什市'),('653121',N'疏附县'),('653122',N'疏勒县'),('653123',N'英吉沙县'),('653124',N'泽普县'),('653125',N'莎车县'),('653126',N'叶城县'),('653127',N'麦盖提县'),('653128',N'岳普湖县'),('653129',N'伽师县'),('653130',N'巴楚县'),('653131',N'塔什库尔干塔吉克自治县'),
('653201',N'和田市'),('653221',N'和田县'),('653222',N'墨玉县'),('653223',N'皮山县'),('653224',N'洛浦县'),('653225',N'策勒县'),('653226',N'于田县'),('653227',N'民丰县'),
('654002',N'伊宁市'),('654003',N'奎屯市'),('654004',N'霍尔果斯市'),('654021',N'伊宁县'),('654022',N'察布查尔锡伯自治县'),('654023',N'霍城县'),('654024',N'巩留县'),('654025',N'新源县'),('654026',N'昭苏县'),('654027',N'特克斯县'),('654028',N'尼勒克县'),
('654201',N'塔城市'),('654202',N'乌苏市'),('654221',N'额敏县'),('654223',N'沙湾县'),('654224',N'托里县'),('654225',N'裕民县'),('654226',N'和布克赛尔蒙古自治县'),
('654301',N'阿勒泰市'),('654321',N'布尔津县'),('654322',N'富蕴县'),('654323',N'福海县'),('654324',N'哈巴河县'),('654325',N'青河县'),('654326',N'吉木乃县'),
('659001',N'石河子市'),('659002',N'阿拉尔市'),('659003',N'图木舒克市'),('659004',N'五家渠市'),('659006',N'铁门关市'),
('710101',N'内湖区'),('710102',N'南港区'),('710103',N'中正区'),('710104',N'松山区'),('710105',N'信义区'),('710106',N'大安区'),('710107',N'中山区'),('710108',N'文山区'),('710109',N'大同区'),('710110',N'万华区'),('710111',N'士林区'),('710112',N'北投区'),
('710201',N'新兴区'),('710202',N'前金区'),('710203',N'芩雅区'),('710204',N'盐埕区'),('710205',N'鼓山区'),('710206',N'旗津区'),('710207',N'前镇区'),('710208',N'三民区'),('710209',N'左营区'),('710210',N'楠梓区'),('710211',N'小港区'),
('710301',N'仁爱区'),('710302',N'信义区'),('710303',N'中正区'),('710304',N'暖暖区'),('710305',N'安乐区'),('710307',N'七堵区'),
('710501',N'中西区'),('710502',N'东区'),('710503',N'南区'),('710504',N'北区'),('710505',N'安平区'),('710506',N'安南区'),
('710601',N'东区'),('710602',N'北区'),('710603',N'香山区'),
('710701',N'东区'),('710702',N'西区')
GO
update city set provincecode=left(code,2)+'0000' where provincecode is null
update area set citycode=left(code,4)+'00' where citycode is null
GO
