Imports System.IO

Namespace Pool
    ''' <summary>Shows an image held as bytes (e.g. a captured snapshot) in a window of its own.</summary>
    Public Class Viewer
        Public Shared Sub ViewImage(ByVal Data As Byte(), ByVal Title As String)
            If Data Is Nothing OrElse Data.Length = 0 Then
                MessageBox.Show("无图片", Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The stream must stay open for as long as the image lives.
            Using Stream As New MemoryStream(Data), Img As Image = Image.FromStream(Stream), Frm As New Form
                Dim Pic As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom, .Image = Img, .BackColor = Color.Black}
                Frm.Controls.Add(Pic)
                Frm.Text = Title
                Frm.StartPosition = FormStartPosition.CenterParent
                Frm.ShowInTaskbar = False
                Frm.ClientSize = New Size(Math.Min(Math.Max(Img.Width, 320), 1024), Math.Min(Math.Max(Img.Height, 240), 768))
                Frm.ShowDialog()
            End Using
        End Sub
    End Class
End Namespace
