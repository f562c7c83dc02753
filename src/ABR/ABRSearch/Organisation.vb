Namespace ABR.ABRSearch
    ''' <summary>
    ''' Holds a name; OrganisationName derives from this without adding members.
    ''' </summary>
    Public Class Organisation
        Public Property organisationName As String
    End Class
End Namespace
