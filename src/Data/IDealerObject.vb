Imports Belnorex.Data.Objects

Namespace Data
    ''' <summary>A record that belongs to a dealer.</summary>
    Public Interface IDealerObject
        ReadOnly Property Dealer As Dealer
    End Interface
End Namespace
