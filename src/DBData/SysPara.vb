Namespace DBData
    ''' <summary>
    ''' 系统参数一行（sysPara 表）
    ''' </summary>
    Public Class SysPara
        Public Flag As Para.SysParaType = Para.SysParaType.SysSettings
        ''' <summary>
        ''' Raw row content, Nothing until set; how it is read depends on Flag.
        ''' </summary>
        Public Data As Byte() = Nothing
    End Class
End Namespace
