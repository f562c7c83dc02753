Namespace Core.Setting
    ''' <summary>The application server's address, held in memory (the remote-site test reads it).</summary>
    Public Class MemoryRemoteSiteSetting
        Implements IRemoteSiteSetting

        Public Property ServerAddress As String
        Public Property ServerPort As Integer
    End Class
End Namespace
