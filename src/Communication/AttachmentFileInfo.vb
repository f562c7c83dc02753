Namespace Communication
    ''' <summary>Where an attachment of a record is kept on the file server: {record type}/{record id}/{file name}.</summary>
    Partial Public Class AttachmentFileInfo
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

        ''' <summary>
        ''' Downloads the file from the file server into its local copy (Paths.GetLocalFilePath), then runs
        ''' successAction, or failureAction when the download fails or is cancelled.
        ''' </summary>
        Public Sub DownloadToLocal(successAction As Action, failureAction As Action)
            Dim transfer As New FileTransferDownload(CommunicationModule.FileServer, New IO.FileStream(Paths.DataPathsModule.GetLocalFilePath(Me), IO.FileMode.Create), Me)
            AddHandler transfer.StateChanged, Sub()
                                                  Select Case transfer.State
                                                      Case FileTransferBase.FileTransferState.Complete
                                                          transfer.LocalStream.Close()
                                                          successAction?.Invoke()
                                                      Case FileTransferBase.FileTransferState.Failed, FileTransferBase.FileTransferState.Aborted
                                                          transfer.LocalStream.Close()
                                                          ' No part-file stays in the cache to pass for the attachment.
                                                          IO.File.Delete(Paths.DataPathsModule.GetLocalFilePath(Me))
                                                          failureAction?.Invoke()
                                                  End Select
                                              End Sub
            transfer.Start()
        End Sub
    End Class
End Namespace
