Namespace DBData
    ''' <summary>
    ''' 固定车收费标准（FeeCar 表）
    ''' </summary>
    Public Class FeeRatioCar
        Inherits FeeRatio
        Public Enum UnitDefine
            Month = 0
            Quarter = 1
            Year = 2
        End Enum
        ''' <summary>
        ''' CarType uses the same 0 to 4 codes as CarStyle in Owner.
        ''' </summary>
        Public CarType As Integer = 0                       '0小型车…4摩托车
        ''' <summary>
        ''' CountNumber and CountUnit give one billing period together: 3 with Quarter means three
        ''' quarters.
        ''' </summary>
        Public CountNumber As Integer = 1                   '每几个单位
        Public CountUnit As UnitDefine = UnitDefine.Month
    End Class
End Namespace
