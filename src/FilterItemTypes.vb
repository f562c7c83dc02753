''' <summary>The kinds of entry in the client/user filter tree.</summary>
Public Enum FilterItemTypes
    Dealer = 0
    DealerManager = 1
    DealerType = 2
    Supervisor = 3
    User = 4
    UserGroup = 5
End Enum
