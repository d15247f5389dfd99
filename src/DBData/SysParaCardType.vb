Namespace DBData
    ''' <summary>
    ''' 人员卡和车辆卡的卡片类型（sysPara 表 psnCardType/carCardType）
    ''' </summary>
    Public Class SysParaCardType
        Public psnCardType As Integer = 0
        Public carCardType As Integer = 0
    End Class
End Namespace
