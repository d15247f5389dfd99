' Stand-in for the outside SemacV14 door/lift controller SDK: the requests sent to a terminal.
' Terminal ID and command type are reachable only through IRequest, so no request exposes a public
' CommandType or TerminalID.
Imports SemacV14.Define
Imports SemacV14.Entity

Namespace SemacV14.Request
    Public Class CommonRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType Implements IRequest.CommandType
        Public Sub New(TerminalID As Integer, cmd As CommandType)
            Tid = TerminalID : Me.Cmd = cmd
        End Sub
    End Class

    Public Class PulseOpenDoorRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.PulseOpenDoor Implements IRequest.CommandType
        Friend ReadOnly Doors As New List(Of DoorNo)
        Public Sub New(TerminalID As Integer, doors As List(Of DoorNo))
            Tid = TerminalID : Me.Doors.AddRange(doors)
        End Sub
        Public Sub New(TerminalID As Integer, door As DoorNo)
            Tid = TerminalID : Doors.Add(door)
        End Sub
    End Class

    Public Class RelayRemoteControlForDoorLockRequest
        Implements IRequest
        Public Enum LockState
            ForceOpen
            ForceClose
            BacktoNormal
        End Enum
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.RelayRemoteControlForDoorLock Implements IRequest.CommandType
        Friend ReadOnly Door As Byte, State As LockState
        Public Sub New(TerminalID As Integer, door As Byte, state As LockState)
            Tid = TerminalID : Me.Door = door : Me.State = state
        End Sub
    End Class

    Public Class ChangeAlarmDefenseStateRequest
        Implements IRequest
        Public Enum AlarmType
            Fire
            Burgle
        End Enum
        Public Enum EnabledOrNot
            Enabled
            Disabled
        End Enum
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.ChangeAlarmDefenseState Implements IRequest.CommandType
        Friend ReadOnly Alarm As AlarmType, Enable As EnabledOrNot
        Public Sub New(TerminalID As Integer, t As AlarmType, e As EnabledOrNot)
            Tid = TerminalID : Alarm = t : Enable = e
        End Sub
    End Class

    Public Class AddGroupRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.AddGroup Implements IRequest.CommandType
        Friend ReadOnly Groups As New List(Of GroupEntity)
        Public Sub New(TerminalID As Integer, groups As List(Of GroupEntity))
            Tid = TerminalID : Me.Groups.AddRange(groups)
        End Sub
        ' A 10-byte record: [0] group id, [1..4] time zones of doors 1..4 (0 = no access), [5..8] unused, [9] &HFF.
        Public Sub New(TerminalID As Integer, groups As List(Of Byte()))
            Tid = TerminalID
            For Each b In groups
                If b Is Nothing OrElse b.Length < 10 OrElse b(9) <> &HFF Then Throw New ArgumentException("Invalid group record")
                Me.Groups.Add(New GroupEntity With {.Index = b(0), .TimeZoneID01 = b(1), .TimeZoneID02 = b(2), .TimeZoneID03 = b(3), .TimeZoneID04 = b(4),
                    .Door01Accessible = If(b(1) > 0, EnabledDisabledType.Enabled, EnabledDisabledType.Disabled),
                    .Door02Accessible = If(b(2) > 0, EnabledDisabledType.Enabled, EnabledDisabledType.Disabled),
                    .Door03Accessible = If(b(3) > 0, EnabledDisabledType.Enabled, EnabledDisabledType.Disabled),
                    .Door04Accessible = If(b(4) > 0, EnabledDisabledType.Enabled, EnabledDisabledType.Disabled)})
            Next
        End Sub
    End Class

    Public Class SetAccessibleFloorForSpecifiedGroupRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.SetAccessibleFloorForSpecifiedGroup Implements IRequest.CommandType
        Friend ReadOnly FloorData As Byte(), GroupID As Integer
        Public Sub New(TerminalID As Integer, floorData As Byte(), groupID As Integer)
            Tid = TerminalID : Me.FloorData = CType(floorData.Clone(), Byte()) : Me.GroupID = groupID
        End Sub
    End Class

    Public Class RegisterModifyUserDataRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.RegisterModifyUserData Implements IRequest.CommandType
        Public Property UserID As UInteger
        Public Property OverWrite As Boolean
        Public Property CardNo As String = ""
        Public Property EmployeeID As String = ""
        Public Property UserName As String = ""
        Public Property CheckExpire As Boolean
        Public Property ExpiredFrom As Date
        Public Property ExpiredTo As Date
        Public Property EnabledStatus As Boolean
        Public Property UserType As UserType
        Public Property Group01 As Integer
        Public Property Group02 As Integer
        Public Property Group03 As Integer
        Public Property Group04 As Integer
        Public Property BypassTimeZoneLevel As BypassTimeZoneLevel
        Public Property PersonalPassword As String = ""
        Public Property FingerSize As Integer
        Public ReadOnly Property FPList As Byte()() = New Byte(1)() {}
        Public Sub New(TerminalID As Integer)
            Tid = TerminalID
        End Sub
        Friend Function Copy() As RegisterModifyUserDataRequest
            Return CType(MemberwiseClone(), RegisterModifyUserDataRequest)
        End Function
    End Class

    Public Class UserDeletionRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.UserDeletion Implements IRequest.CommandType
        Friend ReadOnly UserID As UInteger
        Public Sub New(TerminalID As Integer, UserID As UInteger)
            Tid = TerminalID : Me.UserID = UserID
        End Sub
    End Class

    Public Class GetUserDataRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.GetUserData Implements IRequest.CommandType
        Friend ReadOnly UserID As UInteger
        Public Sub New(TerminalID As Integer, UserID As UInteger)
            Tid = TerminalID : Me.UserID = UserID
        End Sub
    End Class

    ' Acknowledges a real-time log, so it no longer counts as not yet retrieved.
    Public Class RealtimeTransactionRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.RealtimeTransactionAck Implements IRequest.CommandType
        Friend ReadOnly LogIndex As Integer
        Public Sub New(TerminalID As Integer, LogIndex As Integer)
            Tid = TerminalID : Me.LogIndex = LogIndex
        End Sub
    End Class

    Public Class SetNewTimeAndDateRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.SetNewTimeAndDate Implements IRequest.CommandType
        Friend ReadOnly Time As Date
        Public Sub New(TerminalID As Integer, t As Date)
            Tid = TerminalID : Time = t
        End Sub
    End Class

    Public Class RemotePulseOpenOneFloorRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.RemotePulseOpenOneFloor Implements IRequest.CommandType
        Friend ReadOnly FloorIndex As Integer
        Public Sub New(TerminalID As Integer, floorIndex As Integer)
            Tid = TerminalID : Me.FloorIndex = floorIndex
        End Sub
    End Class

    Public Class SetLiftUserlistTypeRequest
        Implements IRequest
        Public Enum LiftUserType
            Blacklist
            Whitelist
        End Enum
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.SetLiftUserlistType Implements IRequest.CommandType
        Friend ReadOnly ListType As LiftUserType
        Public Sub New(TerminalID As Integer, t As LiftUserType)
            Tid = TerminalID : ListType = t
        End Sub
    End Class

    Public Class GetWebLogonPasswordRequest
        Implements IRequest
        Public Enum UserLevel
            CommonOperator = 0
            Administrator = 1
            LimitedOperator = 2
        End Enum
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.GetWebLogonUserPassword Implements IRequest.CommandType
        Friend ReadOnly Level As UserLevel
        Public Sub New(TerminalID As Integer, level As UserLevel)
            Tid = TerminalID : Me.Level = level
        End Sub
    End Class

    Public Class SetWebLogonPasswordRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.SetWebLogonPassword Implements IRequest.CommandType
        Friend ReadOnly Level As GetWebLogonPasswordRequest.UserLevel
        Public Property Account As String = ""
        Public Property Password As String = ""
        Public Sub New(TerminalID As Integer, level As GetWebLogonPasswordRequest.UserLevel)
            Tid = TerminalID : Me.Level = level
        End Sub
    End Class

    Public Class GetAdminCommonPasswordRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.GetAdminCommonPassword Implements IRequest.CommandType
        Friend ReadOnly Kind As PasswordType
        Public Sub New(TerminalID As Integer, t As PasswordType)
            Tid = TerminalID : Kind = t
        End Sub
    End Class

    Public Class ChangeAdminCommonPasswordRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.ChangeAdminCommonPassword Implements IRequest.CommandType
        Friend ReadOnly Password As String, Kind As PasswordType
        Public Sub New(TerminalID As Integer, password As String, type As Integer)
            Tid = TerminalID : Me.Password = password : Kind = CType(type, PasswordType)
        End Sub
    End Class

    Public Class GetSystemParameterRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.GetSystemParameter Implements IRequest.CommandType
        Friend ReadOnly Parameter As ConfigureSystemParameterRequest.ParameterType
        Public Sub New(TerminalID As Integer, p As ConfigureSystemParameterRequest.ParameterType)
            Tid = TerminalID : Parameter = p
        End Sub
    End Class

    Public Class ConfigureSystemParameterRequest
        Implements IRequest
        Public Enum ParameterType
            SemacIPAddress
            SemacSubnetMask
            SemacGateway
            SemacDNS
            SoftwareIPAddress
            WebManagementPort
            ListenPort
            AntiPassBack
            AntiDuress
            NextSemacIP
            SystemBoot
        End Enum
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.ConfigureSystemParameter Implements IRequest.CommandType
        Friend ReadOnly Parameter As ParameterType
        Public Property Value As String = ""
        Public Sub New(TerminalID As Integer, p As ParameterType)
            Tid = TerminalID : Parameter = p
        End Sub
    End Class

    Public Class GetDoorSettingRequest
        Implements IRequest
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.GetDoorSetting Implements IRequest.CommandType
        Friend ReadOnly DoorIndex As Integer
        Public Sub New(TerminalID As Integer, doorIndex As Integer)
            Tid = TerminalID : Me.DoorIndex = doorIndex
        End Sub
    End Class

    Public Class DoorSettingRequest
        Implements IRequest
        Public Enum ParameterType
            FirstSpecifiedCardINTimeZoneIndex
            MultipleBadgeAndAdminPasswordTimeZoneIndex
            MultipleBadgeAndPersonalPasswordTimeZoneIndex
            MultipleBadgeTimeZoneIndex
            CardAndAdminPasswordTimeZoneIndex
            AdminPasswordTimeZoneIndex
            CardAndPersonalPasswordTimeZoneIndex
            CommonPasswordTimeZoneIndex
            CardOnlyTimeZoneIndex
            CardOrCommonPasswordTimeZoneIndex
            LockReleaseTimeZoneIndex
            ExitButtonTimeZoneIndex
            AntiPassBackLevel
            DualInterlockingChecking
            RemoteGrantNeeded
            LockReleaseTime
            DoorOpenDelayTime
            AccessLogRecord
            DoorSensorMode
        End Enum
        Public Class DoorPara
            Friend ReadOnly Kind As ParameterType, Value As Integer, Value2 As Integer
            Public Sub New(t As ParameterType, value As Integer, value2 As Integer)
                Kind = t : Me.Value = value : Me.Value2 = value2
            End Sub
        End Class
        Private ReadOnly Property Tid As Integer Implements IRequest.TerminalID
        Private ReadOnly Property Cmd As CommandType = CommandType.DoorSetting Implements IRequest.CommandType
        Friend ReadOnly DoorIndex As Integer, Paras As New List(Of DoorPara)
        Public Sub New(TerminalID As Integer, doorIndex As Integer, paras As List(Of DoorPara))
            Tid = TerminalID : Me.DoorIndex = doorIndex : Me.Paras.AddRange(paras)
        End Sub
    End Class
End Namespace
