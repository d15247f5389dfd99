Namespace Pool.SqlDB
    ''' <summary>
    ''' The program imports Pool.SqlDB (MSSQLDB.FloorsAndFees.vb) and uses nothing from it; a namespace only
    ''' exists in an assembly through a public type, so this marker keeps the import valid.
    ''' </summary>
    Public NotInheritable Class NamespaceMarker
        Private Sub New()
        End Sub
    End Class
End Namespace
