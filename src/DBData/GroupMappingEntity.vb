Namespace DBData
    ''' <summary>
    ''' 大组与各控制器组的对应（GroupMapping 表）
    ''' </summary>
    Public Class GroupMappingEntity
        ''' <summary>
        ''' BigGroupID is unsigned, while GroupID and TerminalID are signed integers.
        ''' </summary>
        Public BigGroupID As UInteger = 0
        Public GroupID As Integer = 0
        Public TerminalID As Integer = 0
        Public DoorIndex As Integer = 0
        Public TZIndex As Integer = 0
        ''' <summary>
        ''' IsLift and Accessible both start False.
        ''' </summary>
        Public IsLift As Boolean = False
        Public Accessible As Boolean = False
        ''' <summary>
        ''' FloorData is kept as text and starts empty.
        ''' </summary>
        Public FloorData As String = String.Empty
    End Class
End Namespace
