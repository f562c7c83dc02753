Imports Belnorex.Data.Objects

Namespace Data
    ''' <summary>A record whose views by users are recorded as user activity.</summary>
    Public Interface IActivitiesObject
        Sub CreateUserViewActivity(user As User, commit As Boolean)
    End Interface
End Namespace
