' Stands in for the program's file server: keeps the uploaded files under a folder.
Imports System.IO

Namespace FileServer

    ''' <summary>The files of one file server, kept under Folder by their server-relative names.</summary>
    Public Class FileStore
        Public ReadOnly Property Folder As String

        Public Sub New(folder As String)
            Me.Folder = Path.GetFullPath(folder)
            Directory.CreateDirectory(Me.Folder)
        End Sub

        Private Function FullPath(remoteName As String) As String
            Dim p = Path.GetFullPath(Path.Combine(Folder, remoteName.Replace("\"c, "/"c).TrimStart("/"c)))
            If Not p.StartsWith(Folder, StringComparison.Ordinal) Then Throw New IOException($"'{remoteName}' is outside the file server's folder")
            Return p
        End Function

        ''' <summary>Writes a block of a file; a block at offset 0 starts the file anew.</summary>
        Public Sub Write(remoteName As String, offset As Long, buffer As Byte(), count As Integer)
            Dim p = FullPath(remoteName)
            Directory.CreateDirectory(Path.GetDirectoryName(p))
            Using fs As New FileStream(p, If(offset = 0, FileMode.Create, FileMode.Open), FileAccess.Write)
                fs.Position = offset
                fs.Write(buffer, 0, count)
            End Using
        End Sub

        Public Function Read(remoteName As String, offset As Long, count As Integer) As Byte()
            Using fs As New FileStream(FullPath(remoteName), FileMode.Open, FileAccess.Read, FileShare.Read)
                fs.Position = offset
                Dim buffer(Math.Max(0, CInt(Math.Min(count, fs.Length - offset))) - 1) As Byte
                Dim n = fs.Read(buffer, 0, buffer.Length)
                If n < buffer.Length Then ReDim Preserve buffer(n - 1)
                Return buffer
            End Using
        End Function

        Public Function Length(remoteName As String) As Long
            Return New FileInfo(FullPath(remoteName)).Length
        End Function

        Public Sub Delete(remoteName As String)
            Dim p = FullPath(remoteName)
            If File.Exists(p) Then File.Delete(p)
        End Sub
    End Class
End Namespace
