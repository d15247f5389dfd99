Namespace DBData
    ''' <summary>
    ''' 部门树节点（住宅、商铺、车位、终端、设备、广告）
    ''' </summary>
    Public Class CommonDepartment
        Public Department As String = String.Empty                 '完整路径，如 A\B\C
        Public Did As String = String.Empty                        '节点ID
        Public DType As Para.DepartmentLevel = Para.DepartmentLevel.Department '层级
    End Class
End Namespace
