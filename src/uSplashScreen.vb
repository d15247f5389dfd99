Public NotInheritable Class uSplashScreen

    Private Sub uSplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '将程序集信息设置为用户界面的相应信息。

        '应用程序的标题
        If My.Application.Info.Title <> "" Then
            ' Any non-empty assembly title is replaced by this fixed product name.
            ApplicationTitle.Text = "晨星智能物业管理软件"
        Else
            '如果未在“应用程序属性”中指定应用程序标题，
            '则从程序集名称获取
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If


        '将标题格式化为主版本和次版本
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        '版权信息
        Copyright.Text = My.Application.Info.Copyright

    End Sub

    Friend Sub SetMessage(ByVal msg As String)
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then
            Return
        End If

        If Me.InvokeRequired Then
            ' An EventHandler delegate carries the message in its sender slot, so
            ' SetMessagePrivate reads the text from sender.
            Dim d As New System.EventHandler(AddressOf SetMessagePrivate)
            Me.Invoke(d, New Object() {msg, Nothing})
        Else
            SetMessagePrivate(msg, Nothing)
        End If
    End Sub
    Private Sub SetMessagePrivate(ByVal sender As Object, ByVal e As System.EventArgs)
        lb_Message.Text = sender
    End Sub
End Class
