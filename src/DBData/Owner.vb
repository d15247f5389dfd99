Namespace DBData
    ''' <summary>
    ''' 住户/员工/车主（Persons 表）
    ''' </summary>
    Public Class Owner
        ''' <summary>
        ''' ID is a ULong and UserID is a UInteger, so neither can be negative.
        ''' </summary>
        Public ID As ULong = 0
        Public UserID As UInteger = 0
        Public UserName As String = String.Empty
        Public CardNo As String = String.Empty
        Public CardType As Integer = 0
        Public CheckExpire As Boolean = False
        ''' <summary>
        ''' Both card dates default to the day the object is created, not to MinValue.
        ''' </summary>
        Public CardExpireFrom As Date = Date.Today
        Public CardExpireDate As Date = Date.Today
        ''' <summary>
        ''' CardState starts at 1, a normal card, so a new person's card is usable until it is
        ''' changed.
        ''' </summary>
        Public CardState As Integer = 1                 '0关闭,1正常,2挂失,3注销
        Public PersonalPassword As String = String.Empty
        Public LiftGroup As Integer = 0
        ''' <summary>
        ''' Sex starts at 1.
        ''' </summary>
        Public Sex As Integer = 1                       '1男,2女
        Public Department As String = String.Empty
        ''' <summary>
        ''' DepType starts as House.
        ''' </summary>
        Public DepType As Para.TypeOfPerson = Para.TypeOfPerson.House
        Public Email As String = String.Empty
        Public CredentialNo As String = String.Empty
        Public Nation As String = String.Empty
        Public BirthPlace As String = String.Empty
        Public PersonalPhone As String = String.Empty
        Public FamilyPhone As String = String.Empty
        Public Note As String = String.Empty
        ''' <summary>
        ''' BirthDate uses MinValue for unset, while the card dates default to today, so the two
        ''' need different checks.
        ''' </summary>
        Public BirthDate As Date = DateTime.MinValue    'MinValue为未设置
        Public IsOwner As Boolean = False
        Public IsRenter As Boolean = False
        Public CarNo As String = String.Empty
        Public CarColor As String = String.Empty
        Public CarPlaceNo As String = String.Empty
        Public CarBrand As String = String.Empty
        Public CarBrandMinor As String = String.Empty
        ''' <summary>
        ''' CarStyle uses the same 0 to 4 codes as CarType in FeeRatioCar.
        ''' </summary>
        Public CarStyle As Integer = 0                  '0小型车…4摩托车
        Public CarFeeRatiobz As Integer = 0
        ''' <summary>
        ''' The three door lists start as Nothing, not empty lists, so code must check for Nothing
        ''' before using them.
        ''' </summary>
        Public DoorList As List(Of Integer) = Nothing
        Public DoorListBlueIn As List(Of Integer) = Nothing
        Public DoorListBlueOut As List(Of Integer) = Nothing
        ''' <summary>
        ''' Photo and the two fingerprints are raw bytes and are Nothing when absent.
        ''' </summary>
        Public Photo As Byte() = Nothing
        Public Fp01 As Byte() = Nothing                 '指纹1
        Public Fp02 As Byte() = Nothing                 '指纹2
        Public bumen As String = String.Empty           '部门
    End Class
End Namespace
