' Monitors the gate's pedestrian doors and vehicle barriers, and lets the operator open them. The
' four door IDs are read from configuration, and each one decides whether its open button is
' enabled. Camera-capture events arrive on any thread, are passed to the UI thread, and are sent
' by DoorID to either the user panel or the car panel. The temporary-car buttons use the card
' reader and the fee dialog before issuing commands. SetRight sets CanOperate, and LoadConfig
' reads that flag whenever it re-enables buttons.
Imports Pool
Imports SemacV14.Entity
Imports SemacV14.Service
Imports System.IO
Imports Pool.Mifare
Imports IForm = Pool.IForm


Public Class frm_Monitor_Door
    Implements IForm

    '门岗的摄像头
    Private InDoorID As Integer = 0 '用户进门摄像头
    Private OutDoorID As Integer = 0 '用户出门摄像头
    Private InCarID As Integer = 0 '车辆进场的摄像头
    Private OutCarID As Integer = 0 '车离场的摄像头
    ''' <summary>
    ''' Starts as True, so buttons with numeric IDs are enabled until SetRight narrows the rights.
    ''' Only SetRight changes it.
    ''' </summary>
    Private CanOperate As Boolean = True '是否允许开门开闸


    Private Sub frm_Monitor_Door_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unhooks both handlers so events raised after closing do not reach this form.
        RemoveHandler WelsarexEventCenter.OnIPCameraCapturedInIPEG, AddressOf OnImageRealtime
        RemoveHandler frm_Monitor_Door_Setting.OnRefresh, AddressOf LoadConfig
    End Sub

    Private Sub frm_Monitor_Door_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadConfig()
        ' Removing the handler before adding it keeps a second Load from subscribing twice, which
        ' would reload or redraw twice per event.
        RemoveHandler frm_Monitor_Door_Setting.OnRefresh, AddressOf LoadConfig
        AddHandler frm_Monitor_Door_Setting.OnRefresh, AddressOf LoadConfig
        RemoveHandler WelsarexEventCenter.OnIPCameraCapturedInIPEG, AddressOf OnImageRealtime
        AddHandler WelsarexEventCenter.OnIPCameraCapturedInIPEG, AddressOf OnImageRealtime

    End Sub

    ''' <summary>
    ''' Each ID follows the same rule. A numeric value such as "3" sets the ID to 3, and the button
    ''' follows CanOperate. A blank or non-numeric value resets the ID to 0 and disables the button.
    ''' IsNumeric accepts "3.7", which CType then rounds to 4.
    ''' </summary>
    Private Sub LoadConfig()
        Try
            Dim Value As String = Pool.Func.GetNodeValue("Monitor/Door/InDoorID")
            If IsNumeric(Value) Then
                InDoorID = CType(Value, Integer)
                btnInDoor.Enabled = CanOperate
            Else
                InDoorID = 0
                btnInDoor.Enabled = False
            End If

            Value = Pool.Func.GetNodeValue("Monitor/Door/OutDoorID")
            If IsNumeric(Value) Then
                OutDoorID = CType(Value, Integer)
                btnOutDoor.Enabled = CanOperate
            Else
                OutDoorID = 0
                btnOutDoor.Enabled = False
            End If

            Value = Pool.Func.GetNodeValue("Monitor/Door/InCarID")
            If IsNumeric(Value) Then
                InCarID = CType(Value, Integer)
                btnInCar.Enabled = CanOperate
            Else
                InCarID = 0
                btnInCar.Enabled = False
            End If

            Value = Pool.Func.GetNodeValue("Monitor/Door/OutCarID")
            If IsNumeric(Value) Then
                OutCarID = CType(Value, Integer)
                btnOutCar.Enabled = CanOperate
            Else
                OutCarID = 0
                btnOutCar.Enabled = False
            End If

        Catch ex As Exception
            ' If a conversion throws, for example on an out-of-range number, the IDs read before
            ' it keep their new values and the later ones keep their old values.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        Try

            ' Configuration is reloaded only when the dialog returns OK. Any OnRefresh raised by
            ' the settings form also calls LoadConfig.
            If frm_Monitor_Door_Setting.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                LoadConfig()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#Region "开门动作"

    Private Sub btnInDoor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInDoor.Click
        ' An unconfigured door passes 0 here, but LoadConfig disables that button, and SetRight
        ' only disables buttons.
        ExeCommand.OpenDoor(InDoorID)
    End Sub
    Private Sub btnOutDoor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutDoor.Click
        ExeCommand.OpenDoor(OutDoorID)
    End Sub
#End Region

#Region "开闸动作"

    Private Sub btnInCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInCar.Click
        ExeCommand.OpenDoor(InCarID)
    End Sub

    Private Sub btnOutCar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutCar.Click
        ExeCommand.OpenDoor(OutCarID)
    End Sub

    Private Sub btnInCarTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInCarTemp.Click
        Dim msg As String = String.Empty
        Dim cardno As String = String.Empty

        ' Three steps run in order: read the card number, check it with Law, then write the
        ' temporary entry. Each step stops the sequence on failure, and msg carries the reader's
        ' error text.
        If MifareCenter.ReadCardNo(cardno, msg, False) = False Then
            MessageBox.Show(msg)
            Exit Sub
        End If

        If Law.IsCardNoInLaw(cardno, True) = False Then
            Exit Sub
        End If

        If MifareCenter.SetTempCarIn(msg) = False Then
            MessageBox.Show(msg)
            Exit Sub
        Else
            MessageBox.Show("发卡成功!")
        End If

    End Sub

    Private Sub btnOutCarTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutCarTemp.Click

        Try


            Dim Car As Mifare.TempCar = Nothing
            Dim msg As String = String.Empty

            ' Car is filled by the reader. Its CardNo and InTime feed both the Law check and the
            ' fee dialog.
            If MifareCenter.ReadTempCarOut(Car, msg) = False Then
                MessageBox.Show(msg)
                Exit Sub
            End If

            If Law.IsCardNoInLaw(Car.CardNo, True) = False Then
                Exit Sub
            End If

            Dim frm As frm_Fee_TempCar = New frm_Fee_TempCar(Car, True)
            frm.ReadCard(Car.CardNo, Car.InTime)

            ' The exit barrier opens only when the fee dialog returns OK. Cancelling leaves the
            ' barrier closed.
            If frm.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ExeCommand.OpenDoor(OutCarID)
            End If

            Exit Sub

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub
#End Region


#Region "监控动作"

    '监控小区入口状况
    Private Sub OnImageRealtime(ByVal Ea As ExecuteArgz)


        Try
            ' BeginInvoke needs a window handle, so events that arrive before the handle exists,
            ' or after it is destroyed, are dropped.
            If Me.IsHandleCreated = False Then Exit Sub

            If (Me.InvokeRequired()) Then
                ' Queues the same method on the UI thread without blocking the caller. The second
                ' pass then takes the Else branch.
                Dim CallBack As New Para.ExecuteArgzHandler(AddressOf OnImageRealtime)
                Me.BeginInvoke(CallBack, New Object() {Ea})
            Else

                Dim En As IPCameraCapturedInJPEGEntity = Ea.CallbackEntity
                If En.DoorID <= 0 Then
                    Exit Sub
                End If

                ' Case order decides overlaps. If InDoorID and InCarID are both 5, a DoorID of 5
                ' goes only to SetUserWay. A DoorID that matches none of the four IDs is ignored.
                Select Case En.DoorID
                    Case InDoorID, OutDoorID
                        SetUserWay(En)
                    Case InCarID, OutCarID
                        SetCarWay(En)
                End Select


            End If

        Catch ex As Exception
            ' Errors here are logged rather than shown, so a failing capture does not pop up a
            ' dialog.
            Pool.Func.WriteLog("门岗监控.OnRealtime", ex.Message)
        End Try

    End Sub

    Private Sub SetUserWay(ByVal En As IPCameraCapturedInJPEGEntity)
        Try
            txtDateU.Text = En.EntryDate.ToString
            txtUserNameU.Text = En.UserName
            txtUserIDU.Text = En.UserID
            txtCardNoU.Text = En.CardNo
            ' Department is looked up when it parses as an integer; otherwise it is shown
            ' unparsed, as the car panel shows it.
            Dim DeptID As Integer
            If Integer.TryParse(En.Department, DeptID) Then
                txtAddressU.Text = Pool.Func.GetDepartmentHouseName(DeptID)
            Else
                txtAddressU.Text = En.Department
            End If
            txtInOutU.Text = En.InOutIndication
            txtEventU.Text = En.EventAlarmCode
            txtDoorU.Text = En.DoorName

            If Not IsNothing(En.CapturedImageBytes) Then
                ' The bytes are copied into a new array so the stream owns its own buffer. The
                ' MemoryStream stays open because Image.FromStream needs its stream for as long as
                ' the image lives.
                Dim newBytes(En.CapturedImageBytes.Length - 1) As Byte
                Array.Copy(En.CapturedImageBytes, 0, newBytes, 0, En.CapturedImageBytes.Length)

                Dim Ms As MemoryStream = New MemoryStream(newBytes)
                picUserCap.Image = Image.FromStream(Ms)
            Else
                picUserCap.Image = Nothing
            End If


            ' The stored photo is handled in the same way as the capture, and a missing photo
            ' clears the picture box.
            If Not IsNothing(En.PhotoBytes) Then
                Dim newBytes(En.PhotoBytes.Length - 1) As Byte
                Array.Copy(En.PhotoBytes, 0, newBytes, 0, En.PhotoBytes.Length)

                Dim Ms As MemoryStream = New MemoryStream(newBytes)
                picUserPhoto.Image = Image.FromStream(Ms)
            Else
                picUserPhoto.Image = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' The text fields are shared by both vehicle barriers. The picture box is chosen by whether
    ''' DoorID equals InCarID or OutCarID, and InCarID wins if both are equal.
    ''' </summary>
    Private Sub SetCarWay(ByVal En As IPCameraCapturedInJPEGEntity)
        Try
            txtDateC.Text = En.EntryDate.ToString
            txtUserNameC.Text = En.UserName
            txtUserIDC.Text = En.UserID
            txtCardNoC.Text = En.CardNo
            txtAddressC.Text = En.Department
            txtInOutC.Text = En.InOutIndication
            txtEventC.Text = En.EventAlarmCode
            txtDoorC.Text = En.DoorName

            ' With no capture, only the matching barrier's picture is cleared. The text fields
            ' above have already been updated.
            If IsNothing(En.CapturedImageBytes) Then
                If En.DoorID = InCarID Then
                    picInCar.Image = Nothing
                ElseIf En.DoorID = OutCarID Then
                    picOutCar.Image = Nothing
                End If
                Exit Sub
            End If

            Dim newBytes(En.CapturedImageBytes.Length - 1) As Byte
            Array.Copy(En.CapturedImageBytes, 0, newBytes, 0, En.CapturedImageBytes.Length)

            Dim Ms As MemoryStream = New MemoryStream(newBytes)

            If En.DoorID = InCarID Then
                picInCar.Image = Image.FromStream(Ms)
            ElseIf En.DoorID = OutCarID Then
                picOutCar.Image = Image.FromStream(Ms)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

    Public Sub SetRight(ByVal Acc As AppAccession) Implements IForm.SetRight
        ' CanOperate requires both Read and OperateTerminal. LoadConfig applies it when it next
        ' enables the four door buttons.
        CanOperate = Acc.Read AndAlso Acc.OperateTerminal
        ' This method only disables buttons and never re-enables them. A later LoadConfig can
        ' re-enable the four door buttons according to CanOperate, but nothing here re-enables the
        ' temporary or setting buttons.
        If Acc.Read = False Then
            btnInDoor.Enabled = False
            btnOutDoor.Enabled = False
            btnInCar.Enabled = False
            btnOutCar.Enabled = False

            btnInCarTemp.Enabled = False
            btnOutCarTemp.Enabled = False

            btnSetting.Enabled = False
            Exit Sub
        End If

        ' Without database write rights, only the settings dialog is blocked. The monitoring view
        ' and the open buttons are unaffected.
        If Acc.WriteDatabase = False Then
            btnSetting.Enabled = False
        End If

        If Acc.OperateTerminal = False Then
            btnInDoor.Enabled = False
            btnOutDoor.Enabled = False
            btnInCar.Enabled = False
            btnOutCar.Enabled = False

            btnInCarTemp.Enabled = False
            btnOutCarTemp.Enabled = False
        End If
    End Sub
End Class
