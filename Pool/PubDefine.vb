Namespace Pool
    ''' <summary>
    ''' Constants shared by the library and the program.
    ''' </summary>
    Public Class PubDefine
        Public Shared ReadOnly ApplicationTitle As String = "Solledex 物业管理系统"
        Public Shared ReadOnly ApplicationIcon As Icon = SystemIcons.Application
        ''' <summary>The database name used when none is configured.</summary>
        Public Shared ReadOnly DefaultDBName As String = "Solledex"
        ''' <summary>How long (ms) a terminal command waits for its reply.</summary>
        Public Shared ReadOnly CommandTimeout As Integer = 30000
        ''' <summary>"No time set", e.g. for a shop's opening hours; inside DateTimePicker's range.</summary>
        Public Shared ReadOnly NullDate As Date = New Date(1900, 1, 1)
        ''' <summary>The highest UserID an owner may get (visitors use the numbers above).</summary>
        Public Shared ReadOnly MaxUserID As UInteger = 95000
        ''' <summary>In/out codes of a door log (InOutIndicationInt32) that count as entry and as exit.</summary>
        Public Shared ReadOnly InDirectionList As New List(Of Integer) From {1}
        Public Shared ReadOnly OutDirectionList As New List(Of Integer) From {2}
    End Class
End Namespace
