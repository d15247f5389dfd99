Imports System.Data.Common
Imports SemacV14.Entity
Imports SemacV14.Service

Namespace Pool
    ''' <summary>
    ''' Passes the terminals' real-time door logs and camera pictures on to the program, with what a
    ''' terminal cannot know filled in from the database: the door (DoorID, DoorName), the person
    ''' (UserName, Department, DepType, PhotoBytes) and the code texts. The relay starts with the
    ''' first subscriber.
    ''' </summary>
    Public Class EventCenter
        ''' <summary>
        ''' One signature serves both events. Subscribers get the same ExecuteArgz the terminal
        ''' library raised, after FillLog has changed its entities in place.
        ''' </summary>
        Public Delegate Sub ExecuteArgzHandler(ByVal Ea As ExecuteArgz)
        ''' <summary>
        ''' Each field is a multicast list that the custom events rebuild with Combine and Remove
        ''' under Gate. Delegates are immutable, so Fire works on the list as it stood when the
        ''' event was raised.
        ''' </summary>
        Private Shared RealtimeHandlers, CapturedHandlers As ExecuteArgzHandler
        ''' <summary>
        ''' This flag is set once and never cleared. Removing every handler does not detach the
        ''' relay from Events; the relays keep running, and Fire then finds Nothing.
        ''' </summary>
        Private Shared IsStarted As Boolean = False
        Private Shared ReadOnly Gate As New Object

        Public Shared Custom Event OnRealtimeTransaction As ExecuteArgzHandler
            AddHandler(ByVal value As ExecuteArgzHandler)
                SyncLock Gate
                    ' Start runs before the combine, so the first subscription to either event
                    ' attaches both relays. Every later call returns at once.
                    Start()
                    RealtimeHandlers = CType(System.Delegate.Combine(RealtimeHandlers, value), ExecuteArgzHandler)
                End SyncLock
            End AddHandler
            RemoveHandler(ByVal value As ExecuteArgzHandler)
                SyncLock Gate
                    ' Removing a handler that was never added leaves the list unchanged. Removing
                    ' the last one leaves Nothing.
                    RealtimeHandlers = CType(System.Delegate.Remove(RealtimeHandlers, value), ExecuteArgzHandler)
                End SyncLock
            End RemoveHandler
            RaiseEvent(ByVal Ea As ExecuteArgz)
                Fire(RealtimeHandlers, Ea)
            End RaiseEvent
        End Event

        Public Shared Custom Event OnIPCameraCapturedInIPEG As ExecuteArgzHandler
            AddHandler(ByVal value As ExecuteArgzHandler)
                SyncLock Gate
                    Start()
                    CapturedHandlers = CType(System.Delegate.Combine(CapturedHandlers, value), ExecuteArgzHandler)
                End SyncLock
            End AddHandler
            RemoveHandler(ByVal value As ExecuteArgzHandler)
                SyncLock Gate
                    CapturedHandlers = CType(System.Delegate.Remove(CapturedHandlers, value), ExecuteArgzHandler)
                End SyncLock
            End RemoveHandler
            RaiseEvent(ByVal Ea As ExecuteArgz)
                Fire(CapturedHandlers, Ea)
            End RaiseEvent
        End Event

        Private Shared Sub Start()
            If IsStarted Then Return
            IsStarted = True
            ' These are static handlers on the library's shared events, and nothing in this class
            ' removes them.
            AddHandler Events.OnRealtimeTransactionEvent, AddressOf RelayRealtimeTransaction
            AddHandler Events.OnIPCameraCapturedInJpegEvent, AddressOf RelayCapturedImage
        End Sub

        ''' <summary>Every handler gets the event, whatever another one throws.</summary>
        Private Shared Sub Fire(ByVal Handlers As ExecuteArgzHandler, ByVal Ea As ExecuteArgz)
            If Handlers Is Nothing Then Return
            ' Each handler is invoked on its own. An exception is logged under that handler's
            ' method name, and the remaining handlers still run.
            For Each H As ExecuteArgzHandler In Handlers.GetInvocationList()
                Try
                    H(Ea)
                Catch ex As Exception
                    Func.WriteLog("EventCenter." & H.Method.Name, ex.Message)
                End Try
            Next
        End Sub

        Private Shared Sub RelayRealtimeTransaction(ByVal Ea As ExecuteArgz)
            ' Only DoorLogEntity items are filled; other entity types pass through untouched. The
            ' event is raised even when EntityList is Nothing.
            If Ea.EntityList IsNot Nothing Then
                For Each En As DoorLogEntity In Ea.EntityList.OfType(Of DoorLogEntity)()
                    FillLog(En, False)
                Next
            End If
            RaiseEvent OnRealtimeTransaction(Ea)
        End Sub

        Private Shared Sub RelayCapturedImage(ByVal Ea As ExecuteArgz)
            Dim En As IPCameraCapturedInJPEGEntity = TryCast(Ea.CallbackEntity, IPCameraCapturedInJPEGEntity)
            ' A callback entity of another type is passed on unfilled. Passing this entity to
            ' FillLog requires it to be a DoorLogEntity.
            If En IsNot Nothing Then FillLog(En, True)
            RaiseEvent OnIPCameraCapturedInIPEG(Ea)
        End Sub

        ''' <summary>A door or person the database does not know keeps what the terminal sent.</summary>
        Private Shared Sub FillLog(ByVal En As DoorLogEntity, ByVal WithPhoto As Boolean)
            ' The code texts are set from the numeric codes before any database access, so they
            ' are present even when the lookups below fail.
            En.EventAlarmCode = SemacDefine.GetEventAlarmCodeString(En.EventAlarmCodeInt32)
            En.InOutIndication = SemacDefine.GetInOutIndicationString(En.InOutIndicationInt32)
            En.VerificationSource = SemacDefine.GetVerificationSourceString(En.VerificationSourceInt32)
            Try
                Using Conn As DbConnection = DBFactory.CreateConnection()
                    Dim Cmd As DbCommand = Conn.CreateCommand
                    ' All three parameters are bound once and shared by the three queries run on
                    ' this command.
                    AddParameter(Cmd, "@TerminalID", En.TerminalID)
                    AddParameter(Cmd, "@DoorIndex", En.DoorNo)
                    AddParameter(Cmd, "@UserID", CLng(En.UserID))
                    Conn.Open()
                    Cmd.CommandText = "select top 1 DoorID,DoorName from Door where TerminalID=@TerminalID and DoorIndex=@DoorIndex"
                    Using R As DbDataReader = Cmd.ExecuteReader()
                        If R.Read() Then
                            En.DoorID = CInt(R("DoorID"))
                            En.DoorName = R("DoorName").ToString
                        End If
                    End Using
                    ' UserID 0 means no person. Returning here closes the connection, and the door
                    ' lookup above is kept.
                    If En.UserID = 0 Then Return
                    Cmd.CommandText = "select top 1 UserName,Department,DepType,CardNo from Persons where UserID=@UserID"
                    Using R As DbDataReader = Cmd.ExecuteReader()
                        If R.Read() Then
                            En.UserName = R("UserName").ToString
                            En.Department = R("Department").ToString
                            ' A NULL DepType leaves the value the terminal sent.
                            If Not IsDBNull(R("DepType")) Then En.DepType = CInt(R("DepType"))
                            ' A card number from the terminal wins; the database value only fills
                            ' an empty one.
                            If String.IsNullOrEmpty(En.CardNo) Then En.CardNo = R("CardNo").ToString
                        End If
                    End Using
                    ' Only RelayCapturedImage passes True, and always with an
                    ' IPCameraCapturedInJPEGEntity, which is what the cast below relies on.
                    If Not WithPhoto Then Return
                    Cmd.CommandText = "select top 1 Photo from Person_Photo where UserID=@UserID"
                    Dim Photo As Object = Cmd.ExecuteScalar()
                    ' A missing row (Nothing) or a NULL photo (DBNull) fails the type test and
                    ' leaves PhotoBytes as it was.
                    If TypeOf Photo Is Byte() Then CType(En, IPCameraCapturedInJPEGEntity).PhotoBytes = CType(Photo, Byte())
                End Using
            Catch ex As Exception
                ' A database failure is logged and swallowed. The event is still raised with
                ' whatever was filled before the failure.
                Func.WriteLog("EventCenter.FillLog", ex.Message)
            End Try
        End Sub

        Private Shared Sub AddParameter(ByVal Cmd As DbCommand, ByVal Name As String, ByVal Value As Object)
            Dim P As DbParameter = Cmd.CreateParameter
            P.ParameterName = Name
            P.Value = Value
            Cmd.Parameters.Add(P)
        End Sub
    End Class
End Namespace
