Namespace Pool
    ''' <summary>Lets the user pick an image file. ShowDialog returns OK when one is chosen; FileName is its path.</summary>
    Public Class BrowseImageBox
        Private _FileName As String = String.Empty

        ''' <summary>The file dialog is disposed at once: under Mono an undisposed dialog's form finalizes against its owner.</summary>
        Public Function ShowDialog() As DialogResult
            Using Dlg As New OpenFileDialog With {
                .Title = "选择图片",
                .Filter = "图片文件(*.jpg;*.jpeg;*.bmp;*.png;*.gif)|*.jpg;*.jpeg;*.bmp;*.png;*.gif|所有文件(*.*)|*.*",
                .CheckFileExists = True,
                .Multiselect = False}
                ShowDialog = Dlg.ShowDialog()
                _FileName = Dlg.FileName
            End Using
        End Function

        Public ReadOnly Property FileName() As String
            Get
                Return _FileName
            End Get
        End Property
    End Class
End Namespace
