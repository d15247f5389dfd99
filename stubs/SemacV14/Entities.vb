' Stand-in for the outside SemacV14 door/lift controller SDK: the entities a terminal reports.
Imports SemacV14.Define
Imports SemacV14.Request

Namespace SemacV14.Entity
    Public Class TerminalEntity
        Implements IEntity
        Public Property ChannelID As String = ""
        Public Property TerminalID As Integer
        Public Property Status As String = ""
        Public Property Name As String = ""
        Public Property Note As String = ""
        Public Property ProtocolType As String = "TCP"
        Public Property IPAddress As String = ""
        Public Property MacAddress As String = ""
        Public Property SerialNo As String = ""
        Public Property ModelName As String = ""
        Public Property FirmwareVersion As String = ""
        Public Property ModelID As Integer
        Public Property RegisteredUserNo As Integer
        Public Property MaxUserCapacity As Integer
        Public Property CurrentDefenseState As String = ""
        Public Property FireAlarmDetection As String = ""
        Public Property CurrentFireAlarmInputState As String = ""
        Public Function ToMyString() As String Implements IEntity.ToMyString
            Return String.Format("TerminalID:{0},Model:{1},MAC:{2},IP:{3},SN:{4},FW:{5},Channel:{6}", TerminalID, ModelName, MacAddress, IPAddress, SerialNo, FirmwareVersion, ChannelID)
        End Function
        Friend Function Copy() As TerminalEntity
            Return CType(MemberwiseClone(), TerminalEntity)
        End Function
    End Class

    Public Class DoorLogEntity
        Implements IEntity
        Public Property EntryDate As Date
        Public Property TerminalID As Integer
        Public Property DoorNo As Integer
        Public Property LogIndex As Integer
        Public Property UserID As UInteger
        Public Property CardNo As String = ""
        Public Property EmployeeID As String = ""
        Public Property UserName As String = ""
        Public Property Department As String = ""
        Public Property EventAlarmCodeInt32 As Integer
        Public Property InOutIndicationInt32 As Integer
        Public Property VerificationSourceInt32 As Integer
        Public Property FunctionKeyInt32 As Integer
        Public Property EventAlarmCode As String = ""
        Public Property InOutIndication As String = ""
        Public Property VerificationSource As String = ""
        Public Property FunctionKey As String = ""
        Public Property DoorID As Integer
        Public Property DoorName As String = ""
        Public Property DepType As Integer
        Public Function ToMyString() As String Implements IEntity.ToMyString
            Return String.Format("[{0}] {1:yyyy-MM-dd HH:mm:ss} Door:{2} Log:{3} User:{4} {5} Card:{6} Event:{7} {8}", TerminalID, EntryDate, DoorNo, LogIndex, UserID, UserName, CardNo, EventAlarmCodeInt32, EventAlarmCode)
        End Function
        Friend Function Copy() As DoorLogEntity
            Return CType(MemberwiseClone(), DoorLogEntity)
        End Function
    End Class

    Public Class IPCameraCapturedInJPEGEntity
        Inherits DoorLogEntity
        Public Property CapturedImage As Image
        Public Property CapturedImageBytes As Byte()
        Public Property PhotoBytes As Byte()
    End Class

    Public Class GroupEntity
        Implements IEntity
        Public Property Index As Integer
        Public Property TimeZoneID01 As Integer
        Public Property TimeZoneID02 As Integer
        Public Property TimeZoneID03 As Integer
        Public Property TimeZoneID04 As Integer
        Public Property Door01Accessible As EnabledDisabledType
        Public Property Door02Accessible As EnabledDisabledType
        Public Property Door03Accessible As EnabledDisabledType
        Public Property Door04Accessible As EnabledDisabledType
        Public Function ToMyString() As String Implements IEntity.ToMyString
            Return String.Format("Group:{0},Doors:{1}{2}{3}{4}", Index, CInt(Door01Accessible), CInt(Door02Accessible), CInt(Door03Accessible), CInt(Door04Accessible))
        End Function
        Friend Function CanOpen(door As Integer) As Boolean
            Return {Door01Accessible, Door02Accessible, Door03Accessible, Door04Accessible}(door - 1) = EnabledDisabledType.Enabled
        End Function
    End Class

    Public Class RetrievingUserIDListEntity
        Implements IEntity
        Public Property Items As New List(Of UInteger)
        Public Function ToMyString() As String Implements IEntity.ToMyString
            Return "UserID Amount:" & Items.Count
        End Function
    End Class

    Public Class LiftUserlistTypeEntity
        Implements IEntity
        Public Property UserlistType As SetLiftUserlistTypeRequest.LiftUserType
        Public Function ToMyString() As String Implements IEntity.ToMyString
            Return "UserlistType:" & UserlistType.ToString
        End Function
    End Class

    Public Class GetAdminCommonPasswordEntity
        Implements IEntity
        Public Property Password As String = ""
        Public Function ToMyString() As String Implements IEntity.ToMyString
            Return "Password:" & Password
        End Function
    End Class

    Public Class GetWebLogonPasswordEntity
        Implements IEntity
        Public Property Account As String = ""
        Public Property Password As String = ""
        Public Function ToMyString() As String Implements IEntity.ToMyString
            Return "Account:" & Account
        End Function
    End Class

    Public Class GetSystemParameterEntity
        Implements IEntity
        Public Property SEMACParameter As ConfigureSystemParameterRequest.ParameterType
        Public Property SemacIPAddress As String = ""
        Public Property SemacSubnetMask As String = "255.255.255.0"
        Public Property SemacGateway As String = ""
        Public Property SemacDNS As String = ""
        Public Property SoftwareIPAddress As String = ""
        Public Property NextSemacIP As String = "0.0.0.0"
        Public Property AntiDuressPassword As String = ""
        Public Property ListenPort As Integer
        Public Property WebManagementPort As Integer = 80
        Public Property AntiPassBackToleranceTime As Integer
        Public Property AntiPassBack As Integer
        Public Property AntiDuress As Integer
        Public Function ToMyString() As String Implements IEntity.ToMyString
            Return SEMACParameter.ToString
        End Function
        Friend Function Copy() As GetSystemParameterEntity
            Return CType(MemberwiseClone(), GetSystemParameterEntity)
        End Function
    End Class

    Public Class GetDoorSettingEntity
        Implements IEntity
        Public Property FirstSpecifiedCardINTimeZoneIndex As Integer
        Public Property MultipleBadgeAndAdminPasswordTimeZoneIndex As Integer
        Public Property MultipleBadgeAndPersonalPasswordTimeZoneIndex As Integer
        Public Property MultipleBadgeTimeZoneIndex As Integer
        Public Property CardAndAdminPasswordTimeZoneIndex As Integer
        Public Property AdminPasswordTimeZoneIndex As Integer
        Public Property CardAndPersonalPasswordTimeZoneIndex As Integer
        Public Property CommonPasswordTimeZoneIndex As Integer
        Public Property CardOnlyTimeZoneIndex As Integer = 1
        Public Property CardOrCommonPasswordTimeZoneIndex As Integer
        Public Property LockReleaseTimeZoneIndex As Integer
        Public Property ExitButtonTimeZoneIndex As Integer = 1
        Public Property MultipleBadgeTimeZoneIndex_DoubleTriple As Integer
        Public Property MultipleBadgeAndPersonalPasswordTimeZoneIndex_DoubleTriple As Integer
        Public Property MultipleBadgeAndAdminPasswordTimeZoneIndex_DoubleTriple As Integer
        Public Property LockReleaseTimeZoneIndex_AfterFirstCardNeeded As Integer
        Public Property DualInterlockingChecking As Integer
        Public Property RemoteGrantNeeded As Integer
        Public Property AccessLogRecord As Integer = 1
        Public Property DoorSensorMode As Integer
        Public Property AntiPassBackINLevel As Integer
        Public Property AntiPassBackOutLevel As Integer
        Public Property LockReleaseTime As Integer = 5
        Public Property DoorOpenDelayTime As Integer = 30
        Public Function ToMyString() As String Implements IEntity.ToMyString
            Return String.Format("LockReleaseTime:{0},DoorOpenDelayTime:{1}", LockReleaseTime, DoorOpenDelayTime)
        End Function
        Friend Function Copy() As GetDoorSettingEntity
            Return CType(MemberwiseClone(), GetDoorSettingEntity)
        End Function
    End Class

    Public Class DoorStatusEntity
        Public Enum BF50AliveType
            Normal = 0
            Offline = 1
        End Enum
        Public Enum AliveStatus
            Online = 0
            Offline = 1
        End Enum
    End Class
End Namespace
