Namespace Core.Setting
    ''' <summary>Server site settings held in memory only.</summary>
    Public Class MemoryServerSiteSetting
        Implements IServerSiteSetting
        ''' <summary>
        ''' Plain in-memory values, nothing saved. A Nothing or empty DatabaseUsername makes
        ''' GetConnectionString use integrated security and ignore DatabasePassword.
        ''' </summary>
        Public Property DatabaseLocation As String Implements IServerSiteSetting.DatabaseLocation
        Public Property DatabaseName As String Implements IServerSiteSetting.DatabaseName
        Public Property DatabaseUsername As String Implements IServerSiteSetting.DatabaseUsername
        Public Property DatabasePassword As String Implements IServerSiteSetting.DatabasePassword
    End Class
End Namespace
