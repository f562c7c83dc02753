Namespace Communication
    ''' <summary>Downloads a file from the file server into a local stream.</summary>
    Public Class FileTransferDownload
        Inherits FileTransferBase

        Public Sub New(server As IBmsClientIo, localStream As IO.Stream, remoteFile As IFileInfo)
            MyBase.New(server, localStream, remoteFile)
        End Sub

        Public Overrides Function GetTitle() As String
            Return "Downloading file"
        End Function

        Protected Overrides Function Prepare() As Long
            ' The local stream is emptied first, so an older, longer copy leaves no stale tail.
            ' Prepare runs only when Start resets the total, not when Resume retries a failure.
            LocalStream.SetLength(0)
            Return Server.GetFileSize(RemoteFileInfo.RemoteFileName)
        End Function

        Protected Overrides Function TransferBlock(offset As Long) As Integer
            Dim data = Server.ReadBlock(RemoteFileInfo.RemoteFileName, offset, BlockSize)
            ' An empty block would stop the byte count from growing and the loop would never end.
            ' Throwing ends the transfer as Failed instead.
            If data.Length = 0 Then Throw New IO.EndOfStreamException($"{RemoteFileInfo.RemoteFileName} ended early on the file server")
            ' Setting the position to offset makes a retried block overwrite its own bytes instead
            ' of appending after them.
            LocalStream.Position = offset
            LocalStream.Write(data, 0, data.Length)
            LocalStream.Flush()
            Return data.Length
        End Function
    End Class
End Namespace
