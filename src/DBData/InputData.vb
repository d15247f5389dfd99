Namespace DBData
    ''' <summary>
    ''' 导入的一行Excel原始数据（tbInput 表），A…Z 为各列
    ''' </summary>
    Public Class InputData
        ''' <summary>
        ''' Each letter holds one sheet column: A for column A and so on, up to Z.
        ''' </summary>
        Public A As String = String.Empty
        ''' <summary>
        ''' The fields start as empty strings, so an empty cell reads as "" and never as Nothing.
        ''' </summary>
        Public B As String = String.Empty
        Public C As String = String.Empty
        Public D As String = String.Empty
        ''' <summary>
        ''' Columns beyond Z have no field, so a row keeps at most 26 cells.
        ''' </summary>
        Public E As String = String.Empty
        Public F As String = String.Empty
        Public G As String = String.Empty
        Public H As String = String.Empty
        Public I As String = String.Empty
        Public J As String = String.Empty
        ''' <summary>
        ''' Every field is a String, so numbers and dates stay as the text read from the sheet and
        ''' are converted later by whoever reads them.
        ''' </summary>
        Public K As String = String.Empty
        Public L As String = String.Empty
        Public M As String = String.Empty
        Public N As String = String.Empty
        Public O As String = String.Empty
        Public P As String = String.Empty
        Public Q As String = String.Empty
        Public R As String = String.Empty
        ''' <summary>
        ''' The single-letter names follow the column letters directly.
        ''' </summary>
        Public S As String = String.Empty
        Public T As String = String.Empty
        Public U As String = String.Empty
        Public V As String = String.Empty
        Public W As String = String.Empty
        Public X As String = String.Empty
        Public Y As String = String.Empty
        ''' <summary>
        ''' Z is the last field.
        ''' </summary>
        Public Z As String = String.Empty
    End Class
End Namespace
