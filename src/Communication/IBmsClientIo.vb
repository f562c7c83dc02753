Namespace Communication
    ''' <summary>The file server as the program's transfers use it: files are read and written in blocks.</summary>
    Public Interface IBmsClientIo
        ''' <summary>Writes a block of the file; the block at offset 0 starts the file anew.</summary>
        Sub WriteBlock(remoteFileName As String, offset As Long, buffer As Byte(), count As Integer)
        Function ReadBlock(remoteFileName As String, offset As Long, count As Integer) As Byte()
        Function GetFileSize(remoteFileName As String) As Long
        Sub DeleteFile(remoteFileName As String, timeoutSeconds As Integer)
    End Interface
End Namespace
