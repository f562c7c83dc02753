Namespace Data.Objects
    ''' <summary>The kind of record a note is on.</summary>
    Public Enum NotePageType
        None = 0
        SaleSale = 1
        Client = 2
        Dealer = 3
        Job = 4
    End Enum
End Namespace
