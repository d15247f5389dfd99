' Stand-in for the PC camera (a USB webcam) and its capture library: each frame is drawn, showing the time
' and a running number; no camera is opened.
Namespace PcCamera
    Public Class Camera
        Private Count As Integer

        ''' <summary>The next frame, 640x480.</summary>
        Public Function GrabFrame() As Bitmap
            Count += 1
            Dim Frame As New Bitmap(640, 480)
            Using g = Graphics.FromImage(Frame), f As New Font(FontFamily.GenericSansSerif, 20)
                g.Clear(Color.FromArgb(255, 30, 60, 90))
                g.DrawRectangle(Pens.White, 10, 10, 619, 459)
                g.DrawString("PC Camera", f, Brushes.White, 30, 40)
                g.DrawString(Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff"), f, Brushes.White, 30, 90)
                g.DrawString("#" & Count, f, Brushes.White, 30, 140)
            End Using
            Return Frame
        End Function
    End Class
End Namespace
