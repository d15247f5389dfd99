Namespace DBData
    ''' <summary>
    ''' 监控平面图（MapPhoto 表）
    ''' </summary>
    Public Class MapEntity
        Public MapID As Integer = 0
        Public Name As String = String.Empty
        Public Note As String = String.Empty
        ''' <summary>
        ''' Photo starts as Nothing when no picture is stored.
        ''' </summary>
        Public Photo As Byte() = Nothing
    End Class
End Namespace
