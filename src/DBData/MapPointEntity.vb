Namespace DBData
    ''' <summary>
    ''' 平面图上的一个门（MapPoint 表），X/Y 为像素位置
    ''' </summary>
    Public Class MapPointEntity
        ''' <summary>
        ''' MapID and DoorID together link a point to one map and one door.
        ''' </summary>
        Public MapID As Integer = 0
        Public DoorID As Integer = 0
        ''' <summary>
        ''' X and Y start at 0.
        ''' </summary>
        Public X As Integer = 0
        Public Y As Integer = 0
    End Class
End Namespace
