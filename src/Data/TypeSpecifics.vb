Namespace Data
    ''' <summary>How a member's value type is shown in field pickers.</summary>
    Public Enum TypeSpecifics
        [Default]
        [String]
        [Integer]
        Float
        Bool
        [Date]
        Guid
        [Enum]
        Array
        List
        ListSource
    End Enum
End Namespace
