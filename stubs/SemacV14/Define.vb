' Stand-in for the outside SemacV14 door/lift controller SDK: command types, door numbers and device codes.
Namespace SemacV14.Define
    ' One value per request kind; the aliases name the same command.
    Public Enum CommandType
        GET_TERMINAL_INFO = 1
        SHUT_DOWN_TERMINAL = 2
        SearchBF50BF20 = 3
        BF50BF20Status = 4
        GET_DOOR_LOG_AMOUNT = 5
        RetrievingUserIDList = 6
        GET_TERMINAL_DATE_TIME = 7
        GetUserData = 8
        DownloadRawLogs = 9
        DOWNLOAD_DOOR_LOG = 9
        RetrievingDoorLog = 10
        DOWNLOAD_DOOR_LOG_ALL = 10
        RetrievingLimitedLogsWithSnapshot = 11
        DownloadLogsWithSnapshot = 12
        DeleteAllLogs = 13
        CLEAR_ALL_DOOR_LOG = 13
        Lift_ClearAllSetting = 14
        READ_LIFT_USERLIST_TYPE = 15
        RealtimeTransactionReport = 16
        RECEIVE_REALTIME_DOOR_LOG = 16
        RealtimeCapturedImageReport = 17
        IPCameraImage = 17
        GetAdminCommonPassword = 18
        GetWebLogonUserPassword = 19
        GetSystemParameter = 20
        GetDoorSetting = 21
        PulseOpenDoor = 22
        RelayRemoteControlForDoorLock = 23
        ChangeAlarmDefenseState = 24
        AddGroup = 25
        SetAccessibleFloorForSpecifiedGroup = 26
        RegisterModifyUserData = 27
        UserDeletion = 28
        RealtimeTransactionAck = 29
        SetNewTimeAndDate = 30
        RemotePulseOpenOneFloor = 31
        SetLiftUserlistType = 32
        SetWebLogonPassword = 33
        ChangeAdminCommonPassword = 34
        ConfigureSystemParameter = 35
        DoorSetting = 36
        CMD_DOWNLOADFACEFARE = 40
        CMD_DOWNLOADLO = 41
        CMD_DOWNLOADRFCARD = 42
        CMD_UPLOADFACEFARE = 43
        LoadGroup = 50
        LoadUser = 51
        LoadUserCard = 52
        LoadUserAccession = 53
        Syn = 54
        Software = 55
    End Enum

    Public Enum DoorNo
        Door1 = 1
        Door2 = 2
        Door3 = 3
        Door4 = 4
        ALL = 255
    End Enum

    Public Enum EnabledDisabledType
        Disabled = 0
        Enabled = 1
    End Enum

    Public Enum UserType
        NORMAL_USER = 0
        NormalUser = 0
    End Enum

    Public Enum BypassTimeZoneLevel
        BypassTimeZone = 1
        DORMROOMPRIVILEGE = 2
    End Enum

    Public Enum PasswordType
        Administrator = 0
        Common = 1
    End Enum

    ' Event codes written into DoorLogEntity.EventAlarmCodeInt32.
    Public Enum EventAndAlarmCode
        CardAccessGranted = 1
        UnknownCard = 2
        CardExpired = 3
        CardDisabled = 4
        NoAccessRight = 5
        DoorForcedOpen = 10
        DoorForcedOpen_2 = 11
    End Enum
End Namespace
