Namespace Pool
    ''' <summary>
    ''' An operator's rights on one module, stored as a bit mask in RoleAccession.Accession:
    ''' Read 1, WriteDatabase 2, OperateTerminal 4, Print 8, Export 16.
    ''' </summary>
    Public Class AppAccession
        ''' <summary>
        ''' The raw mask. Each property tests one bit, so rights combine by adding their values. For
        ''' example, 11 = 1 + 2 + 8 gives Read, WriteDatabase and Print, but not OperateTerminal or
        ''' Export.
        ''' </summary>
        Private ReadOnly Accession As Integer

        Private Sub New(ByVal Accession As Integer)
            Me.Accession = Accession
        End Sub

        ''' <summary>
        ''' Any Integer is accepted without a range check. Bits other than the five tested are kept,
        ''' but no property reads them.
        ''' </summary>
        Public Shared Function GetInstance(ByVal Accession As Integer) As AppAccession
            Return New AppAccession(Accession)
        End Function

        ''' <summary>No rights at all.</summary>
        Public Shared Function GetEmptyOne() As AppAccession
            Return New AppAccession(0)
        End Function

        Public ReadOnly Property Read As Boolean
            Get
                Return (Accession And 1) <> 0
            End Get
        End Property

        Public ReadOnly Property WriteDatabase As Boolean
            Get
                Return (Accession And 2) <> 0
            End Get
        End Property

        Public ReadOnly Property OperateTerminal As Boolean
            Get
                Return (Accession And 4) <> 0
            End Get
        End Property

        Public ReadOnly Property Print As Boolean
            Get
                Return (Accession And 8) <> 0
            End Get
        End Property

        Public ReadOnly Property Export As Boolean
            Get
                Return (Accession And 16) <> 0
            End Get
        End Property
    End Class
End Namespace
