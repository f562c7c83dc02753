Namespace Data.Objects
    ''' <summary>How a sale commission is paid: the kind of commission it pays out.</summary>
    Public Enum PaymentTypeEnum
        Standard
        Bonus
        Installation
    End Enum
End Namespace
