Namespace Pool
    ''' <summary>
    ''' A screen whose controls follow the operator's rights. MainForm calls SetRight for operators
    ''' who are not administrators.
    ''' </summary>
    Public Interface IForm
        Sub SetRight(ByVal Acc As AppAccession)
    End Interface
End Namespace
