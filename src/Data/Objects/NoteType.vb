Namespace Data.Objects
    ''' <summary>The kinds of records reminders are listed for.</summary>
    Public Enum NoteType
        Client
        Dealer
        Project
        Sale
        Service
        Task
        User
    End Enum
End Namespace
