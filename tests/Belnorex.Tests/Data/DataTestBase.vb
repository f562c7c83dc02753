Imports System.IO
Imports Belnorex.Data

''' <summary>Opens a fresh copy of the shipped seed as the data file and signs a user in.</summary>
Public MustInherit Class DataTestBase
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "belnorex-data-" & Guid.NewGuid().ToString("N"))

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        DataModule.Initialize(Path.Combine(Folder, "data.xml"), SeedFile())
        DataModule.SignIn("sam")
    End Sub

    Private Shared Function SeedFile() As String
        Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While d IsNot Nothing AndAlso Not File.Exists(Path.Combine(d.FullName, "src", "Data", "Seed.xml"))
            d = d.Parent
        End While
        Return Path.Combine(d.FullName, "src", "Data", "Seed.xml")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(Folder, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
