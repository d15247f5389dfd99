''' <summary>
''' A pop-up box on a monitoring map beside a door icon. It closes itself after the pop-up time
''' unless it was popped to stay, and tells every map of each close through OnClosedEvent.
''' </summary>
Public Class TipBox
    Public Shared Event OnClosedEvent(ByVal ctr As TipBox)
    Private Shared IntervalSeconds As Integer = 5

    ''' <summary>Reads the pop-up time in seconds (MonitorMap/TipInterval, default 5).</summary>
    Public Shared Sub SetInterval()
        Dim s As String = Pool.Func.GetNodeValue("MonitorMap/TipInterval")
        IntervalSeconds = If(IsNumeric(s) AndAlso CInt(s) > 0, CInt(s), 5)
    End Sub

    Public Sub Pop(ByVal Des As String, ByVal Title As String, ByVal Anchor As LightControl, Optional ByVal AutoClose As Boolean = True)
        lbl_Title.Text = Title
        lbl_Description.Text = Des
        Location = New Point(Anchor.Right, Anchor.Top)
        Visible = True
        If AutoClose Then
            tmr_Close.Interval = IntervalSeconds * 1000
            tmr_Close.Start()
        End If
    End Sub

    Public Sub Close()
        tmr_Close.Stop()
        If Not IsNothing(Parent) Then Parent.Controls.Remove(Me)
        RaiseEvent OnClosedEvent(Me)
        Dispose()
    End Sub

    Private Sub btn_Close_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Close.Click, tmr_Close.Tick
        Close()
    End Sub
End Class
