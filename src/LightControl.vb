Imports SemacV14.Entity
''' <summary>
''' A door icon on a monitoring map. An event on the door makes it animate for the latched time;
''' in edit mode it can be dragged to its place, and in remote-control mode its menu opens the door.
''' </summary>
Public Class LightControl
    Public Enum EditMode
        None
        Edit
        RemoteControl
    End Enum
    Public Enum AnimationStyle
        Blink
        BigAndSmall
        HighColor
    End Enum

    ''' <summary>
    ''' Shared, so every icon on every map animates in the same style.
    ''' </summary>
    Public Shared AnimationType As AnimationStyle = AnimationStyle.Blink
    ''' <summary>
    ''' Shared by all icons and set only through SetLatchedTime.
    ''' </summary>
    Private Shared LatchedSeconds As Integer = 5

    Public DoorID As Integer
    Public TerminalID As Integer
    Public DoorIndex As Integer
    Public DoorName As String = String.Empty
    Public OriginalX As Integer
    Public OriginalY As Integer
    ''' <summary>
    ''' X and Y follow the icon while it is dragged in edit mode. OriginalX and OriginalY are not
    ''' changed by this class.
    ''' </summary>
    Public X As Integer
    Public Y As Integer

    ''' <summary>
    ''' Fixed at construction. It decides whether dragging works and whether the door menu is
    ''' attached.
    ''' </summary>
    Private ReadOnly Mode As EditMode
    Private Ticks As Integer
    Private DragStart As Point

    Public Sub New(ByVal Mode As EditMode, ByVal Alive As DoorStatusEntity.BF50AliveType)
        InitializeComponent()
        Me.Mode = Mode
        ' The menu is attached only in remote-control mode, so mnu_OpenDoor can be clicked only
        ' there.
        If Mode = EditMode.RemoteControl Then pic_Image.ContextMenuStrip = mnu_Remote
        ' The terminal is assumed online at creation, so the first colour depends only on Alive.
        SetImage(Alive, DoorStatusEntity.AliveStatus.Online)
    End Sub

    ''' <summary>Reads the animation time in seconds (MonitorMap/LatchedTime, default 5).</summary>
    Public Shared Sub SetLatchedTime()
        Dim s As String = Pool.Func.GetNodeValue("MonitorMap/LatchedTime")
        ' "0", "-3", "abc" and "" all fall back to 5; "8" gives 8.
        LatchedSeconds = If(IsNumeric(s) AndAlso CInt(s) > 0, CInt(s), 5)
    End Sub

    ''' <summary>Green for a door online, grey for an offline terminal or door.</summary>
    Public Sub SetImage(ByVal Alive As DoorStatusEntity.BF50AliveType, ByVal Status As DoorStatusEntity.AliveStatus)
        ' Green only when both the door and its terminal are normal.
        Dim Online As Boolean = Alive = DoorStatusEntity.BF50AliveType.Normal AndAlso Status = DoorStatusEntity.AliveStatus.Online
        Dim bmp As New Bitmap(24, 24)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.FillEllipse(If(Online, Brushes.LimeGreen, Brushes.Gray), 2, 2, 20, 20)
            g.DrawEllipse(Pens.Black, 2, 2, 20, 20)
        End Using
        pic_Image.Image = bmp
    End Sub

    Public Sub Blink()
        ' Status events can arrive off the UI thread, so the call is posted to the control's
        ' thread without waiting.
        If InvokeRequired Then
            BeginInvoke(New MethodInvoker(AddressOf Blink))
            Return
        End If
        ' Integer division: 5 seconds at a 250 ms interval gives 20 ticks. Calling again
        ' mid-animation restarts the count.
        Ticks = LatchedSeconds * 1000 \ tmr_Animation.Interval
        tmr_Animation.Start()
    End Sub

    Private Sub tmr_Animation_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr_Animation.Tick
        Ticks -= 1
        ' Phase alternates on each even positive tick. On the last tick Ticks is 0, so Phase is
        ' false and the normal look is restored before the timer stops.
        Dim Phase As Boolean = Ticks > 0 AndAlso Ticks Mod 2 = 0
        Select Case AnimationType
            Case AnimationStyle.Blink
                pic_Image.Visible = Not Phase
            Case AnimationStyle.BigAndSmall
                ' Pads by a quarter of the width on every side, then returns to no padding.
                pic_Image.Padding = If(Phase, New Padding(pic_Image.Width \ 4), Padding.Empty)
            Case AnimationStyle.HighColor
                pic_Image.BackColor = If(Phase, Color.Red, Color.Transparent)
        End Select
        If Ticks <= 0 Then tmr_Animation.Stop()
    End Sub

    Private Sub pic_Image_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pic_Image.MouseDown
        ' Recorded in every mode, but only edit mode uses it.
        DragStart = e.Location
    End Sub

    Private Sub pic_Image_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pic_Image.MouseMove
        If Mode <> EditMode.Edit OrElse e.Button <> MouseButtons.Left Then Return
        ' Moves by the cursor's offset from the grab point. Grabbed at (10,10) with the mouse now
        ' at (15,12), the icon moves by (5,2).
        Location = New Point(Left + e.X - DragStart.X, Top + e.Y - DragStart.Y)
        X = Left
        Y = Top
    End Sub

    Private Sub mnu_OpenDoor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu_OpenDoor.Click
        Try
            ' OpenDoor reports an unknown door or an offline terminal by returning False and
            ' logging. This handler ignores the result, so those cases show no message.
            ExeCommand.OpenDoor(DoorID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, DoorName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
