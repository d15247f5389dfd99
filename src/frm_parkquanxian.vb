''' <summary>
''' Form that only runs designer initialization and, on load, processes pending window messages.
''' </summary>
Public Class frm_parkquanxian

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Private Sub frm_parkquanxian_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()
    End Sub
End Class
