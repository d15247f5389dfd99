Namespace DBData
    ''' <summary>
    ''' 门（通道）信息（Door 表）
    ''' </summary>
    Public Class Door
        ''' <summary>
        ''' The enum values 0 and 1 are the stored numbers, so reordering them would change saved
        ''' data.
        ''' </summary>
        Public Enum DefaultCameraType
            InCamera = 0
            OutCamera = 1
        End Enum
        Public DoorID As Integer = 0
        Public TerminalID As Integer = 0
        Public DoorIndex As Integer = 0
        Public DoorName As String = String.Empty
        Public DoorType As Para.TypeOfDoor = Para.TypeOfDoor.UserWay
        ''' <summary>
        ''' CameraIN and CameraOut are kept as strings and are empty when no camera is set.
        ''' </summary>
        Public CameraIN As String = String.Empty
        Public CameraOut As String = String.Empty
        Public Note As String = String.Empty
        ''' <summary>
        ''' DefaultCamera picks which of the two cameras is the default; it starts as InCamera.
        ''' </summary>
        Public DefaultCamera As DefaultCameraType = DefaultCameraType.InCamera
    End Class
End Namespace
