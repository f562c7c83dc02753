Namespace ABR.ABRSearch
    ''' <summary>
    ''' Holds a person's legal name, used when a record lacks an organisation name.
    ''' </summary>
    Public Class IndividualName
        Public Property familyName As String
        Public Property givenName As String
        Public Property otherGivenName As String
    End Class
End Namespace
