Namespace Pool
    ''' <summary>Lets the user pick an image file. ShowDialog returns OK when one is chosen; FileName is its path.</summary>
    Public Class BrowseImageBox
        Private ReadOnly Dlg As New OpenFileDialog With {
            .Title = "选择图片",
            .Filter = "图片文件(*.jpg;*.jpeg;*.bmp;*.png;*.gif)|*.jpg;*.jpeg;*.bmp;*.png;*.gif|所有文件(*.*)|*.*",
            .CheckFileExists = True,
            .Multiselect = False}

        Public Function ShowDialog() As DialogResult
            Return Dlg.ShowDialog()
        End Function

        Public ReadOnly Property FileName() As String
            Get
                Return Dlg.FileName
            End Get
        End Property
    End Class
End Namespace
