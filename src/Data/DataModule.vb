Imports System.IO
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data.Objects

Namespace Data

    ''' <summary>
    ''' Opens the data store (a data file in the user's storage folder, seeded on first start from
    ''' the data file shipped with the program), signs the user in and hands out sessions.
    ''' </summary>
    Public Module DataModule

        ''' <summary>The user the program's sessions work for (0 before sign-in).</summary>
        Public Property CurrentUserId As Integer

        Public ReadOnly Property DataFilePath As String

        ''' <summary>The user's storage folder (the data file and mail go there).</summary>
        Public Property StorageFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Belnorex")

        ''' <summary>The seed shipped beside the program (Data\Seed.xml).</summary>
        Public ReadOnly Property SeedFilePath As String
            Get
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "Seed.xml")
            End Get
        End Property

        ''' <summary>
        ''' Opens the data file (by default Belnorex.xml in the storage folder); a data file that
        ''' does not exist yet starts from the seed (by default the one shipped with the program).
        ''' </summary>
        Public Sub Initialize(Optional dataFile As String = Nothing, Optional seedFile As String = Nothing)
            If dataFile Is Nothing Then dataFile = Path.Combine(StorageFolder, "Belnorex.xml")
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(dataFile)))
            If seedFile Is Nothing Then seedFile = SeedFilePath
            XpoDefault.OpenDataFile(dataFile, If(File.Exists(seedFile), seedFile, Nothing))
            _DataFilePath = dataFile
        End Sub

        Public Function CreateSession() As BelnorexSession
            Return CreateSession(Nothing)
        End Function

        ''' <summary>A new session for the signed-in user; name tells what it is for.</summary>
        Public Function CreateSession(name As String) As BelnorexSession
            If _DataFilePath Is Nothing Then Initialize()
            Return New BelnorexSession(CurrentUserId, name)
        End Function

        ''' <summary>
        ''' Signs in the active user allowed to log in with this user name (the settings' default
        ''' user when none is given). Returns False when there is no such user.
        ''' </summary>
        Public Function SignIn(Optional userName As String = Nothing) As Boolean
            Using s = CreateSession("SignIn")
                If String.IsNullOrEmpty(userName) Then userName = s.GetSetting().DefaultUserName
                Dim u = s.FindObject(Of User)(User.Fields.Username = userName And User.Fields.AllowLogin = True And User.Fields.Inactive = False)
                If u Is Nothing Then Return False
                CurrentUserId = u.ID
                UserSessionInfo.Clear()
                Return True
            End Using
        End Function
    End Module
End Namespace
