' Stand-in for the outside Suprema fingerprint scanner SDK (UFScanner). The "finger" is the newest image
' file in the folder named by the environment variable SUPREMA_FINGER_DIR.
Imports System.Drawing.Imaging

Namespace Suprema
    Public Enum UFS_STATUS
        OK = 0
        UFS_OK = 0
        ERROR_NO_FINGER_FOLDER = -1
        ERROR_NO_FINGER_IMAGE = -2
        ERROR_NO_CAPTURED_IMAGE = -3
        ERROR_LOW_QUALITY = -4
        ERROR_TEMPLATE_BUFFER = -5
    End Enum

    Public Class UFScannerManager
        Public ReadOnly Property Scanners As New List(Of UFScanner)
        Public Sub New(owner As Windows.Forms.Control)
        End Sub
        ' One scanner, always: a missing folder shows up when capturing.
        Public Function Init() As UFS_STATUS
            Scanners.Clear()
            ' Here Init always adds one scanner, whether or not one is attached. The Suprema SDK's
            ' Init fills Scanners with the scanners it actually finds, which may be none.
            Scanners.Add(New UFScanner)
            Return UFS_STATUS.OK
        End Function
        Public Function Uninit() As UFS_STATUS
            For Each s In Scanners
                s.ClearCaptureImageBuffer()
            Next
            Scanners.Clear()
            Return UFS_STATUS.OK
        End Function
    End Class

    Public Class UFScanner
        Private Const TemplateWidth As Integer = 16, TemplateHeight As Integer = 24
        Private Captured As Bitmap

        Public Shared Function GetErrorString(s As UFS_STATUS, ByRef msg As String) As UFS_STATUS
            Select Case s
                Case UFS_STATUS.OK : msg = "成功"
                Case UFS_STATUS.ERROR_NO_FINGER_FOLDER : msg = "未设置指纹图像目录 (SUPREMA_FINGER_DIR)"
                Case UFS_STATUS.ERROR_NO_FINGER_IMAGE : msg = "未检测到手指 (目录中没有图像文件)"
                Case UFS_STATUS.ERROR_NO_CAPTURED_IMAGE : msg = "没有采集到的图像"
                Case UFS_STATUS.ERROR_LOW_QUALITY : msg = "指纹图像质量太差"
                Case UFS_STATUS.ERROR_TEMPLATE_BUFFER : msg = "模板缓冲区太小"
                Case Else : msg = "未知错误 " & CInt(s)
            End Select
            Return UFS_STATUS.OK
        End Function

        Public Function ClearCaptureImageBuffer() As UFS_STATUS
            If Captured IsNot Nothing Then Captured.Dispose()
            Captured = Nothing
            Return UFS_STATUS.OK
        End Function

        ' Loads the newest image file of the finger folder.
        Public Function CaptureSingleImage() As UFS_STATUS
            Dim dir = Environment.GetEnvironmentVariable("SUPREMA_FINGER_DIR")
            If String.IsNullOrEmpty(dir) OrElse Not IO.Directory.Exists(dir) Then Return UFS_STATUS.ERROR_NO_FINGER_FOLDER
            Dim file = New IO.DirectoryInfo(dir).GetFiles().Where(Function(f) {".bmp", ".png", ".jpg", ".jpeg", ".gif", ".tif", ".tiff"}.Contains(f.Extension.ToLower())).
                OrderByDescending(Function(f) f.LastWriteTimeUtc).FirstOrDefault()
            If file Is Nothing Then Return UFS_STATUS.ERROR_NO_FINGER_IMAGE
            ClearCaptureImageBuffer()
            Try
                Using img = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(file.FullName)))
                    Captured = New Bitmap(img)
                End Using
            Catch ex As Exception
                Return UFS_STATUS.ERROR_NO_FINGER_IMAGE
            End Try
            Return UFS_STATUS.OK
        End Function

        Public Function GetCaptureImageBuffer(ByRef bmp As Bitmap, ByRef resolution As Integer) As UFS_STATUS
            If Captured Is Nothing Then Return UFS_STATUS.ERROR_NO_CAPTURED_IMAGE
            bmp = New Bitmap(Captured)
            resolution = 500
            Return UFS_STATUS.OK
        End Function

        ' Template = the image reduced to a 16x24 grey grid (384 bytes), so the same image gives the same
        ' template; quality (0-100) = the grey-level contrast of the image.
        Public Function Extract(template As Byte(), ByRef templateSize As Integer, ByRef quality As Integer) As UFS_STATUS
            If Captured Is Nothing Then Return UFS_STATUS.ERROR_NO_CAPTURED_IMAGE
            ' The SDK's Extract builds a fingerprint feature template in its own format. This
            ' stub's template is only the grey grid, so two different images that shrink to the
            ' same grid match.
            Dim size = TemplateWidth * TemplateHeight
            If template Is Nothing OrElse template.Length < size Then Return UFS_STATUS.ERROR_TEMPLATE_BUFFER
            Dim grey(size - 1) As Byte
            Using small As New Bitmap(TemplateWidth, TemplateHeight, PixelFormat.Format24bppRgb)
                Using g = Graphics.FromImage(small)
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
                    g.DrawImage(Captured, 0, 0, TemplateWidth, TemplateHeight)
                End Using
                For y = 0 To TemplateHeight - 1
                    For x = 0 To TemplateWidth - 1
                        Dim c = small.GetPixel(x, y)
                        grey(y * TemplateWidth + x) = CByte((CInt(c.R) * 30 + CInt(c.G) * 59 + CInt(c.B) * 11) \ 100)
                    Next
                Next
            End Using
            Dim mean = grey.Average(Function(b) CDbl(b))
            Dim dev = Math.Sqrt(grey.Average(Function(b) (b - mean) * (b - mean)))
            quality = CInt(Math.Min(100, dev * 100 / 64))
            If quality < 10 Then templateSize = 0 : Return UFS_STATUS.ERROR_LOW_QUALITY
            Array.Clear(template, 0, template.Length)
            Array.Copy(grey, template, size)
            templateSize = size
            Return UFS_STATUS.OK
        End Function
    End Class
End Namespace
