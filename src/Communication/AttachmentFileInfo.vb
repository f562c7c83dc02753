Namespace Communication
    ''' <summary>Where an attachment of a record is kept on the file server: {record type}/{record id}/{file name}.</summary>
    Public Class AttachmentFileInfo
        Implements IFileInfo

        Public Sub New(linkType As Data.AttachmentType, linkId As Integer, fileName As String)
            Me.New($"{linkType}/{linkId}/{IO.Path.GetFileName(fileName)}")
        End Sub

        ''' <summary>An attachment already on the server, by its stored location.</summary>
        Public Sub New(remoteFileName As String)
            Me.RemoteFileName = remoteFileName.Replace("\"c, "/"c)
        End Sub

        Public ReadOnly Property RemoteFileName As String Implements IFileInfo.RemoteFileName

        Public Function GetRelativePath() As String Implements IFileInfo.GetRelativePath
            Return RemoteFileName
        End Function
    End Class
End Namespace
