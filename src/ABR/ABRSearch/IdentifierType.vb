Namespace ABR.ABRSearch
    ''' <summary>
    ''' Holds an ABN string; GetBusinessEntity builds a one-element array of these.
    ''' </summary>
    Public Class IdentifierType
        Public Property identifierValue As String
    End Class
End Namespace
