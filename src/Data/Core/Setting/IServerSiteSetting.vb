Namespace Core.Setting
    ''' <summary>Where a database server is and how to sign in to it.</summary>
    Public Interface IServerSiteSetting
        Property DatabaseLocation As String
        Property DatabaseName As String
        Property DatabaseUsername As String
        Property DatabasePassword As String
    End Interface
End Namespace
