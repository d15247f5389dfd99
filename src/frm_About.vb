''' <summary>
''' 关于：标题、版本和版权取自程序集信息（My Project/AssemblyInfo.vb）。
''' </summary>
Public Class frm_About
    ''' <summary>
    ''' On load, fills the caption and three labels from My.Application.Info, joining title and
    ''' description with a space and prefixing the version with "版本".
    ''' </summary>
    Private Sub frm_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "关于 " & My.Application.Info.Title
        lblTitle.Text = My.Application.Info.Title & " " & My.Application.Info.Description
        lblVersion.Text = "版本 " & My.Application.Info.Version.ToString
        lblCopyright.Text = My.Application.Info.Copyright
    End Sub
End Class
