Namespace DBData
    ''' <summary>
    ''' 一笔缴费（DetailFeeOwner / DetailFeeStaticCar），水电公摊费仅用于打印
    ''' </summary>
    Public Class DetailFeeOwner
        ''' <summary>
        ''' IDs are ULong, so they cannot be negative.
        ''' </summary>
        Public ID As ULong = 0
        Public HouseID As ULong = 0
        Public FeeStyle As Para.TypeOfFeeStyle = Para.TypeOfFeeStyle.Monthly
        Public FeeID As Integer = 0
        Public FeeValue As Decimal = 0
        ''' <summary>
        ''' Amount, AmountLeft and AmountShouldPay are Decimal, which keeps money sums exact.
        ''' </summary>
        Public Amount As Decimal = 0
        Public AmountLeft As Decimal = 0
        Public RawAmount As Integer = 0
        Public AmountShouldPay As Decimal = 0
        ''' <summary>
        ''' BeginDate, ExpireDate and AddDate have no initializer, so they start at Date.MinValue
        ''' until filled.
        ''' </summary>
        Public BeginDate As Date
        Public ExpireDate As Date
        Public AddDate As Date
        Public DiscountType As Para.TypeOfDiscount = Para.TypeOfDiscount.None
        Public DiscountAmount As Double = 0
        Public Memo As String = String.Empty
        Public Note As String = String.Empty
        ''' <summary>
        ''' Flag and DepType are plain Integers whose codes are listed in their comments, not enums.
        ''' </summary>
        Public Flag As Integer = 0                      '0正常,1已撤销,2撤销记录
        Public DepType As Integer = 0                   '0住宅,1商铺
        Public UserName As String = String.Empty
        Public OwnerDep As String = String.Empty
    End Class
End Namespace
