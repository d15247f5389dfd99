Namespace DBData
    ''' <summary>
    ''' 住宅或商铺（House 表）；日期为 Nothing 时存为空
    ''' </summary>
    Public Class House
        Public HouseNo As String = String.Empty
        Public Department As String = String.Empty
        Public DepType As Para.TypeOfDepartment = Para.TypeOfDepartment.Owner
        ''' <summary>
        ''' HouseSize is a Double here but a Single in CarPlace.
        ''' </summary>
        Public HouseSize As Double = 0
        Public OwnerName As String = String.Empty
        Public OwnerPhone As String = String.Empty
        Public HouseStyle As String = String.Empty
        Public HouseLife As String = String.Empty
        Public Note As String = String.Empty
        Public FamilyPhone As String = String.Empty
        Public Email As String = String.Empty
        Public FullName As String = String.Empty
        Public ShortName As String = String.Empty
        Public Products As String = String.Empty
        Public BossName As String = String.Empty
        Public BossPhone As String = String.Empty
        ''' <summary>
        ''' Like the other dates, JFDate starts at Date.MinValue.
        ''' </summary>
        Public JFDate As Date = Nothing                     '交房日期
        ''' <summary>
        ''' WorkTimeBegin and WorkTimeEnd are full Dates that start at MinValue.
        ''' </summary>
        Public WorkTimeBegin As Date = Nothing
        Public WorkTimeEnd As Date = Nothing
        ''' <summary>
        ''' FeeRatio is an integer code, 0 by default.
        ''' </summary>
        Public FeeRatio As Integer = 0
        Public RentState As Integer = 0
        Public Memo As String = String.Empty
        ''' <summary>
        ''' 交房日期已到（不晚于今天）时按现价收费
        ''' </summary>
        Public Function IsLastPrice(ByVal JFDate As String) As Boolean
            ' The parameter hides the JFDate field, so only the string passed in is checked.
            ' Today's date gives True; "" gives False, as IsDate fails; today with a time after
            ' midnight gives False, because that value is later than Date.Today.
            Return IsDate(JFDate) AndAlso CDate(JFDate) <= Date.Today
        End Function
    End Class
End Namespace
