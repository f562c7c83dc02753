Namespace Communication
    ''' <summary>A file kept on the file server.</summary>
    Public Interface IFileInfo
        ''' <summary>The file's name on the server, relative to the server's folder.</summary>
        ReadOnly Property RemoteFileName As String
        Function GetRelativePath() As String
    End Interface
End Namespace
