' Shared factory methods that build a frm_AsyncExecuteCommand for a command list and return it as
' a Form, optionally with a callback to invoke once every terminal has finished.
Imports SemacV14.Service
Public Class Executor

    Public Shared Function CreateForm(ExecuteArgzList As List(Of ExecuteArgz), Optional NameList As List(Of String) = Nothing, Optional NameColumnHeaderText As String = "") As Form
        Dim frm_AsyncExecuteCommand As New frm_AsyncExecuteCommand(ExecuteArgzList)
        Return frm_AsyncExecuteCommand
    End Function

    Public Shared Function CreateForm(ExecuteArgzList As List(Of ExecuteArgz), H As OnSuccessHandler) As Form
        Dim frm_AsyncExecuteCommand As New frm_AsyncExecuteCommand(ExecuteArgzList, H)
        Return frm_AsyncExecuteCommand
    End Function
    Public Delegate Sub OnSuccessHandler()
End Class
