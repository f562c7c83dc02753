Namespace ABR.ABRSearch
    ''' <summary>A business's record in the register, with the register's field names.</summary>
    Public Class ResponseBusinessEntity
        Public Property ABN As IdentifierType()
        Public Property ASICNumber As String
        Public Property entityType As EntityType
        Public Property goodsAndServicesTax As GoodsAndServicesTax()
        ''' <summary>The legal name: an OrganisationName or an IndividualName.</summary>
        Public Property Items As Object()
        Public Property mainTradingName As OrganisationName()
    End Class
End Namespace
