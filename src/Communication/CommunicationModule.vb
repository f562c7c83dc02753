Imports System.Configuration
Imports Belnorex.Communication.Services

Namespace Communication
    ''' <summary>
    ''' The program's connection to its application server, and the settings that point the program at
    ''' its outside services (appSettings keys AppServer, FileServerFolder, TbsptDataFile, AbrDataFile).
    ''' </summary>
    Public NotInheritable Class CommunicationModule
        Private Sub New()
        End Sub

        ''' <summary>Nothing until the program has signed in to the application server.</summary>
        Public Shared Property CurrentBmsClient As BmsClient

        ''' <summary>The file server the program's transfers use; by default the stand-in over the folder of the FileServerFolder setting.</summary>
        Public Shared Property FileServer As IBmsClientIo
            Get
                If fFileServer Is Nothing Then fFileServer = New BmsClientIo()
                Return fFileServer
            End Get
            Set(value As IBmsClientIo)
                fFileServer = value
            End Set
        End Property
        Private Shared fFileServer As IBmsClientIo

        ''' <summary>An appSettings value, or defaultValue when the setting is missing or empty.</summary>
        Public Shared Function Setting(key As String, defaultValue As String) As String
            Dim v = ConfigurationManager.AppSettings(key)
            Return If(String.IsNullOrEmpty(v), defaultValue, v)
        End Function

        ''' <summary>A setting naming a file or folder; a relative one is taken from the program's folder.</summary>
        Public Shared Function PathSetting(key As String, defaultValue As String) As String
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Setting(key, defaultValue))
        End Function

        ''' <summary>Signs the user in to the application server the AppServer setting names (host:port) and makes it the current client.</summary>
        Public Shared Function Connect(userId As Integer, username As String, fullname As String) As BmsClient
            CurrentBmsClient?.Disconnect()
            CurrentBmsClient = New BmsClient(Setting("AppServer", "localhost:7700"), userId, username, fullname)
            Return CurrentBmsClient
        End Function
    End Class
End Namespace
