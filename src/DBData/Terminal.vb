Namespace DBData
    ''' <summary>
    ''' 控制器信息（Terminal 表）
    ''' </summary>
    Public Class Terminal
        ''' <summary>
        ''' The controller number; 0 until it is filled from a Terminal row.
        ''' </summary>
        Public TerminalID As Integer = 0
        Public TerminalName As String = String.Empty
        Public Department As String = String.Empty
        Public Note As String = String.Empty
    End Class
End Namespace
