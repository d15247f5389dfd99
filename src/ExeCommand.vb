Imports SemacV14.Service

''' <summary>
''' Terminal commands called straight from screens: removing persons from the controllers, and
''' opening a door from the door-guard window.
''' </summary>
Public Module ExeCommand
    ''' <summary>
    ''' Removes the users from every online terminal in the progress window. Offline terminals are
    ''' left alone; the person sync removes them there later.
    ''' </summary>
    Public Sub DeleteUser(ByVal UserIDList As List(Of UInteger))
        Dim CmdList As New List(Of ExecuteArgz)
        For Each Row As DataRow In Terminal.Copy.Rows
            Dim ChannelID As String = Row("ChannelID").ToString
            If String.IsNullOrEmpty(ChannelID) Then Continue For
            For Each UserID As UInteger In UserIDList
                CmdList.Add(New ExecuteArgz(ChannelID, New SemacV14.Request.UserDeletionRequest(CInt(Row("TerminalID")), UserID)))
            Next
        Next
        If CmdList.Count = 0 Then Return
        Dim frmX As Form = Executor.CreateForm(CmdList)
        frmX.Text = "删除终端用户"
        frmX.ShowDialog()
    End Sub

    ''' <summary>
    ''' Pulse-opens one door (table Door) on its terminal without waiting for the answer; the
    ''' result goes to the log. False when the door is unknown or its terminal is offline.
    ''' </summary>
    Public Function OpenDoor(ByVal DoorID As Integer) As Boolean
        Try
            Dim Door As DBData.Door = DBStore.GetOneDoorByDoorID(DoorID)
            If IsNothing(Door) Then
                Pool.Func.WriteLog("开门", "通道不存在:" & DoorID)
                Return False
            End If
            Dim ChannelID As String = String.Empty
            If Not Terminal.GetChannelID(ChannelID, Door.TerminalID) Then
                Pool.Func.WriteLog("开门", "终端机未连接:" & Door.TerminalID)
                Return False
            End If
            Dim Request As New SemacV14.Request.PulseOpenDoorRequest(Door.TerminalID, New List(Of SemacV14.Define.DoorNo) From {CType(Door.DoorIndex, SemacV14.Define.DoorNo)})
            Dim Cmd As New ExecuteOneCommand(New ExecuteArgz(ChannelID, Request))
            AddHandler Cmd.OnExecuteArgzArrival, Sub(Ea As ExecuteArgz) Pool.Func.WriteLog("开门", "通道:" & DoorID & IIf(Ea.IsCompleted, ",成功", ",失败:" & Ea.ErrorMessage))
            Cmd.Send()
            Return True
        Catch ex As Exception
            Pool.Func.WriteLog("开门", ex.Message)
            Return False
        End Try
    End Function
End Module
