Namespace DBData
    ''' <summary>
    ''' 操作员帐号（Users 表）；数据范围在登录时由角色填入
    ''' </summary>
    Public Class UserEntity
        ''' <summary>
        ''' The members are pinned to 0 and 1, so the numbers for Normal and Administrator do not
        ''' depend on declaration order.
        ''' </summary>
        Public Enum LogonUserType
            Normal = 0          '普通操作员
            Administrator = 1   '管理员
        End Enum
        Public UserName As String = String.Empty
        Public NickName As String = String.Empty
        Public Password As String = String.Empty
        Public Note As String = String.Empty
        Public RoleID As Integer = 0
        Public UserType As LogonUserType = LogonUserType.Normal
        ''' <summary>
        ''' These scope fields mirror the like-named fields of RoleEntity without the IDs: only the
        ''' names of house, company and car place are kept. All of them start disabled and empty.
        ''' </summary>
        Public IsTerminalEnabled As Boolean = False
        ''' <summary>
        ''' Created empty and never Nothing.
        ''' </summary>
        Public TerminalList As New List(Of Integer)
        Public IsHouseEnabled As Boolean = False
        Public HouseName As String = String.Empty
        Public IsCompanyEnabled As Boolean = False
        Public CompanyName As String = String.Empty
        Public IsCarPlaceEnabled As Boolean = False
        Public CarPlaceName As String = String.Empty
    End Class
End Namespace
