Namespace Communication
    ''' <summary>Uploads a local stream or file to the file server.</summary>
    Public Class FileTransferUpload
        Inherits FileTransferBase

        Public Sub New(server As IBmsClientIo, localStream As IO.Stream, remoteFile As IFileInfo)
            MyBase.New(server, localStream, remoteFile)
        End Sub

        Public Sub New(server As IBmsClientIo, localFile As String, remoteFile As IFileInfo)
            ' Opens the file for reading; the transfer then reads it only through LocalStream.
            Me.New(server, IO.File.OpenRead(localFile), remoteFile)
        End Sub

        Public Overrides Function GetTitle() As String
            Return "Uploading file"
        End Function

        Protected Overrides Function Prepare() As Long
            ' An empty file is still created on the server.
            If LocalStream.Length = 0 Then Server.WriteBlock(RemoteFileInfo.RemoteFileName, 0, New Byte() {}, 0)
            ' The stream's length at this point is the total: blocks are read until
            ' TransferredBytes reaches it.
            Return LocalStream.Length
        End Function

        Protected Overrides Function TransferBlock(offset As Long) As Integer
            Dim buffer(BlockSize - 1) As Byte
            ' The position is set from the offset passed in, so a retry after a failure reads on
            ' from TransferredBytes.
            LocalStream.Position = offset
            ' The last read may be shorter than a block: a 100 KB file gives 65536 bytes, then
            ' 36864. Returning n moves TransferredBytes by exactly the bytes sent.
            Dim n = LocalStream.Read(buffer, 0, BlockSize)
            Server.WriteBlock(RemoteFileInfo.RemoteFileName, offset, buffer, n)
            Return n
        End Function
    End Class
End Namespace
