Namespace DBData
    ''' <summary>
    ''' 操作员角色：模块权限和数据范围（Roles/RoleAccession 表）
    ''' </summary>
    Public Class RoleEntity
        ''' <summary>
        ''' Zero until a role number is assigned; it is the key that ties a role to its Roles and
        ''' RoleAccession rows.
        ''' </summary>
        Public RoleID As Integer = 0
        Public RoleName As String = String.Empty
        Public Note As String = String.Empty
        ''' <summary>
        ''' Created empty and never Nothing. Each entry pairs one ModuleID with its Accession mask.
        ''' </summary>
        Public AccessionList As New List(Of RoleAccession)     '模块权限
        ''' <summary>
        ''' IDs of the controllers this role may manage. The list is created empty when the entity
        ''' is built.
        ''' </summary>
        Public TerminalList As New List(Of Integer)             '可管理的控制器
        Public IsTerminalEnabled As Boolean = False
        Public IsHouseEnabled As Boolean = False
        Public IsCompanyEnabled As Boolean = False
        Public IsCarPlaceEnabled As Boolean = False
        Public HouseID As Integer = 0                           '未启用时为0
        Public CompanyID As Integer = 0
        Public CarPlaceID As Integer = 0
        Public HouseName As String = String.Empty
        Public CompanyName As String = String.Empty
        Public CarPlaceName As String = String.Empty
        ''' <summary>
        ''' 一个模块的权限，Accession 为位掩码（1,2,4,8,16）
        ''' </summary>
        Public Class RoleAccession
            Public ModuleID As Integer = 0
            ''' <summary>
            ''' A bit mask, so a module with several rights holds their sum. For example, rights 1
            ''' and 4 give 5.
            ''' </summary>
            Public Accession As Integer = 0
            Public Note As String = String.Empty
        End Class
    End Class
End Namespace
