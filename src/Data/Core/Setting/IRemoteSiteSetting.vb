Namespace Core.Setting
    ''' <summary>Where the application server is.</summary>
    Public Interface IRemoteSiteSetting
    End Interface
End Namespace
