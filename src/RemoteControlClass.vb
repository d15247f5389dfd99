' Builds one device command per connected terminal for relay door control, pulse door opening or
' alarm arming, then hands the batch to a modal frm_AsyncExecuteCommand made by
' Executor.CreateForm. Each method looks up a channel ID per terminal ID and skips terminals
' without one. If that leaves no command, it throws instead of opening the form. Callers block
' until the dialog closes.
Imports SemacV14.Service
Imports SemacV14

Public Class RemoteControlClass

    ''' <summary>
    ''' Chooses between one door per terminal, taken from DoorIndexList, and a single request
    ''' covering the terminal's doors.
    ''' </summary>
    Public Enum RelayControlDoorType
        SingleDoor      '控制一个门开关
        AllDoor         '控制所有门开关
    End Enum
    Public Shared Sub RelayControlDoor(ByVal TidList As List(Of Integer), ByVal ActionType As Request.RelayRemoteControlForDoorLockRequest.LockState, ByVal DoorType As RelayControlDoorType, ByVal DoorIndexList As List(Of Integer), Optional ByVal NameList As List(Of String) = Nothing, Optional ByVal NameText As String = "")
        Dim CmdList As New List(Of ExecuteArgz)

        Select Case DoorType
            Case RelayControlDoorType.AllDoor
                For index As Integer = 0 To TidList.Count - 1
                    Dim channelID As String = GetChannelID(TidList(index))
                    If String.IsNullOrEmpty(channelID) = False Then
                        ' In AllDoor mode the door byte is fixed at 255 instead of a list entry,
                        ' so DoorIndexList is not read and one request per terminal is queued.
                        Dim relayRequest As New Request.RelayRemoteControlForDoorLockRequest(TidList(index), 255, ActionType)
                        CmdList.Add(New ExecuteArgz(channelID, relayRequest))
                    End If
                Next

            Case RelayControlDoorType.SingleDoor
                For index As Integer = 0 To TidList.Count - 1
                    Dim channelID As String = GetChannelID(TidList(index))
                    If String.IsNullOrEmpty(channelID) = False Then
                        ' DoorIndexList is read by the same position as TidList, so it needs at
                        ' least as many entries, and CByte overflows above 255. For TidList {3,7}
                        ' and DoorIndexList {1,2}, terminal 3 gets door 1 and terminal 7 gets door
                        ' 2.
                        Dim relayRequest As New Request.RelayRemoteControlForDoorLockRequest(TidList(index), CByte(DoorIndexList(index)), ActionType)
                        CmdList.Add(New ExecuteArgz(channelID, relayRequest))
                    End If
                Next

            Case Else
                Throw New System.Exception("Undefined Enum Type")
        End Select

        ' Reached when TidList is empty or no terminal has a channel; the message says the
        ' terminal is not connected.
        If CmdList.Count = 0 Then
            Throw New System.Exception("终端机未连接")
        End If
        ' ShowDialog blocks, so this method returns only once the dialog is closed.
        Dim frmX As frm_AsyncExecuteCommand = Executor.CreateForm(CmdList)
        frmX.ShowDialog()
    End Sub

    Public Shared Sub NormalOpenDoor(ByVal TidList As List(Of Integer), ByVal DoorIndexList As List(Of Integer), ByVal NameList As List(Of String), ByVal NameText As String)
        Dim CmdList As New List(Of ExecuteArgz)
        ' Each terminal gets its own pulse request with a one-element door list, paired by
        ' position with DoorIndexList.
        For index As Integer = 0 To TidList.Count - 1
            Dim channelID As String = GetChannelID(TidList(index))
            If String.IsNullOrEmpty(channelID) Then Continue For
            Dim DoorList As New List(Of Define.DoorNo)
            '脉冲开门禁

            DoorList.Add(DoorIndexList(index))
            Dim openRequest As New Request.PulseOpenDoorRequest(TidList(index), DoorList)
            CmdList.Add(New ExecuteArgz(channelID, openRequest))

        Next

        If CmdList.Count = 0 Then
            Throw New System.Exception("终端机未连接")
        End If
        ' The Nothing cast to List(Of String) selects the two-argument overload of CreateForm.
        Dim frmx As frm_AsyncExecuteCommand = Executor.CreateForm(CmdList, CType(Nothing, List(Of String)))
        frmx.ShowDialog()
    End Sub

    Public Shared Sub ChangeAlarmDefenseState(ByVal TIDList As List(Of Integer), ByVal AlarmType As Request.ChangeAlarmDefenseStateRequest.AlarmType, ByVal EnableStatus As Request.ChangeAlarmDefenseStateRequest.EnabledOrNot)
        Try

            Dim CmdList As New List(Of ExecuteArgz)
            ' Every connected terminal receives the same alarm type and enabled state.
            For Each tid As Integer In TIDList
                Dim channelID As String = GetChannelID(tid)
                If String.IsNullOrEmpty(channelID) Then Continue For

                Dim alarmRequest As New Request.ChangeAlarmDefenseStateRequest(tid, AlarmType, EnableStatus)
                CmdList.Add(New ExecuteArgz(channelID, alarmRequest))
            Next

            If CmdList.Count = 0 Then
                Throw New System.Exception("终端机未连接")
            End If
            Dim frmx As frm_AsyncExecuteCommand = Executor.CreateForm(CmdList)
            frmx.ShowDialog()
        Catch ex As Exception
            Throw ex
        End Try


    End Sub
End Class
