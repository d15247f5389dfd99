Namespace DBData
    ''' <summary>
    ''' 临时车收费标准（FeeTempCar 表）；StartTime/EndTime 为数字文本，直接写入SQL
    ''' </summary>
    Public Class FeeRatioTempCar
        Public FeeID As Integer = 0
        Public FeeName As String = String.Empty
        ''' <summary>
        ''' FeeValue is a Double here, while Decimal is used for the amounts in the fee records.
        ''' </summary>
        Public FeeValue As Double = 0.0
        ''' <summary>
        ''' Both fields are strings that start as "0", so the text put into SQL is never empty.
        ''' </summary>
        Public StartTime As String = "0"
        Public EndTime As String = "0"
    End Class
End Namespace
