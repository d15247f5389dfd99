''' <summary>
''' Resolves group numbers for terminals and users from lazily loaded, per-instance caches.
''' GetTerminalGroupID looks up a terminal's small group for a big group in a mapping table loaded
''' once through DBStore, and memoizes each hit under a "Tid_BigGroupID" key. GetGroupIDByUserID
''' builds a user → terminal → door-index tree from one database query on its first call, then maps
''' a matching door index to one of the four shared group constants.
''' </summary>
Public Class FuncInst
    Public Shared ReadOnly Group1 As Integer = 251
    Public Shared ReadOnly Group2 As Integer = 252
    Public Shared ReadOnly Group3 As Integer = 253
    Public Shared ReadOnly Group4 As Integer = 254
    Private _MappingTbl As DataTable = Nothing
    Private TerDic As New Dictionary(Of String, Integer)
    Private GroupDic As Dictionary(Of UInt32, Dictionary(Of Integer, List(Of Integer))) = Nothing
#Region "根据终端ID号及大组号获取小组号，返回0表示没有有效的大、小组关系"
    ''' <summary>
    ''' Big groups 0 and 1 are returned unchanged without touching the table. Misses are not cached,
    ''' so an unmatched pair rescans the whole table on each call, and the first matching row wins.
    ''' </summary>
    Public Function GetTerminalGroupID(ByVal Tid As Integer, ByVal BigGroupID As Integer) As Integer
        If BigGroupID = 0 OrElse BigGroupID = 1 Then
            Return BigGroupID
        End If
        ' Composite cache key; for example, Tid 12 with big group 5 gives "12_5".
        Dim Sql As String = CStr(Tid) & "_" & CStr(BigGroupID)
        If TerDic.ContainsKey(Sql) = False Then
            If IsNothing(Me._MappingTbl) Then
                '导入组映射表
                Me._MappingTbl = DBStore.LoadGroupMapping(String.Empty)
            End If

            For Each Row As DataRow In _MappingTbl.Rows
                If Row("TerminalID") = Tid AndAlso Row("BigGroupID") = BigGroupID Then
                    TerDic.Add(Sql, CInt(Row("GroupID")))
                    Return CInt(Row("GroupID"))
                End If
            Next

            If TerDic.ContainsKey(Sql) = False Then
                Return 0
            Else
                Return TerDic(Sql)
            End If
        Else
            Return TerDic(Sql)
        End If
    End Function
#End Region
#Region "获取业主在终端上的分组ID,根据数据库"
    Public Function GetGroupIDByUserID(ByVal UserID As UInt32, ByVal Tid As Integer, ByVal DoorIndex As Integer) As Integer
        If IsNothing(Me.GroupDic) Then
            Me.GroupDic = New Dictionary(Of UInt32, Dictionary(Of Integer, List(Of Integer)))
            Try
                Using T As DataTable = Pool.DBCommon.GetDatatable("select P.UserID,P.DoorID,D.TerminalID,D.DoorIndex from PersonDoorAccession P inner join Door D ON P.DoorID=D.DoorID")
                    With Me.GroupDic
                        For Each R As DataRow In T.Rows
                            Dim Tid1 As Integer = CType(R.Item("TerminalID"), Integer)
                            Dim UserID1 As UInt32 = CType(R.Item("UserID"), UInt32)
                            Dim DoorIndex1 As Integer = CType(R.Item("DoorIndex"), Integer)
                            If .ContainsKey(UserID1) = False Then
                                .Add(UserID1, New Dictionary(Of Integer, List(Of Integer)))
                            End If
                            If Not Me.GroupDic(UserID1).ContainsKey(Tid1) Then
                                Me.GroupDic(UserID1).Add(Tid1, New List(Of Integer))
                            End If
                            ' Duplicate door rows for the same user and terminal are stored only
                            ' once.
                            If Not Me.GroupDic(UserID1)(Tid1).Contains(DoorIndex1) Then
                                Me.GroupDic(UserID1)(Tid1).Add(DoorIndex1)
                            End If
                        Next
                    End With
                End Using
            Catch
                ' Reset to Nothing so that a failed load is retried on the next call rather than
                ' leaving a half-filled tree, then rethrow.
                Me.GroupDic = Nothing
                Throw
            End Try
        End If
        If Not Me.GroupDic.ContainsKey(UserID) Then
            Return 0
        End If
        If Not Me.GroupDic(UserID).ContainsKey(Tid) Then
            Return 0
        End If
        If Not Me.GroupDic(UserID)(Tid).Contains(DoorIndex) Then
            Return 0
        End If
        ' A door index present in the tree maps 1→Group1 through 4→Group4. Any other index falls
        ' out of the Select and returns the Integer default of 0.
        Select Case DoorIndex
            Case 1
                Return FuncInst.Group1
            Case 2
                Return FuncInst.Group2
            Case 3
                Return FuncInst.Group3
            Case 4
                Return FuncInst.Group4
        End Select
    End Function

#End Region
End Class
