''' <summary>
''' Relays realtime door-log and camera-image events from the terminal service to the database
''' store, to cloud clients and to this class's own subscribers, and answers cloud requests using
''' local door and terminal data. ini subscribes the handlers to Pool.EventCenter. Each door-log
''' entry is queued on the thread pool twice: once for a camera capture and once for a cloud send. A
''' successful capture is raised as a new camera-image event through SemacV14.Tools. CloudHelper
''' implements CloudServer.iFunction by mapping each request onto the database, a copy of the
''' terminal table or a one-shot command object; the door and terminal command requests report
''' failure as result codes or error text instead of throwing.
''' </summary>
Public Class WelsarexEventCenter
    ''' <summary>
    ''' Raised at the end of each handler below, after that handler's cloud work has been queued, so
    ''' listeners receive the unchanged ExecuteArgz.
    ''' </summary>
    Public Shared Event OnRealtimeTransaction(ByVal Ea As SemacV14.Service.ExecuteArgz)
    Public Shared Event OnIPCameraCapturedInIPEG(ByVal Ea As SemacV14.Service.ExecuteArgz)
    Public Shared Sub ini()
        ' The terminal table is initialised before any connect or disconnect handler is attached
        ' below.
        Terminal.IniTerminalTable()
        ' Each handler is removed before it is added, so calling ini again leaves one subscription
        ' per handler; RemoveHandler on a handler that is not attached does nothing.
        RemoveHandler Pool.EventCenter.OnRealtimeTransaction, AddressOf HandleRealtimeTransaction
        RemoveHandler Pool.EventCenter.OnIPCameraCapturedInIPEG, AddressOf HandleCapturedImageTransaction
        AddHandler Pool.EventCenter.OnRealtimeTransaction, AddressOf HandleRealtimeTransaction
        AddHandler Pool.EventCenter.OnIPCameraCapturedInIPEG, AddressOf HandleCapturedImageTransaction

        ' The database handlers are added after the cloud handlers, so for the same event the
        ' cloud mapping runs before the save, because delegates run in the order they were added.
        RemoveHandler Pool.EventCenter.OnRealtimeTransaction, AddressOf Module1.DBStore.SaveDoorLogRealtimeTransaction
        RemoveHandler Pool.EventCenter.OnIPCameraCapturedInIPEG, AddressOf Module1.DBStore.SaveRealtimeCapturedImageData
        AddHandler Pool.EventCenter.OnRealtimeTransaction, AddressOf Module1.DBStore.SaveDoorLogRealtimeTransaction
        AddHandler Pool.EventCenter.OnIPCameraCapturedInIPEG, AddressOf Module1.DBStore.SaveRealtimeCapturedImageData


        ' Unlike the pairs above, these two are added without a prior RemoveHandler, so each call
        ' to ini adds another subscription.
        AddHandler SemacV14.Service.CurrentService.OnConnected, AddressOf Terminal.Add
        AddHandler SemacV14.Service.CurrentService.OnDisconnected, AddressOf Terminal.SetOffLine

    End Sub

    ''' <summary>
    ''' Every element of EntityList is cast to DoorLogEntity. A different entity type throws
    ''' InvalidCastException, which is logged; entries before it are already queued, and
    ''' OnRealtimeTransaction is not raised. A null EntityList skips the loop but still raises the
    ''' event.
    ''' </summary>
    Private Shared Sub HandleRealtimeTransaction(ByVal Ea As SemacV14.Service.ExecuteArgz)
        Try
            If Not IsNothing(Ea.EntityList) Then
                For Each e As SemacV14.Entity.DoorLogEntity In Ea.EntityList
                    ' The capture worker receives the same entity object and reads its fields on
                    ' another thread while this loop and later handlers continue.
                    System.Threading.ThreadPool.QueueUserWorkItem(AddressOf DoGetCapturedImage, e)
                    ' A separate TerminalLog is built so the queued cloud send works on its own
                    ' copy of the fields instead of the service's entity.
                    Dim temp As CloudServer.Entity.TerminalLog
                    temp = New CloudServer.Entity.TerminalLog
                    With temp
                        .LogID = e.LogIndex
                        .DateTime = e.EntryDate
                        .UserName = e.UserName
                        .UserID = e.UserID
                        .EmployeeID = e.EmployeeID
                        .CardNo = e.CardNo
                        .Department = e.Department
                        .TerminalID = e.TerminalID
                        .DoorNo = e.DoorNo
                        .DoorID = e.DoorID
                        .DoorName = e.DoorName
                        .InOutIndication = e.InOutIndication
                        .EventDescription = e.EventAlarmCode
                        .Verification = e.VerificationSource
                        .FunctionKey = e.FunctionKey
                        .EventID = e.EventAlarmCodeInt32
                    End With
                    System.Threading.ThreadPool.QueueUserWorkItem(AddressOf SendToCloud_DoorLog, temp)

                Next

            End If
            ' Reached only when nothing above threw.
            RaiseEvent OnRealtimeTransaction(Ea)
        Catch ex As Exception
            Pool.Func.WriteLog("EventCenter.HandleRealtimeTransaction", ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Thread-pool callback; the state object is always the TerminalLog queued by
    ''' HandleRealtimeTransaction.
    ''' </summary>
    Private Shared Sub SendToCloud_DoorLog(ByVal obj As Object)
        CloudServer.Tools.SentToAll_RealtimeDoorLog(CType(obj, CloudServer.Entity.TerminalLog))
    End Sub

    ''' <summary>
    ''' CallbackEntity must be an IPCameraCapturedInJPEGEntity; any other type throws, is logged,
    ''' and OnIPCameraCapturedInIPEG is not raised. A null CallbackEntity skips the cloud send but
    ''' still raises the event.
    ''' </summary>
    Private Shared Sub HandleCapturedImageTransaction(ByVal Ea As SemacV14.Service.ExecuteArgz)
        Try
            Dim e As SemacV14.Entity.IPCameraCapturedInJPEGEntity
            If Not IsNothing(Ea.CallbackEntity) Then
                e = CType(Ea.CallbackEntity, SemacV14.Entity.IPCameraCapturedInJPEGEntity)
                Dim temp As CloudServer.Entity.ImageLog
                temp = New CloudServer.Entity.ImageLog
                With temp
                    .UserName = e.UserName
                    .UserID = e.UserID
                    .Department = e.Department
                    .EmployeeID = e.EmployeeID
                    .CardNo = e.CardNo
                    .DoorName = e.DoorName
                    .DoorNo = e.DoorNo
                    .DoorID = e.DoorID
                    .LogIndex = e.LogIndex
                    .EntryDate = e.EntryDate
                    If Not IsNothing(e.CapturedImageBytes) Then
                        ' Clone gives the ImageLog its own byte array, so the queued send does not
                        ' share the array held by the event entity.
                        .CapturedImageBytes = CType(e.CapturedImageBytes.Clone, Byte())
                    Else
                        .CapturedImageBytes = Nothing
                    End If
                    ' Unlike CapturedImageBytes, PhotoBytes is left at the ImageLog default when
                    ' the source is null.
                    If Not IsNothing(e.PhotoBytes) Then
                        .PhotoBytes = CType(e.PhotoBytes.Clone, Byte())
                    End If
                    .InOutIndication = e.InOutIndication

                    ' Both the text and the numeric direction are carried, so receivers can use
                    ' either one.
                    .InOutID = e.InOutIndicationInt32
                    .Verification = e.VerificationSource
                    .EventDescription = e.EventAlarmCode
                    .EventID = e.EventAlarmCodeInt32
                    .TerminalID = e.TerminalID
                End With
                System.Threading.ThreadPool.QueueUserWorkItem(AddressOf SendToCloud_ImageLog, temp)
            End If
            RaiseEvent OnIPCameraCapturedInIPEG(Ea)
        Catch ex As Exception
            Pool.Func.WriteLog("EventCenter.HandleCapturedImageTransaction", ex.Message)
        End Try
    End Sub
    Private Shared Sub SendToCloud_ImageLog(ByVal obj As Object)
        CloudServer.Tools.SentToAll_RealtimeImageLog(CType(obj, CloudServer.Entity.ImageLog))
    End Sub
    ''' <summary>
    ''' Picks a camera from the entry's direction. Values in InDirectionList use the door's
    ''' in-camera, and values in OutDirectionList use its out-camera. Entries in neither list get
    ''' the door's default camera only for the two forced-open alarms. For example, a forced-open
    ''' alarm with a direction in neither list is captured by the default camera, while any other
    ''' event with such a direction returns without a capture.
    ''' </summary>
    Private Shared Sub DoGetCapturedImage(ByVal obj As Object)
        Try
            Dim e As SemacV14.Entity.DoorLogEntity
            e = CType(obj, SemacV14.Entity.DoorLogEntity)
            Dim ipaddress As String
            ipaddress = String.Empty
            ' InDirectionList is checked first, so a value present in both lists uses the
            ' in-camera.
            If Pool.PubDefine.InDirectionList.Contains(e.InOutIndicationInt32) Then
                ipaddress = Module1.DBStore.GetCameraIPByDoorID(e.DoorID, True)
            ElseIf Pool.PubDefine.OutDirectionList.Contains(e.InOutIndicationInt32) Then
                ipaddress = Module1.DBStore.GetCameraIPByDoorID(e.DoorID, False)
            Else
                Select Case e.EventAlarmCodeInt32
                    Case SemacV14.Define.EventAndAlarmCode.DoorForcedOpen, SemacV14.Define.EventAndAlarmCode.DoorForcedOpen_2

                        ipaddress = Module1.DBStore.GetCameraDefaultIPByDoorID(e.DoorID)
                    Case Else

                        Return
                End Select

            End If
            ' A door with no camera configured for this case ends here silently, with no log
            ' entry.
            If String.IsNullOrEmpty(ipaddress) Then
                Return
            End If
            Dim p As New NetDVR.Para
            p.IP = ipaddress
            ' The port is fixed, and the credentials are read from the Camera/UserName and
            ' Camera/Password settings on every capture.
            p.Port = 8000
            p.UserName = Pool.Func.GetNodeValue("Camera/UserName")
            p.Password = Pool.Func.GetNodeValue("Camera/Password")
            Dim image As System.Drawing.Image
            image = Nothing
            Dim bmpName As String
            bmpName = String.Empty
            Dim imagebytes() As Byte
            imagebytes = Nothing
            ' CapturePicture fills imagebytes and bmpName by reference. On failure, bmpName is
            ' what gets logged.
            If NetDVR.Current.CapturePicture(p, imagebytes, bmpName) Then
                Dim rtd As SemacV14.Entity.IPCameraCapturedInJPEGEntity
                rtd = New SemacV14.Entity.IPCameraCapturedInJPEGEntity
                ' image is never assigned after being set to Nothing, so CapturedImage is always
                ' Nothing; consumers get the picture only through CapturedImageBytes.
                rtd.CapturedImage = image
                rtd.CapturedImageBytes = imagebytes
                rtd.EntryDate = e.EntryDate
                rtd.TerminalID = e.TerminalID
                rtd.DoorNo = e.DoorNo
                rtd.DoorID = e.DoorID
                rtd.DoorName = e.DoorName
                rtd.UserName = e.UserName
                rtd.Department = e.Department
                rtd.LogIndex = e.LogIndex
                rtd.UserID = e.UserID
                rtd.CardNo = e.CardNo
                rtd.EmployeeID = e.EmployeeID()
                rtd.EventAlarmCode = e.EventAlarmCode
                rtd.EventAlarmCodeInt32 = e.EventAlarmCodeInt32
                rtd.InOutIndication = e.InOutIndication
                rtd.InOutIndicationInt32 = e.InOutIndicationInt32
                rtd.VerificationSource = e.VerificationSource
                rtd.VerificationSourceInt32 = e.VerificationSourceInt32
                ' The wrapper has an empty channel and no request and is marked completed, because
                ' the image came from the camera and not from a terminal command.
                Dim ec As New SemacV14.Service.ExecuteArgz(String.Empty, Nothing)
                ec.CallbackEntity = rtd
                ec.CommandType = SemacV14.Define.CommandType.IPCameraImage
                ec.IsCompleted = True
                SemacV14.Tools.RaiseIPCameraCaptured(ec)
            Else
                Pool.Func.WriteLog("Capture Image", bmpName)
            End If
        Catch ex As Exception
            Pool.Func.WriteLog("Capture Image", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills names, department, employee ID and card number from the owner table and converts the
    ''' numeric direction, event and verification codes to display strings, changing the entities in
    ''' place. All owners are loaded as one page of size Integer.MaxValue, and each entry then scans
    ''' the rows linearly. An exception on any entry stops the remaining ones and is only logged.
    ''' </summary>
    Public Shared Sub UpdateLogInfo(ByVal EntityList As List(Of SemacV14.IEntity))
        Try
            Dim RowCount As Integer
            Dim ownerlist As DataTable
            ownerlist = Module1.DBStore.LoadOwnerPage(1, Integer.MaxValue, String.Empty, RowCount, Nothing)
            For Each e As SemacV14.Entity.DoorLogEntity In EntityList
                ' Entries with UserID 0 or below skip the owner lookup but still receive the
                ' string conversions below.
                If e.UserID > 0 Then
                    Dim row As DataRow
                    row = Nothing
                    For i As Integer = 0 To ownerlist.Rows.Count - 1
                        ' The first row with a matching UserID wins.
                        If ownerlist.Rows(i).Item("UserID") = e.UserID Then
                            row = ownerlist.Rows(i)
                            Exit For
                        End If
                    Next
                    If Not IsNothing(row) Then
                        ' EmployeeID is copied only when the column exists. CStr fails on a DBNull
                        ' value, whereas ToString below gives an empty string for DBNull.
                        If ownerlist.Columns.Contains("EmployeeID") Then e.EmployeeID = CStr(row.Item("EmployeeID"))
                        e.Department = row.Item("Department").ToString
                        ' A card number already on the entry is kept; the owner's card number only
                        ' fills a blank one.
                        If String.IsNullOrEmpty(e.CardNo) Then
                            e.CardNo = row.Item("CardNo").ToString
                        End If
                        e.UserName = CStr(row.Item("UserName"))
                    End If
                End If
                e.InOutIndication = Pool.SemacDefine.GetInOutIndicationString(e.InOutIndicationInt32)
                e.EventAlarmCode = Pool.SemacDefine.GetEventAlarmCodeString(e.EventAlarmCodeInt32)
                e.VerificationSource = Pool.SemacDefine.GetVerificationSourceString(e.VerificationSourceInt32)
            Next
        Catch ex As Exception
            Pool.Func.WriteLog("EventCenter.UpdateLogInfo", ex.Message)
        End Try
    End Sub
End Class
Public Class CloudHelper
    Implements CloudServer.iFunction

    ''' <summary>
    ''' Always reports the account as not logged in.
    ''' </summary>
    Public Function IsAccountLogIn(ByVal Account As String) As Boolean Implements CloudServer.iFunction.IsAccountLogIn
        Return False
    End Function

    Public Function IsAccountPasswordMatch(ByVal Account As String, ByVal Password As String, ByVal PasswordType As Integer) As Boolean Implements CloudServer.iFunction.IsAccountPasswordMatch
        Return Module1.DBStore.IsUserNamePasswordMatch(Account, Password)
    End Function


    ''' <summary>
    ''' Always returns an empty list; no door data is read.
    ''' </summary>
    Public Function GetDoorList() As System.Collections.Generic.List(Of CloudServer.iEntity) Implements CloudServer.iFunction.GetDoorList
        Dim list As List(Of CloudServer.iEntity)
        list = New List(Of CloudServer.iEntity)

        Return list
    End Function


    Public Function GetTerminalList() As System.Collections.Generic.List(Of CloudServer.iEntity) Implements CloudServer.iFunction.GetTerminalList
        Dim dt As DataTable
        ' Works on a copy, so later changes to the shared terminal table do not affect this loop.
        dt = Solledex.Terminal.Copy
        Dim list As List(Of CloudServer.iEntity)
        list = New List(Of CloudServer.iEntity)
        For Each dr As DataRow In dt.Rows
            Dim temp As CloudServer.Entity.Terminal
            temp = New CloudServer.Entity.Terminal
            With temp
                .FWVersion = dr("FirmwareVersion").ToString.Trim
                .IPAddress = CStr(dr("IPAddress"))

                ' A terminal counts as online exactly when it has a non-empty ChannelID. A DBNull
                ' in this or any other CStr column throws, and this method does not catch it.
                If String.IsNullOrEmpty(CStr(dr("ChannelID"))) Then
                    .IsOnline = False
                Else
                    .IsOnline = True
                End If
                .ModelName = CStr(dr("ModelName"))
                .ModelID = CInt(dr("ModelID"))
                .Note = CStr(dr("Note"))
                .TerminalID = CInt(dr("TerminalID"))
                .TerminalName = CStr(dr("Name"))
                .MacAddress = CStr(dr("MacAddress"))
                .ChannelID = CStr(dr("ChannelID"))
                .SerialNo = CStr(dr("SerialNo"))
            End With
            list.Add(temp)
        Next
        Return list
    End Function

    ''' <summary>
    ''' Resolves the door to its terminal and door index, then sends a single pulse-open request
    ''' over the terminal's channel. The result is Open_CmdFailure for an unknown door,
    ''' TerminalOffLine when no channel is found, Success when the command completes, and
    ''' UnknowException otherwise or on any exception.
    ''' </summary>
    Public Function OpenOneDoor(ByVal DoorID As Integer) As Integer Implements CloudServer.iFunction.OpenOneDoor
        Try
            Dim dt As DataTable
            dt = Pool.DBCommon.GetDatatable("select top 1 TerminalID,DoorIndex from Door where DoorID=" & DoorID)
            If dt.Rows.Count <= 0 Then
                Return CInt(CloudServer.Define.CodeDefine.Open_CmdFailure)
            End If
            Dim terminalid As Integer
            terminalid = CInt(dt.Rows(0).Item("TerminalID"))
            Dim doorno As Integer
            doorno = CInt(dt.Rows(0).Item("DoorIndex"))
            Dim ChannelID As String
            ChannelID = String.Empty
            If Not Terminal.GetChannelID(ChannelID, terminalid) Then
                Return CInt(CloudServer.Define.CodeDefine.TerminalOffLine)
            End If
            Dim doornolist As List(Of SemacV14.Define.DoorNo)
            doornolist = New List(Of SemacV14.Define.DoorNo)
            ' DoorIndex from the database is cast directly to the DoorNo enum without range
            ' checking.
            doornolist.Add(CType(doorno, SemacV14.Define.DoorNo))
            Dim rq As SemacV14.Request.PulseOpenDoorRequest
            rq = New SemacV14.Request.PulseOpenDoorRequest(terminalid, doornolist)
            Dim SA As SemacV14.Service.ExecuteArgz
            SA = New SemacV14.Service.ExecuteArgz(ChannelID, rq)
            Dim CMD As ExecuteOneCommand
            CMD = New ExecuteOneCommand(SA)
            ' SendAndReceive returns the completed arguments, which replace the ones sent.
            SA = CMD.SendAndReceive
            If SA.IsCompleted Then
                Return CInt(CloudServer.Define.CodeDefine.Success)
            Else
                Return CInt(CloudServer.Define.CodeDefine.UnknowException)
            End If
        Catch ex As Exception
            Pool.Func.WriteLog("Server.OpenOneDoor", ex.Message)
            Return CInt(CloudServer.Define.CodeDefine.UnknowException)
        End Try

    End Function

    ''' <summary>
    ''' Looks up the terminal's channel by ID. When none is found, the same container is returned
    ''' with an error message. Otherwise the container returned by the cloud command is passed back,
    ''' and any exception is recorded on the container instead of being thrown.
    ''' </summary>
    Public Function ExecuteTerminalCommand(ByVal En As CloudServer.Entity.TerminalDataContainer) As CloudServer.Entity.TerminalDataContainer Implements CloudServer.iFunction.ExecuteTerminalCommand
        Try
            Dim str1 As String
            str1 = Terminal.GetChannelID(En.TerminalID)
            If String.IsNullOrEmpty(str1) Then
                En.IsExecuteSuccess = False
                En.ErrorMessage = "Terminal not connected"
                Return En
            End If
            En.ChannelID = str1
            Dim ct As ExecuteOneCloudCommand
            ct = New ExecuteOneCloudCommand(En)
            En = ct.SendAndReceive
        Catch ex As Exception
            En.IsExecuteSuccess = False
            En.ErrorMessage = ex.Message
        End Try
        Return En
    End Function

    ''' <summary>
    ''' Gives cloud callers the local database connection string.
    ''' </summary>
    Public Function GetDatabaseInfo() As CloudServer.Entity.DatabaseInfo Implements CloudServer.iFunction.GetDatabaseInfo
        Return New CloudServer.Entity.DatabaseInfo With {.ConnectionString = Pool.DBFactory.ConnectionString}
    End Function

    Public Sub ReloadTerminalInfoFromDatabase() Implements CloudServer.iFunction.ReloadTerminalInfoFromDatabase
        Try
            Terminal.LoadTerminalFromDB()
        Catch ex As Exception
            Pool.Func.WriteLog("CloudHelper.ReloadTerminalInfoFromDatabase", ex.Message)
        End Try
    End Sub

    Public Sub SetSysPara(ByVal iPara As Integer) Implements CloudServer.iFunction.SetSysPara
        Dim paratype As Solledex.Para.SysParaType
        ' Casting an integer to an enum does not fail, so values that match neither case below do
        ' nothing.
        paratype = CType(iPara, Solledex.Para.SysParaType)
        Try
            Select Case paratype
                Case Solledex.Para.SysParaType.EmailNotify
                    Pool.MailCenter.UpdateSetting()
                Case Solledex.Para.SysParaType.SMSNotify
                    Pool.SMSCenter.UpdateSetting()
            End Select
        Catch ex As Exception
            Pool.Func.WriteLog("CloudHelper.SetSysPara", ex.Message)

        End Try
    End Sub
End Class
