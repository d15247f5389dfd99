Namespace Pool
    ''' <summary>
    ''' Texts of the terminals' codes in door logs: event/alarm (EventAlarmCodeInt32), in/out
    ''' (InOutIndicationInt32) and verification source (VerificationSourceInt32).
    ''' </summary>
    Public Class SemacDefine
        ''' <summary>Event code → text, in display order.</summary>
        Public Shared ReadOnly EventAlarmCodeDictionary As New Dictionary(Of Integer, String) From {
            {1, "刷卡开门"}, {2, "未登记卡"}, {3, "卡已过期"}, {4, "卡已禁用"}, {5, "无通行权限"},
            {10, "门被强行打开"}, {11, "门被强行打开(2)"}}

        ''' <summary>The same codes as a table (ID, Note) for combo boxes.</summary>
        Public Shared ReadOnly Property EventAlarmCodeIDStringTable As DataTable
            Get
                ' A new table is built on every Get, so a caller may change or bind it without
                ' touching the dictionary or other callers.
                Dim T As New DataTable
                T.Columns.Add("ID", GetType(Integer))
                T.Columns.Add("Note", GetType(String))
                ' Rows follow the dictionary's enumeration, one row per code, with ID as Integer
                ' for ValueMember and Note for DisplayMember.
                For Each Item In EventAlarmCodeDictionary
                    T.Rows.Add(Item.Key, Item.Value)
                Next
                Return T
            End Get
        End Property

        Public Shared Function GetEventAlarmCodeString(ByVal Code As Integer) As String
            ' ContainsKey before the index avoids the KeyNotFoundException the indexer throws for
            ' an unlisted code.
            If EventAlarmCodeDictionary.ContainsKey(Code) Then Return EventAlarmCodeDictionary(Code)
            ' Code 7 is not in the dictionary, so it returns "未知事件(7)"; the code in the text lets
            ' a log row still be traced to its raw value.
            Return "未知事件(" & Code & ")"
        End Function

        Public Shared Function GetInOutIndicationString(ByVal Code As Integer) As String
            Select Case Code
                Case 1
                    Return "进"
                Case 2
                    Return "出"
                ' Any code other than 1 or 2, including 0, gives an empty string, so the cell
                ' shows blank rather than an unknown marker.
                Case Else
                    Return String.Empty
            End Select
        End Function

        Public Shared Function GetVerificationSourceString(ByVal Code As Integer) As String
            Select Case Code
                Case 0
                    Return "无"
                Case 1
                    Return "刷卡"
                ' Unlike in/out, an unlisted source shows its number: code 5 gives "未知(5)".
                Case Else
                    Return "未知(" & Code & ")"
            End Select
        End Function
    End Class
End Namespace
