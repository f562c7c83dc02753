Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.xUi

''' <summary>
''' The program's start: opens the data store, signs in the user named on the command line (else
''' the one the settings name), connects to the application server (the AppServer setting, host:port),
''' registers the form handler and shows the main window.
''' </summary>
Public Module Program

    <STAThread>
    Public Sub Main(args As String())
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        ' The UI thread's context first: under Mono the first WinForms context serves every later one.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim splash As New Splash.SplashManager(Of Splash.frmSplash)
        splash.Start()
        splash.UpdateLabel("Opening the data store")
        DataModule.Initialize()
        If Not DataModule.SignIn(args.FirstOrDefault()) Then
            splash.Stop()
            MessageBox.Show("The user named on the command line or in the settings cannot sign in.", "Belnorex")
            Return
        End If
        splash.UpdateLabel("Connecting to the application server")
        Using s = DataModule.CreateSession("Start")
            Dim user = s.GetCurrentUser()
            Try
                CommunicationModule.Connect(user.ID, user.Username, user.Fullname)
            Catch ex As System.Net.Sockets.SocketException
                splash.Stop()
                MessageBox.Show($"The application server {CommunicationModule.Setting("AppServer", "localhost:7700")} cannot be reached: {ex.Message}", "Belnorex")
                Return
            End Try
            BaseForm.ShowHeader = user.Settings.ShowHeader
        End Using
        splash.UpdateLabel("Loading the program")
        Dim handler As New FormHandler
        DefaultFormHandler.RegisterHandler(handler)
        BelnorexDragDropLinkActionVendorCommissionInvoiceItem.Register()
        handler.SetChat(New xUi.Chat.ChatController(CommunicationModule.CurrentBmsClient))
        handler.SetMap(New MapController)
        handler.GetFileServer()
        handler.GetTBSPTServer()
        Dim main As New frmMain
        handler.MainWindow = main
        splash.Stop()
        AddHandler Application.ThreadException, AddressOf ReportThreadException
        Application.Run(main)
    End Sub

    ''' <summary>An exception that escapes a UI event is reported by the form handler, and the program carries on.</summary>
    Private Sub ReportThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        DefaultFormHandler.Handler.ErrorOccured($"An error occurred{Environment.NewLine}{Environment.NewLine}{e.Exception.Message}", e.Exception)
    End Sub

End Module
