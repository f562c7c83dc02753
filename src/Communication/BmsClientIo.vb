Namespace Communication
    ''' <summary>The client of the file server stand-in, which keeps the files under the folder of the FileServerFolder setting.</summary>
    Public Class BmsClientIo
        Implements IBmsClientIo
        ''' <summary>
        ''' Every call is passed straight to this store of files under one folder.
        ''' </summary>
        Private ReadOnly Store As FileServer.FileStore

        Public Sub New()
            ' The folder comes from the FileServerFolder setting. When that setting is missing or
            ' empty it is "files" under the program's folder.
            Me.New(CommunicationModule.PathSetting("FileServerFolder", "files"))
        End Sub

        Public Sub New(folder As String)
            Store = New FileServer.FileStore(folder)
        End Sub

        Public Sub WriteBlock(remoteFileName As String, offset As Long, buffer() As Byte, count As Integer) Implements IBmsClientIo.WriteBlock
            ' FileTransferUpload calls this with 64 KB blocks in offset order. The last block may
            ' be shorter, and an empty source gives a single zero-length block.
            Store.Write(remoteFileName, offset, buffer, count)
        End Sub

        Public Function ReadBlock(remoteFileName As String, offset As Long, count As Integer) As Byte() Implements IBmsClientIo.ReadBlock
            ' FileTransferDownload treats an empty array as the file ending early.
            Return Store.Read(remoteFileName, offset, count)
        End Function

        Public Function GetFileSize(remoteFileName As String) As Long Implements IBmsClientIo.GetFileSize
            Return Store.Length(remoteFileName)
        End Function

        Public Sub DeleteFile(remoteFileName As String, timeoutSeconds As Integer) Implements IBmsClientIo.DeleteFile
            Store.Delete(remoteFileName)
        End Sub
    End Class
End Namespace
