Imports System.IO
Imports Belnorex.Communication

Namespace Paths
    ''' <summary>
    ''' Where the program keeps its files on this machine: one storage folder per Windows/Linux user,
    ''' with a folder per program user and a copy of each downloaded attachment.
    ''' </summary>
    Public Module DataPathsModule

        Public Function GetBaseStoragePath() As String
            Dim p = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Belnorex")
            Directory.CreateDirectory(p)
            Return p
        End Function

        Public Function GetUserFilePath(userId As Integer, fileName As String) As String
            Dim p = Path.Combine(GetBaseStoragePath(), "Users", userId.ToString())
            Directory.CreateDirectory(p)
            Return Path.Combine(p, fileName)
        End Function

        ''' <summary>
        ''' The local copy of a file kept on the file server, under its server-relative path.
        ''' </summary>
        <Runtime.CompilerServices.Extension>
        Public Function GetLocalFilePath(fileInfo As IFileInfo) As String
            Dim p = Path.Combine(GetBaseStoragePath(), "Files", fileInfo.GetRelativePath().Replace("\"c, Path.DirectorySeparatorChar).TrimStart(Path.DirectorySeparatorChar))
            Directory.CreateDirectory(Path.GetDirectoryName(p))
            Return p
        End Function

    End Module
End Namespace
