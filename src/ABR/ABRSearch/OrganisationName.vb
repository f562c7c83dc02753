Namespace ABR.ABRSearch
    ''' <summary>
    ''' Used for both the legal organisation name and the main trading name.
    ''' </summary>
    Public Class OrganisationName
        Inherits Organisation
    End Class
End Namespace
