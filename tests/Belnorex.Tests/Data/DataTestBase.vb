Imports System.IO
Imports Belnorex.Data

''' <summary>Opens a fresh copy of the shipped seed as the data file and signs a user in.</summary>
Public MustInherit Class DataTestBase
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "belnorex-data-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' The tests' programs sign in to an application server the tests start in their own process, on a free
    ''' port, which the AppServer setting names: added to the settings Mono's ConfigurationManager keeps loaded.
    ''' </summary>
    Shared Sub New()
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        Dim system = GetType(Configuration.ConfigurationManager).GetField("configSystem", flags).GetValue(Nothing)
        Dim config = DirectCast(system.GetType().GetProperty("Configuration", flags).GetValue(system), Configuration.Configuration)
        config.AppSettings.Settings.Add("AppServer", StartAppServer())
    End Sub

    ''' <summary>Starts an application server of its own on a free port of this machine; returns its host:port.</summary>
    Friend Shared Function StartAppServer() As String
        Return "localhost:" & AppServer.AppServerProgram.Listen(New AppServer.AppServerHost, 0)
    End Function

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
