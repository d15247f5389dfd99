' Keeps one shared in-memory DataTable of door terminals. Rows are seeded from the database as
' offline entries and updated as devices connect and disconnect. IniTerminalTable builds the
' columns once and then calls LoadTerminalFromDB. Add marks a terminal online, inserts or
' refreshes its row, raises events, notifies cloud clients and may queue a background group sync,
' while SetOffLine clears the channel and reports the disconnect. The lookup functions scan rows
' under a lock on the table itself, match on TerminalID and treat a non-empty ChannelID as
' connected. They lock _TerminalTable directly, so the table must already exist when they are
' called.
Imports System.Threading
Imports SemacV14.Entity
Imports SemacV14.Service
Imports System.Data

Public Class Terminal
#Region "定义事件"
    ''' <summary>
    ''' Add raises OnNewConnected for an unlisted terminal and OnOldTerminalConnected for a listed
    ''' one. SetOffLine raises OnDisconnected, and LoadTerminalFromDB raises OnRefresh after a
    ''' reload.
    ''' </summary>
    Public Shared Event OnNewConnected(ByVal En As SemacV14.Entity.TerminalEntity)
    Public Shared Event OnOldTerminalConnected(ByVal En As SemacV14.Entity.TerminalEntity)
    Public Shared Event OnDisconnected(ByVal TerminalID As Integer)
    Public Shared Event OnRefresh()
#End Region

#Region "定义属性"
    ''' <summary>
    ''' Text written into the Status column: AddFromDB and SetOffLine store the offline value, and
    ''' Add stores the online value.
    ''' </summary>
    Private Shared strOffLine As String = "离线"
    Private Shared strOnLine As String = "在线"
#End Region

#Region "初始化"
    ''' <summary>
    ''' The single shared table, null until IniTerminalTable succeeds. The table instance is also
    ''' the lock object for all row access.
    ''' </summary>
    Private Shared _TerminalTable As DataTable
    ''' <summary>
    ''' The outer check skips locking once the table exists. The inner check, under a lock on the
    ''' Terminal type, stops two racing threads from each building a table. If adding a column
    ''' throws, the error is logged and _TerminalTable stays null, so later calls try again.
    ''' </summary>
    Friend Shared Sub IniTerminalTable()
        If _TerminalTable IsNot Nothing Then Return
        SyncLock GetType(Terminal)
            If _TerminalTable IsNot Nothing Then Return
            Dim dt As New DataTable
            Try
                With dt.Columns
                    .Add(New DataColumn("ChannelID", GetType(String)))
                    .Add(New DataColumn("Status", GetType(String)))
                    .Add(New DataColumn("TerminalID", GetType(String)))
                    .Add(New DataColumn("Name", GetType(String)))
                    .Add(New DataColumn("Protocol", GetType(String)))
                    .Add(New DataColumn("IPAddress", GetType(String)))
                    .Add(New DataColumn("MacAddress", GetType(String)))
                    .Add(New DataColumn("SerialNo", GetType(String)))
                    .Add(New DataColumn("ModelName", GetType(String)))
                    ' ModelID is the only Integer column, while TerminalID is stored as text. For
                    ' that reason, lookups compare IDs either through ToString or through VB's
                    ' late-bound equality.
                    .Add(New DataColumn("ModelID", GetType(Integer)))
                    .Add(New DataColumn("FirmwareVersion", GetType(String)))
                    .Add(New DataColumn("Note", GetType(String)))
                End With
                ' The table is assigned before the load so that LoadTerminalFromDB sees a non-null
                ' table and fills it, rather than calling back into this method.
                _TerminalTable = dt
                LoadTerminalFromDB()
            Catch ex As Exception
                WriteLog("Terminal.IniTerminalTable", ex.Message)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Creates the table lazily on first read and returns the live shared instance. Callers that
    ''' enumerate or edit it should lock it themselves.
    ''' </summary>
    Public Shared ReadOnly Property TerminalTable() As DataTable
        Get
            If _TerminalTable Is Nothing Then IniTerminalTable()
            Return _TerminalTable
        End Get
    End Property

    ''' <summary>
    ''' Returns a copy taken under the table lock, so callers can bind or iterate it without racing
    ''' connects and disconnects.
    ''' </summary>
    Public Shared ReadOnly Property Copy() As DataTable
        Get
            If _TerminalTable Is Nothing Then IniTerminalTable()
            SyncLock _TerminalTable
                Return _TerminalTable.Copy
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Merges every terminal returned by DBStore.LoadTerminal into the table. Unknown IDs become
    ''' offline rows, and known IDs only get their name and note refreshed, so live connection
    ''' fields survive a reload. When the table is null it only initialises, because
    ''' IniTerminalTable calls back here once the table exists.
    ''' </summary>
    Public Shared Sub LoadTerminalFromDB()
        If _TerminalTable Is Nothing Then
            IniTerminalTable()
            Return
        End If
        Dim dt As DataTable = DBStore.LoadTerminal(String.Empty)
        If dt IsNot Nothing Then
            ' One Terminal object is reused for every row. This works because AddFromDB copies its
            ' fields into the table before the next iteration overwrites them.
            Dim Ter As New Solledex.DBData.Terminal
            SyncLock _TerminalTable
                For Each row As DataRow In dt.Rows
                    Ter.TerminalID = row("TerminalID")
                    Ter.TerminalName = row("TerminalName")
                    Ter.Note = row("Note")
                    AddFromDB(Ter)
                Next
            End SyncLock
            ' Raised whenever the database returned a table, even one with no rows.
            RaiseEvent OnRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Runs with the table lock already held by LoadTerminalFromDB. Returns False for null input or
    ''' a failed insert, and hands existing IDs to UpdateFromDB.
    ''' </summary>
    Private Shared Function AddFromDB(ByVal Ter As Solledex.DBData.Terminal) As Boolean
        If Ter Is Nothing Then Return False
        ' IsExistInTerminalTable locks the same table again on the same thread. SyncLock is
        ' re-entrant, so this does not block.
        If Not IsExistInTerminalTable(Ter.TerminalID) Then
            Try
                Dim row As DataRow = _TerminalTable.NewRow
                row("ChannelID") = String.Empty
                row("Status") = strOffLine
                row("TerminalID") = Ter.TerminalID
                ' Database rows default to TCP, offline, empty connection fields and ModelID 0.
                ' Add later fills these fields when the device connects.
                row("Protocol") = "TCP"
                row("Name") = Ter.TerminalName
                row("IPAddress") = String.Empty
                row("MacAddress") = String.Empty
                row("SerialNo") = String.Empty
                row("ModelName") = String.Empty
                row("FirmwareVersion") = String.Empty
                row("Note") = Ter.Note
                row("ModelID") = 0
                _TerminalTable.Rows.Add(row)
            Catch ex As Exception
                WriteLog("Terminal.AddFromDB", ex.Message)
                Return False
            End Try
        Else
            Return UpdateFromDB(Ter)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Changes only Name and Note on the first row with the ID. If no row matches, the loop ends
    ''' and the function returns its default False.
    ''' </summary>
    Private Shared Function UpdateFromDB(ByVal Ter As Solledex.DBData.Terminal) As Boolean
        Try
            For Each row As DataRow In _TerminalTable.Rows

                If row("TerminalID") = Ter.TerminalID Then
                    row("Name") = Ter.TerminalName
                    row("Note") = Ter.Note
                    Return True
                End If
            Next
        Catch ex As Exception
            WriteLog("Terminal.UpdateFromDB", ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Walks the rows backwards so that RemoveAt does not shift rows still to be visited. For
    ''' example, with IDs 3,5,7 and list {5}: i=2 keeps 7, i=1 removes 5, i=0 keeps 3. Returns False
    ''' without initialising if the table is null.
    ''' </summary>
    Public Shared Function RemoveFromDB(ByVal TerminalIDList As List(Of Integer)) As Boolean
        If _TerminalTable Is Nothing Then Return False

        Dim ChannelIDList As New List(Of String)

        SyncLock _TerminalTable
            Try
                Dim int As Integer
                For i As Integer = _TerminalTable.Rows.Count - 1 To 0 Step -1
                    int = _TerminalTable.Rows(i)("TerminalID")
                    If TerminalIDList.Contains(int) Then
                        Dim strChannelID As String = _TerminalTable.Rows(i)("ChannelID").ToString
                        If Not String.IsNullOrEmpty(strChannelID) Then ChannelIDList.Add(strChannelID)
                        _TerminalTable.Rows.RemoveAt(i)
                    End If
                Next
            Catch ex As Exception
                WriteLog("Terminal.RemoveFromDB", ex.Message)
                Return False
            End Try
        End SyncLock

        ' Channels of removed connected terminals are shut down only after the lock is released,
        ' so the service calls never run while the table is held.
        For Each item In ChannelIDList
            SemacV14.Service.CurrentService.ShutDown(item)
        Next

        Return True
    End Function

    ''' <summary>
    ''' Precondition is only a non-null entity; the table is created if needed. Nothing happens on a
    ''' filtered-out terminal.
    ''' </summary>
    Public Shared Sub Add(ByVal Ter As TerminalEntity)
        If Ter Is Nothing Then Return
        If _TerminalTable Is Nothing Then IniTerminalTable()

        ' When a logged-on user has terminal filtering enabled, terminals outside their list are
        ' dropped entirely. They get no row, event, cloud notice or group sync.
        If Not IsNothing(LogonUser) Then
            If LogonUser.IsTerminalEnabled AndAlso Not LogonUser.TerminalList.Contains(Ter.TerminalID) Then Return
        End If

        ' Status is set on the entity itself, so the same value reaches either the new row or,
        ' through UpdateTerminalTable, the existing one.
        Ter.Status = strOnLine
        SyncLock _TerminalTable
            ' Both events are raised while the table lock is held, so handlers run on this thread
            ' with the lock still taken. A failed Rows.Add is logged and returns, which skips the
            ' event, the cloud notice and the sync.
            If Not IsExistInTerminalTable(Ter) Then
                Dim row As DataRow = _TerminalTable.NewRow
                row("ChannelID") = Ter.ChannelID
                row("Status") = Ter.Status
                row("TerminalID") = Ter.TerminalID
                row("Name") = Ter.Name
                row("Protocol") = Ter.ProtocolType.ToString
                row("IPAddress") = Ter.IPAddress
                row("MacAddress") = Ter.MacAddress
                row("SerialNo") = Ter.SerialNo
                row("ModelName") = Ter.ModelName
                row("FirmwareVersion") = Ter.FirmwareVersion
                row("Note") = Ter.Note
                row("ModelID") = Ter.ModelID
                Try
                    _TerminalTable.Rows.Add(row)
                Catch ex As Exception
                    WriteLog("Terminal.Add", ex.Message)
                    Return
                End Try
                RaiseEvent OnNewConnected(Ter)
            Else
                ' An existing row, such as one seeded offline from the database, keeps its Name
                ' and Note; only the connection fields are overwritten.
                UpdateTerminalTable(Ter)
                RaiseEvent OnOldTerminalConnected(Ter)
            End If
        End SyncLock


        ' Name and Note come from the table row rather than the entity, so a terminal already
        ' known from the database reports its stored name. Failures here are logged and leave the
        ' row unchanged.
        Try
            Dim e As New CloudServer.Entity.Terminal
            With e
                .IsOnline = True
                .ModelName = Ter.ModelName
                .IPAddress = Ter.IPAddress
                .FWVersion = Ter.FirmwareVersion
                .TerminalID = Ter.TerminalID
                .ModelID = Ter.ModelID
                .MacAddress = Ter.MacAddress
                .ChannelID = Ter.ChannelID
                .SerialNo = Ter.SerialNo
                SyncLock _TerminalTable
                    For i As Integer = 0 To _TerminalTable.Rows.Count - 1
                        Dim r As DataRow = _TerminalTable.Rows(i)
                        ' Comparing both sides as text matches "12" with "12" whatever type each
                        ' side holds.
                        If r("TerminalID").ToString = Ter.TerminalID.ToString Then
                            .TerminalName = r("Name")
                            .Note = r("Note")
                            Exit For
                        End If
                    Next
                End SyncLock
            End With
            CloudServer.Tools.SendToAll_TerminalConnected(e)
        Catch ex As Exception
            WriteLog("Terminal.Add", ex.Message)
        End Try
        ' Models 2 and 12, which GetModelType maps to SemacS3, get no group sync. All other models
        ' have SyncGroup queued on the thread pool, so Add does not wait for the sends and sleeps.
        Select Case Ter.ModelID
            Case 2, 12

            Case Else
                ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf SyncGroup), Ter)
        End Select
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread, and obj is the TerminalEntity queued by Add. Each request
    ''' carries a list holding exactly one group, and the 100 ms sleeps make the four sends take at
    ''' least about 400 ms.
    ''' </summary>
    Private Shared Sub SyncGroup(ByVal obj As Object)
        Try
            Dim ter As SemacV14.Entity.TerminalEntity = obj
            ' Sends groups 251 to 254 one request at a time. Group 251+n grants door n+1 on time
            ' zone 1, for example 253 grants door 3. Any failure is logged and stops the remaining
            ' sends.
            For i As Integer = 251 To 254
                Dim GroupList As New List(Of SemacV14.Entity.GroupEntity)
                Dim g As New SemacV14.Entity.GroupEntity
                With g
                    .Index = i
                    Select Case i
                        Case 251
                            .TimeZoneID01 = 1
                            .Door01Accessible = SemacV14.Define.EnabledDisabledType.Enabled
                        Case 252
                            .TimeZoneID02 = 1
                            .Door02Accessible = SemacV14.Define.EnabledDisabledType.Enabled
                        Case 253
                            .TimeZoneID03 = 1
                            .Door03Accessible = SemacV14.Define.EnabledDisabledType.Enabled
                        Case 254
                            .TimeZoneID04 = 1
                            .Door04Accessible = SemacV14.Define.EnabledDisabledType.Enabled
                    End Select
                End With
                GroupList.Add(g)
                Dim request As New SemacV14.Request.AddGroupRequest(ter.TerminalID, GroupList)
                SemacV14.Service.SendingQueue.Send(New SemacV14.Service.ExecuteArgz(ter.ChannelID, request))
                Threading.Thread.Sleep(100)
            Next
        Catch ex As Exception
            WriteLog("Terminal.SyncGroup", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Called by Add with the table lock held. Overwrites connection fields but never Name or Note.
    ''' Returns False for null input, errors or no matching row, the last through the function's
    ''' default return value.
    ''' </summary>
    Private Shared Function UpdateTerminalTable(ByVal Ter As SemacV14.Entity.TerminalEntity) As Boolean
        If _TerminalTable Is Nothing Then Return False
        If Ter Is Nothing Then Return False
        Try
            For i As Integer = 0 To _TerminalTable.Rows.Count - 1
                Dim row As DataRow = _TerminalTable.Rows(i)
                If row("TerminalID").ToString = Ter.TerminalID.ToString Then
                    row("ChannelID") = Ter.ChannelID.ToString
                    row("Status") = Ter.Status
                    row("Protocol") = Ter.ProtocolType.ToString
                    row("MacAddress") = Ter.MacAddress
                    row("IPAddress") = Ter.IPAddress
                    row("SerialNo") = Ter.SerialNo
                    row("ModelName") = Ter.ModelName
                    row("FirmwareVersion") = Ter.FirmwareVersion
                    row("ModelID") = Ter.ModelID
                    Return True
                End If
            Next
        Catch ex As Exception
            WriteLog("Terminal.UpdateTerminalTable", ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clearing ChannelID is what makes IsAlive, GetChannelID and GetTerminalID treat the terminal
    ''' as disconnected. OnDisconnected is raised after the lock is released, even when no row
    ''' matched.
    ''' </summary>
    Public Shared Sub SetOffLine(ByVal Ter As SemacV14.Entity.TerminalEntity)
        If _TerminalTable Is Nothing Then Return
        If Ter Is Nothing Then Return
        Ter.Status = strOffLine
        SyncLock _TerminalTable
            Try
                For i As Integer = 0 To _TerminalTable.Rows.Count - 1
                    Dim row As DataRow = _TerminalTable.Rows(i)
                    If row("TerminalID") = Ter.TerminalID Then
                        row("Status") = Ter.Status
                        row("ChannelID") = String.Empty
                        Try
                            ' The cloud message is built from the row's stored values. A failure
                            ' here is caught on its own, so the row stays offline and the loop
                            ' still exits.
                            CloudServer.Tools.SendToAll_TerminalDisconnected(New CloudServer.Entity.Terminal With {.IsOnline = False,
                                                                                                                 .ChannelID = String.Empty,
                                                                                                                 .IPAddress = row("IPAddress"),
                                                                                                                 .TerminalID = row("TerminalID"),
                                                                                                                 .ModelName = row("ModelName"),
                                                                                                                 .FWVersion = row("FirmwareVersion"),
                                                                                                                 .TerminalName = row("Name"),
                                                                                                                 .Note = row("Note")})
                        Catch ex As Exception
                            WriteLog("Terminal.SetOffLine", ex.Message)
                        End Try
                        Exit For
                    End If
                Next
            Catch ex As Exception
                WriteLog("Terminal.SetOffLine", ex.Message)
            End Try
        End SyncLock
        RaiseEvent OnDisconnected(Ter.TerminalID)
    End Sub

    ''' <summary>
    ''' When the table is null, this starts initialisation and reports False without searching.
    ''' Otherwise it matches on the text form of the ID.
    ''' </summary>
    Private Shared Function IsExistInTerminalTable(ByVal Ter As SemacV14.Entity.TerminalEntity) As Boolean
        If _TerminalTable Is Nothing Then
            IniTerminalTable()
            Return False
        End If
        SyncLock _TerminalTable
            For i As Integer = 0 To _TerminalTable.Rows.Count - 1
                If _TerminalTable.Rows(i)("TerminalID").ToString = Ter.TerminalID.ToString Then
                    Return True
                End If
            Next
        End SyncLock
        Return False
    End Function

    ''' <summary>
    ''' Integer overload used by AddFromDB. It behaves the same way, including the
    ''' initialise-and-return-False case.
    ''' </summary>
    Private Shared Function IsExistInTerminalTable(ByVal TerminalID As Integer) As Boolean
        If _TerminalTable Is Nothing Then
            IniTerminalTable()
            Return False
        End If
        SyncLock _TerminalTable
            For i As Integer = 0 To _TerminalTable.Rows.Count - 1
                ' One side is a String and the other an Integer, so VB converts between them
                ' before comparing.
                If _TerminalTable.Rows(i)("TerminalID").ToString = TerminalID Then
                    Return True
                End If
            Next
        End SyncLock
        Return False
    End Function

    ''' <summary>
    ''' Sets ChannelIDString through ByRef and returns True only when the row exists and holds a
    ''' non-empty channel. Every other path sets the argument to an empty string.
    ''' </summary>
    Public Shared Function GetChannelID(ByRef ChannelIDString As String, ByVal TID As Integer) As Boolean
        SyncLock _TerminalTable
            For i As Integer = _TerminalTable.Rows.Count - 1 To 0 Step -1
                Dim row As DataRow = _TerminalTable.Rows(i)
                If row("TerminalID") = TID Then
                    If Not String.IsNullOrEmpty(row("ChannelID")) Then
                        ChannelIDString = row("ChannelID")
                        Return True
                    Else
                        ChannelIDString = String.Empty
                        Return False
                    End If
                End If
            Next
        End SyncLock
        ChannelIDString = String.Empty
        Return False
    End Function

    ''' <summary>
    ''' Same lookup, but every path also passes the result to DBStore.doorchannel, including an
    ''' empty string for unknown or offline terminals. That database call runs while the table lock
    ''' is held.
    ''' </summary>
    Public Shared Function GetChannelID(ByVal TID As Integer) As String
        SyncLock _TerminalTable
            For i As Integer = _TerminalTable.Rows.Count - 1 To 0 Step -1
                Dim row As DataRow = _TerminalTable.Rows(i)
                If row("TerminalID") = TID Then
                    If Not String.IsNullOrEmpty(row("ChannelID")) Then
                        DBStore.doorchannel(TID, row("ChannelID").ToString)
                        Return row("ChannelID").ToString
                    Else
                        DBStore.doorchannel(TID, String.Empty)
                        Return String.Empty
                    End If
                End If

            Next
        End SyncLock
        DBStore.doorchannel(TID, String.Empty)
        Return String.Empty
    End Function

    ''' <summary>
    ''' Returns -1 when no row matches. An empty ChannelID argument matches the last offline row,
    ''' because offline rows store an empty channel.
    ''' </summary>
    Public Shared Function GetTerminalID(ByVal ChannelID As String) As Integer
        SyncLock _TerminalTable
            For i As Integer = _TerminalTable.Rows.Count - 1 To 0 Step -1
                Dim row As DataRow = _TerminalTable.Rows(i)
                If row("ChannelID") = ChannelID Then
                    Return row("TerminalID")
                End If
            Next
        End SyncLock
        Return -1
    End Function

    ''' <summary>
    ''' Returns the stored Name of the terminal, or an empty string when the ID is unknown.
    ''' </summary>
    Public Shared Function GetTerminalName(ByVal TID As Integer) As String
        SyncLock _TerminalTable
            For i As Integer = _TerminalTable.Rows.Count - 1 To 0 Step -1
                Dim row As DataRow = _TerminalTable.Rows(i)
                If row("TerminalID") = TID Then
                    Return row("Name")
                End If
            Next
        End SyncLock
        Return String.Empty
    End Function

    ''' <summary>
    ''' IDs are returned in reverse table order, so rows 3,5,7 give [7,5,3].
    ''' </summary>
    Public Shared Function GetTerminalIDList() As List(Of Integer)
        Dim TerminalIDList As New List(Of Integer)
        SyncLock _TerminalTable
            For i As Integer = _TerminalTable.Rows.Count - 1 To 0 Step -1
                TerminalIDList.Add(_TerminalTable.Rows(i)("TerminalID"))
            Next
        End SyncLock
        Return TerminalIDList
    End Function

    ''' <summary>
    ''' Returns 0 for unknown IDs, which is the same value database-seeded rows hold before their
    ''' first connect.
    ''' </summary>
    Public Shared Function GetModelID(ByVal TID As Integer) As Integer
        SyncLock _TerminalTable
            For Each row As DataRow In _TerminalTable.Rows
                If row("TerminalID") = TID Then
                    Return row("ModelID")
                End If
            Next
        End SyncLock
        Return 0
    End Function

    ''' <summary>
    ''' IDs map to types in pairs: 0/10 give SemacS1, 1/11 give SemacS2 and 2/12 give SemacS3. For
    ''' example, ModelID 11 gives SemacS2. Any other ModelID, or an unknown terminal, returns 0
    ''' converted to ModelType.
    ''' </summary>
    Public Shared Function GetModelType(ByVal TID As Integer) As Para.ModelType
        SyncLock _TerminalTable
            For Each row As DataRow In _TerminalTable.Rows
                If row("TerminalID") = TID Then
                    Dim modelid As Object = row("ModelID")
                    If modelid = 0 OrElse modelid = 10 Then
                        Return Para.ModelType.SemacS1
                    ElseIf modelid = 1 OrElse modelid = 11 Then
                        Return Para.ModelType.SemacS2
                    ElseIf modelid = 2 OrElse modelid = 12 Then
                        Return Para.ModelType.SemacS3
                    Else
                        Return 0
                    End If
                End If
            Next
        End SyncLock
        Return 0
    End Function

    ''' <summary>
    ''' A terminal counts as alive only while its row has a non-empty ChannelID, which Add sets and
    ''' SetOffLine clears.
    ''' </summary>
    Public Shared Function IsAlive(ByVal Tid As Integer) As Boolean
        SyncLock _TerminalTable
            For i As Integer = _TerminalTable.Rows.Count - 1 To 0 Step -1
                Dim row As DataRow = _TerminalTable.Rows(i)
                If row("TerminalID") = Tid Then
                    If Not String.IsNullOrEmpty(row("ChannelID")) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Next
        End SyncLock
        Return False
    End Function

    ''' <summary>
    ''' Returns the stored firmware text, or an empty string for unknown IDs. Database-seeded rows
    ''' stay empty until the device connects.
    ''' </summary>
    Public Shared Function GetFirmwareVersion(ByVal Tid As Integer) As String
        SyncLock _TerminalTable
            For i As Integer = _TerminalTable.Rows.Count - 1 To 0 Step -1
                Dim row As DataRow = _TerminalTable.Rows(i)
                If row("TerminalID") = Tid Then
                    Return row("FirmwareVersion")
                End If
            Next
        End SyncLock
        Return String.Empty
    End Function
#End Region

End Class
