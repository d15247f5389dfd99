''' <summary>
''' Stands in for MainForm until MainForm.vb joins the build (issue 20), which deletes this file:
''' only the status-bar member that frm_wxsetting reports the WeChat service's state through.
''' </summary>
Public Class MainForm
    Inherits Form
    Friend WithEvents ToolStripStatusLabel1 As New ToolStripStatusLabel

    Public Sub weixin(ByVal status As String)
        ToolStripStatusLabel1.Text = status
    End Sub
End Class
