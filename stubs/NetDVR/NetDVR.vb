' Stand-in for the outside NetDVR IP camera snapshot SDK: every capture draws a new JPEG in a colour of its own
' for the camera address and names it by the address, the time and a running number; no camera is contacted.
Imports System.Drawing.Imaging

Namespace NetDVR
    Public Class Para
        Public Property IP As String = ""
        Public Property Port As Integer
        Public Property UserName As String = ""
        Public Property Password As String = ""
    End Class

    Public NotInheritable Class Current
        Private Sub New()
        End Sub
        Private Shared Count As Integer

        ' On success imageBytes is the JPEG and nameOrError its file name; on failure nameOrError is the error.
        Public Shared Function CapturePicture(p As Para, ByRef imageBytes As Byte(), ByRef nameOrError As String) As Boolean
            Dim ip As Net.IPAddress = Nothing
            If p Is Nothing OrElse Not Net.IPAddress.TryParse(If(p.IP, "").Trim, ip) Then
                nameOrError = "Invalid camera address"
                Return False
            End If
            If p.Port < 1 OrElse p.Port > 65535 Then
                nameOrError = "Invalid camera port"
                Return False
            End If
            Dim n = Threading.Interlocked.Increment(Count)
            Dim now = Date.Now
            Try
                ' No text is drawn: the program captures on a thread-pool thread, and Mono's text drawing (Pango)
                ' corrupts memory when it runs there beside the UI thread's.
                Using bmp As New Bitmap(640, 480), g = Graphics.FromImage(bmp), ms As New IO.MemoryStream
                    ' A background colour of its own for each camera address.
                    Dim h = ip.GetAddressBytes().Aggregate(17, Function(a, b) (a * 31 + b) And &HFFFFFF)
                    g.Clear(Color.FromArgb(255, 40 + (h And &H7F), 40 + ((h >> 8) And &H7F), 40 + ((h >> 16) And &H7F)))
                    g.DrawRectangle(Pens.White, 10, 10, 619, 459)
                    bmp.Save(ms, ImageFormat.Jpeg)
                    imageBytes = ms.ToArray()
                End Using
            Catch ex As Exception
                nameOrError = ex.Message
                Return False
            End Try
            nameOrError = String.Format("{0}_{1:yyyyMMddHHmmssfff}_{2}.jpg", ip, now, n)
            Return True
        End Function
    End Class
End Namespace
