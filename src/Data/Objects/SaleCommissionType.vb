Namespace Data.Objects
    ''' <summary>What a sale commission is paid for.</summary>
    Public Enum SaleCommissionType
        Standard
        Bonus
        Installation
    End Enum
End Namespace
