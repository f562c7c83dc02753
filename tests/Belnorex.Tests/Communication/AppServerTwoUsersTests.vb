Imports Belnorex.Communication
Imports Belnorex.Communication.Services
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>J02, J54 between two users, each with its own connection to the application server over its TCP port.</summary>
Public Class AppServerTwoUsersTests
    Inherits DataTestBase

    ''' <summary>
    ''' Gives each user a window of its own, already shown, whose Tag holds the ChatController bound
    ''' to that user's client. The controller docks its chat panels through the form's DockManager,
    ''' which is how Chat later finds them among the form's controls.
    ''' </summary>
    Private Shared Function ChatWindow(client As BmsClient) As Form
        Dim f As New Form
        Dim dock As New DevExpress.XtraBars.Docking.DockManager() With {.Form = f}
        f.Show()
        f.Tag = New xUi.Chat.ChatController(client) With {.ChatContainer = New xUi.Chat.ChatContainerDock(dock)}
        Return f
    End Function

    ''' <summary>
    ''' Returns Nothing while no chat panel is docked in the window yet, so callers that may run
    ''' before one appears must check for Nothing first.
    ''' </summary>
    Private Shared Function Chat(f As Form) As xUi.Chat.BelnorexChat
        Return AllControls(f).OfType(Of xUi.Chat.BelnorexChat).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Does what a user does: puts the text into the panel's txtSend editor, then sends it.
    ''' </summary>
    Private Shared Sub Type(chat As xUi.Chat.BelnorexChat, text As String)
        FindControl(Of DevExpress.XtraRichEdit.RichEditControl)(chat, "txtSend").Text = text
        chat.SendMessage()
    End Sub

    <Fact>
    Public Sub J54_AdminAndMaryChatBothWaysAndMaryLeavingShowsInAdminsChat()
        ' Both clients connect to this one application server, so messages and the disconnect
        ' notice pass between them through it.
        Dim server = StartAppServer()
        RunSta(Sub()
                   Dim admin As New BmsClient(server, 23, "admin", "Alex Admin"), mary As New BmsClient(server, 24, "mary", "Mary Manager")
                   Dim adminWindow = ChatWindow(admin), maryWindow = ChatWindow(mary)
                   ' Only admin starts the chat. The wait below allows for Mary's window having no
                   ' chat panel until the first message reaches her.
                   DirectCast(adminWindow.Tag, xUi.Chat.ChatController).StartChat("mary")
                   Type(Chat(adminWindow), "Sale 73 is yours")
                   WaitFor(Function() Chat(maryWindow) IsNot Nothing AndAlso Chat(maryWindow).ChatMessages.Count = 1)
                   Assert.Equal("admin", Chat(maryWindow).ChatMessages(0).From)
                   Type(Chat(maryWindow), "Thanks")
                   ' A count of 2 means admin's panel holds its own sent message as well as Mary's
                   ' reply, so the reply is at index 1.
                   WaitFor(Function() Chat(adminWindow).ChatMessages.Count = 2)
                   Assert.Equal("Thanks", Chat(adminWindow).ChatMessages(1).Message)
                   ' Disconnecting Mary's client, not closing her window, is what must show up in
                   ' admin's chat text as a disconnected user.
                   mary.Disconnect()
                   WaitFor(Function() FindControl(Of DevExpress.XtraRichEdit.RichEditControl)(Chat(adminWindow), "txtMessages").Text.Contains("user disconnected"))
                   admin.Disconnect()
                   adminWindow.Dispose()
                   maryWindow.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub J02_ASaleOpenForAdminIsLockedForMaryWhoWaitsAndAdminsFormShowsHer()
        ' Admin is the program's own signed-in user, connected through CommunicationModule and
        ' opening forms through this handler. Mary is a separate BmsClient connected to the same
        ' application server address, taken from the settings.
        Dim handler As New FormHandler
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        DefaultFormHandler.RegisterHandler(handler)
        Dim mary As New BmsClient(CommunicationModule.Setting("AppServer", Nothing), 24, "mary", "Mary Manager")
        Try
            RunSta(Sub()
                       Dim before = Date.Now
                       ' Opening sale 73 as admin is what takes its lock. Waiting for DetailItem
                       ' lets the form finish loading before Mary asks for the lock.
                       Dim f = DirectCast(handler.OpenDetailForm(GetType(Sale), 73, Nothing), BaseDetailForm)
                       WaitFor(Function() f.DetailItem IsNot Nothing)
                       ' Mary's request does not take the lock. It reports the holder, admin's
                       ' user ID, and a lock time between before and now.
                       Dim lock = mary.SetObjectLock(GetType(Sale), 73, True, 0)
                       Assert.Equal(DataModule.CurrentUserId, lock.LockedByUserId)
                       Assert.InRange(lock.LockedOn.Value, before, Date.Now)
                       mary.SetAwaitingUser(GetType(Sale), 73, "Need it for the invoice")
                       ' The form only learns about waiting users when it refreshes its record
                       ' status, so the refresh is awaited after Mary registers herself.
                       Dim update = f.UpdateRecordStatus()
                       WaitFor(Function() update.IsCompleted)
                       Assert.Equal(1, f.AwaitingUsersCount)
                       Assert.StartsWith("1 USER WAITING<br>User: <href='Need it for the invoice'>Mary Manager</href>", FindControl(Of DevExpress.XtraEditors.LabelControl)(f, "baselblAwaitingUsers").Text)
                       ' Closing admin's forms releases the lock. The wait keeps asking for it
                       ' until the server grants it to Mary's user ID, 24.
                       CloseAll(handler)
                       WaitFor(Function() mary.SetObjectLock(GetType(Sale), 73, True, 0).LockedByUserId = 24)
                       mary.ClearAwaitingUser(GetType(Sale), 73, False)
                   End Sub)
        Finally
            ' Both clients are disconnected even when an assert fails, so no connection is left
            ' open for later tests.
            mary.Disconnect()
            CommunicationModule.CurrentBmsClient.Disconnect()
        End Try
    End Sub
End Class
