''' <summary>
''' 主窗口初始化（主窗口加载时，显示之前）：状态栏的注册信息。
''' </summary>
Public Module MainInitialize
    Public Sub DoIni(ByVal frm As MainForm)
        ' Delegates entirely to the form's own RefreshRegInfo, the only initialization step here.
        frm.RefreshRegInfo()
    End Sub
End Module
