Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.xUi

''' <summary>
''' The program's start: opens the data store, signs in the user the settings name, connects to
''' the application server, registers the form handler and shows the main window.
''' </summary>
Public Module Program

    <STAThread>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        DataModule.Initialize()
        If Not DataModule.SignIn() Then
            MessageBox.Show("The user named in the settings cannot sign in.", "Belnorex")
            Return
        End If
        Using s = DataModule.CreateSession("Start")
            Dim user = s.GetCurrentUser()
            CommunicationModule.Connect(user.ID, user.Username, user.Fullname)
        End Using
        Dim handler As New FormHandler
        DefaultFormHandler.RegisterHandler(handler)
        BelnorexDragDropLinkActionVendorCommissionInvoiceItem.Register()
        handler.SetChat(New xUi.Chat.ChatController(CommunicationModule.CurrentBmsClient))
        handler.SetMap(New MapController)
        handler.GetFileServer()
        handler.GetTBSPTServer()
        Dim main As New frmMain
        handler.MainWindow = main
        Application.Run(main)
    End Sub

End Module
