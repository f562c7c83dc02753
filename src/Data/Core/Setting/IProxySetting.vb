Namespace Core.Setting
    ''' <summary>The web proxy the program goes through.</summary>
    Public Interface IProxySetting
    End Interface
End Namespace
