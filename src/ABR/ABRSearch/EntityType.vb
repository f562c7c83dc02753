Namespace ABR.ABRSearch
    ''' <summary>
    ''' Holds the entity type text copied from a register record.
    ''' </summary>
    Public Class EntityType
        Public Property entityDescription As String
    End Class
End Namespace
