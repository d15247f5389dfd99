Namespace DBData
    ''' <summary>
    ''' 车位（CarPlace 表）；日期为 Nothing 时存为空
    ''' </summary>
    Public Class CarPlace
        Public PlaceNo As String = String.Empty
        Public Department As String = String.Empty
        Public HouseSize As Single = 0
        Public OwnerName As String = String.Empty
        Public OwnerPhone As String = String.Empty
        Public HouseStyle As String = String.Empty
        Public HouseLife As String = String.Empty
        Public Note As String = String.Empty
        Public CarNo As String = String.Empty
        Public CarColor As String = String.Empty
        Public CarUserName As String = String.Empty
        Public CarUserPhone As String = String.Empty
        Public CarUserEmail As String = String.Empty
        Public CardNo As String = String.Empty
        ''' <summary>
        ''' Nothing for a Date is Date.MinValue, so code that checks for a missing date compares
        ''' against MinValue.
        ''' </summary>
        Public JFDate As Date = Nothing
        ''' <summary>
        ''' FeeRatio, RentState and CarStyle are integer codes, and 0 is their default here.
        ''' </summary>
        Public FeeRatio As Integer = 0
        Public RentState As Integer = 0
        Public CarStyle As Integer = 0
        ''' <summary>
        ''' CardState is a Boolean here, unlike the integer CardState in Owner.
        ''' </summary>
        Public CardState As Boolean = False
        ''' <summary>
        ''' Same as JFDate: MinValue marks an unset expiry date.
        ''' </summary>
        Public CardExpireDate As Date = Nothing
    End Class
End Namespace
