Namespace DBData
    ''' <summary>
    ''' 临时车缴费（DetailFeeTempCar）
    ''' </summary>
    Public Class DetailFeeTempCar
        ''' <summary>
        ''' ID is ULong and starts at 0 until a record supplies it.
        ''' </summary>
        Public ID As ULong = 0
        Public CardNo As String = String.Empty
        Public Memo As String = String.Empty
        Public FeeID As Integer = 0
        Public Amount As Decimal = 0
        ''' <summary>
        ''' InTime, OutTime and AddDate start at Date.MinValue.
        ''' </summary>
        Public InTime As Date
        Public OutTime As Date
        Public AddDate As Date
    End Class
End Namespace
