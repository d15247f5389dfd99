Namespace Pool
    ''' <summary>
    ''' Shows the PC camera's live picture. 拍照 takes the picture shown and returns OK; Image is then that
    ''' picture.
    ''' </summary>
    Public Class GrabCameraImage
        Inherits Form

        ''' <summary>
        ''' Owned by the form. Each GrabFrame result becomes the picture box's image, and ShowFrame
        ''' disposes the previous one.
        ''' </summary>
        Private ReadOnly Camera As New PcCamera.Camera
        ''' <summary>
        ''' At 100 ms the ticker gives about ten frames a second once OnShown starts it.
        ''' </summary>
        Private WithEvents Ticker As New Timer With {.Interval = 100}
        Private picCamera As PictureBox
        Private WithEvents btnGrab As Button
        Private btnCancel As Button

        Public ReadOnly Property Image As Image

        Public Sub New()
            picCamera = New PictureBox With {.Name = "picCamera", .Location = New Point(12, 12), .Size = New Size(320, 240), .SizeMode = PictureBoxSizeMode.Zoom, .BackColor = Color.Black}
            btnGrab = New Button With {.Name = "btnGrab", .Text = "拍照", .Location = New Point(176, 262), .Size = New Size(75, 25), .UseVisualStyleBackColor = True}
            btnCancel = New Button With {.Name = "btnCancel", .Text = "取消", .Location = New Point(257, 262), .Size = New Size(75, 25), .DialogResult = DialogResult.Cancel, .UseVisualStyleBackColor = True}
            Controls.AddRange(New Control() {picCamera, btnGrab, btnCancel})

            Text = "摄像头拍照"
            AcceptButton = btnGrab
            CancelButton = btnCancel
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(344, 299)
            ' One frame is taken at construction, so the box shows a picture before the ticker
            ' starts.
            ShowFrame()
        End Sub

        Private Sub ShowFrame() Handles Ticker.Tick
            ' The old frame is disposed only after the new one is assigned, so the box never
            ' paints a disposed image.
            Dim Old As Image = picCamera.Image
            picCamera.Image = Camera.GrabFrame()
            If Old IsNot Nothing Then Old.Dispose()
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            Ticker.Start()
        End Sub

        Private Sub btnGrab_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGrab.Click
            ' The ticker is stopped first so the shown frame cannot be replaced or disposed before
            ' it is copied.
            Ticker.Stop()
            ' A copy is taken because the shown frame belongs to the preview and would be disposed
            ' by the next ShowFrame.
            _Image = New Bitmap(picCamera.Image)
            DialogResult = DialogResult.OK
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            ' This also stops frames when the dialog is cancelled or closed without a grab.
            Ticker.Stop()
            MyBase.OnFormClosed(e)
        End Sub
    End Class
End Namespace
