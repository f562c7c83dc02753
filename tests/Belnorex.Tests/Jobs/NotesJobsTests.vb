Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>Jobs J49-J54: notes, reminders, e-mail, distribution groups and chat, through the program's own joins.</summary>
Public Class NotesJobsTests
    Inherits DataTestBase
    Implements IDisposable

    ''' <summary>
    ''' The constructor registers this handler as the default, so every form the program opens is
    ''' listed in its OpenForms.
    ''' </summary>
    Private ReadOnly Handler As New FormHandler

    ''' <summary>
    ''' xUnit runs this constructor before each test, so every test starts signed in and connected
    ''' as the same sales user, with its storage folder set to this test's folder, where the mail
    ''' files land.
    ''' </summary>
    Public Sub New()
        DataModule.SignIn("sam")
        CommunicationModule.Connect(DataModule.CurrentUserId, "sam", "Sam Sales")
        DefaultFormHandler.RegisterHandler(Handler)
        DataModule.StorageFolder = Folder
    End Sub

    ''' <summary>
    ''' MailFolder is the Mail folder under the test folder, where the tests look for sent .eml
    ''' files.
    ''' </summary>
    Private ReadOnly Property MailFolder As String
        Get
            Return IO.Path.Combine(Folder, "Mail")
        End Get
    End Property

    ''' <summary>Sends note 124 from its e-mail dialog to a typed address and a distribution group.</summary>
    Private Sub SendNote124(urgent As Boolean)
        ' The note is loaded in a session of its own, which is disposed together with the dialog
        ' once the send is done.
        Using s = DataModule.CreateSession()
            Dim n = s.GetObjectByKey(Of Note)(124)
            Using f As New frmNoteNotifyUser(n, Nothing, "Please call", urgent)
                f.Show()
                Dim typed = FindControl(Of DevExpress.XtraEditors.ButtonEdit)(f, "ButtonEdit1")
                typed.EditValue = "site@client.example"
                ' Pressing the edit's first button adds the typed address to the recipients.
                typed.PerformClick(typed.Properties.Buttons(0))
                ' Setting the group lookup to 28 adds that distribution group's members.
                FindControl(Of DevExpress.XtraEditors.LookUpEdit)(f, "luAddGroup").EditValue = 28
                FindControl(Of DevExpress.XtraEditors.SimpleButton)(f, "btnSend").PerformClick()
                ' A DialogResult of OK shows the dialog finished the send and closed itself.
                Assert.Equal(DialogResult.OK, f.DialogResult)
            End Using
        End Using
    End Sub

    ' Signing out releases the record locks this test's user took, so a later test can open the record for editing.
    Private Sub SignOut() Implements IDisposable.Dispose
        ' The null-conditional call skips the disconnect when there is no current client;
        ' MyBase.Dispose then runs the base clean-up.
        CommunicationModule.CurrentBmsClient?.Disconnect()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Find searches depth first in control order, returns the parent itself when it already is a
    ''' T, and returns Nothing when no control matches.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(parent As Control) As T
        If TypeOf parent Is T Then Return DirectCast(parent, T)
        For Each c As Control In parent.Controls
            Dim r = Find(Of T)(c)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub J49_ANoteAndAReplyAreAddedToASaleAndSaved()
        RunSta(Sub()
                   Dim f = DirectCast(Handler.OpenDetailForm(Of Sale)(73), frmSale)
                   ' The sale's record loads after the form opens, so the grid is used only once
                   ' DetailItem is set.
                   WaitFor(Function() DirectCast(f, IDetailForm).DetailItem IsNot Nothing)
                   Dim grid = Find(Of BelnorexGridNoteList)(f)
                   ' The note grid is ready once gcNote's Tag is cleared and its Collection is
                   ' set.
                   WaitFor(Function() FindControl(Of Control)(grid, "gcNote").Tag Is Nothing AndAlso grid.Collection IsNot Nothing)
                   Dim n = grid.CreateNewNote()
                   n.Notes = "Called the client about the install."
                   ' Passing the first note makes the new note a reply to it.
                   Dim reply = grid.CreateNewNote(n)
                   reply.Notes = "Client confirmed."
                   ' Save returns True only when the sale and its new notes were saved.
                   Assert.True(f.Save())
                   Using s = DataModule.CreateSession()
                       ' The reply heads the thread; the note it answers hangs under it.
                       Dim saved = s.FindObject(Of Note)(Note.Fields.Notes = "Called the client about the install.")
                       Assert.Equal("Client confirmed.", saved.ParentNote.Notes)
                       Assert.Equal(73, saved.Sale.ID)
                       ' NoteBy is set to the signed-in user.
                       Assert.Equal("sam", saved.NoteBy.Username)
                   End Using
                   ' CloseAll closes the forms this handler opened.
                   CloseAll(Handler)
               End Sub)
    End Sub

    <Fact>
    Public Sub J50_ANoteIsMailedToATypedAddressAndAGroupAndRecorded()
        RunSta(Sub() SendNote124(False))
        ' Single fails unless exactly one mail file was written, so the typed address and the
        ' group went out in one message.
        Dim mail = IO.File.ReadAllText(IO.Directory.GetFiles(MailFolder, "*.eml").Single())
        Assert.Contains("site@client.example", mail)
        Assert.Contains("sam@northside.example", mail)
        Assert.Contains("accounts@northside.example", mail)
        Using s = DataModule.CreateSession()
            ' Each of the three expected addresses is recorded as a notification on the note.
            Assert.Equal(3, s.GetObjectByKey(Of Note)(124).Notifications.Count)
        End Using
    End Sub

    <Fact>
    Public Sub UrgentNotesPastTheDailyLimitGoWithNormalPriority()
        ' warned stays False unless the limit message is shown.
        Dim warned = False
        RunSta(Sub()
                   SendNote124(True)
                   ' The handler is registered between the two sends, so it answers the message
                   ' box that the second urgent send shows, records whether it mentions the limit
                   ' of 3 a day and closes it so the send can finish.
                   WhenShown(Of DevExpress.XtraEditors.XtraMessageBoxForm)(Sub(m)
                                                                              warned = m.Message.Text.Contains("limited to 3 a day")
                                                                              m.Close()
                                                                          End Sub)
                   SendNote124(True)
               End Sub)
        ' Only mails whose text holds the X-Priority: 1 header count as urgent.
        Dim urgent = IO.Directory.GetFiles(MailFolder, "*.eml").Count(Function(f) IO.File.ReadAllText(f).Contains("X-Priority: 1"))
        Assert.True(warned)
        ' Exactly one of the two mails went out urgent; the other, sent after the warning, went
        ' with normal priority.
        Assert.Equal(1, urgent)
    End Sub

    <Fact>
    Public Sub J51_ANewDistributionGroupIsOwnedByMeAndGetsAUser()
        ' The test signs in as another user, because a new group is owned by whoever is signed in
        ' when it is created.
        DataModule.SignIn("mary")
        RunSta(Sub()
                   Using s = DataModule.CreateSession(), f As New frmNoteNotifyUserGroupAdmin(s)
                       f.Show()
                       Dim view = DirectCast(FindControl(Of DevExpress.XtraGrid.GridControl)(f, "GroupGrid").MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                       ' This user sees one existing group before adding a new one.
                       Assert.Equal(1, view.DataRowCount)
                       view.AddNewRow()
                       view.SetFocusedRowCellValue("Title", "Technicians")
                       ' UpdateCurrentRow commits the new row; it is then found again by its
                       ' title, since after the commit its row handle can differ.
                       view.UpdateCurrentRow()
                       view.FocusedRowHandle = view.LocateByValue("Title", "Technicians")
                       ' GridColumn3's editor is a ButtonEdit, and its first button opens the
                       ' add-user dialog.
                       view.FocusedColumn = view.Columns.Single(Function(c) c.Name = "GridColumn3")
                       view.ShowEditor()
                       ' The add-user dialog is modal, so its handler is registered before the
                       ' button is pressed; it picks user 26 and saves.
                       WhenShown(Of frmNoteNotifyUserGroupAdminAddUser)(Sub(a)
                                                                           FindControl(Of DevExpress.XtraEditors.LookUpEdit)(a, "UserEdit").EditValue = 26
                                                                           FindControl(Of DevExpress.XtraEditors.SimpleButton)(a, "SaveButton").PerformClick()
                                                                       End Sub)
                       Dim editor = DirectCast(view.ActiveEditor, DevExpress.XtraEditors.ButtonEdit)
                       editor.PerformClick(editor.Properties.Buttons(0))
                       f.Close()
                   End Using
               End Sub)
        ' A fresh session checks the stored owner and the group's single member.
        Using s = DataModule.CreateSession()
            Dim g = s.FindObject(Of UserNotificationGroup)(UserNotificationGroup.Fields.Title = "Technicians")
            Assert.Equal("mary", g.Owner.Username)
            Assert.Equal("tom", g.Users.Single().Username)
        End Using
    End Sub

    ''' <summary>
    ''' AllNodes flattens the tree depth first, each node before its children, so nodes at any depth
    ''' can be searched.
    ''' </summary>
    Private Shared Function AllNodes(nodes As DevExpress.XtraTreeList.Nodes.TreeListNodes) As IEnumerable(Of DevExpress.XtraTreeList.Nodes.TreeListNode)
        Return nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode).SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

    <Fact>
    Public Sub J52_ADueReminderOfAUserTickedInTheTreeIsListedAndOpensItsSale()
        ' The administrator (the start's default user) works the reminders; the Sales role has no access to the monitor.
        CommunicationModule.CurrentBmsClient.Disconnect()
        ' Reconnecting under the new user gives the chat and notification client the same identity
        ' as the data session.
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        ' The shared user and dealer cache posts to the UI thread that first asked for it: here, this test's thread.
        GetType(EntityDataInfo).GetField("fCache", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        ' A second due reminder of the same user, on a note of their dealer.
        Using s = DataModule.CreateSession()
            ' The new note is linked to dealer 19, with a reminder for user 25 that is due today,
            ' and CommitChanges writes it before the monitor loads.
            Call New Note(s) With {.LinkType = NotePageType.Dealer, .LinkID = 19, .NoteTitle = "Dealer review", .ReminderFor = s.GetObjectByKey(Of User)(25), .ReminderDue = Date.Today}.Save()
            s.CommitChanges()
        End Using
        RunSta(Sub()
                   Handler.OpenMonitor(Of Note)()
                   Dim form = Handler.OpenForms.OfType(Of BaseMonitor).Single()
                   Dim monitor = Find(Of BelnorexGridNoteMonitor)(form)
                   ' count starts at -1 so a reported 0 can be told apart from no report at all.
                   Dim count = -1
                   AddHandler monitor.ReminderCountChanged, Sub(n) count = n
                   Dim tree = Find(Of DevExpress.XtraTreeList.TreeList)(Find(Of BelnorexEntityTreeList)(monitor))
                   Dim mine As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
                   WaitFor(Function()
                               ' The tree loads in the background, so the lookup is retried inside
                               ' WaitFor until the node for user 25 exists.
                               mine = AllNodes(tree.Nodes).FirstOrDefault(Function(n) TypeOf tree.GetDataRecordByNode(n) Is EntityFilterItemUser AndAlso DirectCast(tree.GetDataRecordByNode(n), EntityFilterItem).ID = 25)
                               Return mine IsNot Nothing
                           End Function)
                   ' Focusing the user's node makes the reminder grid list that user's reminders.
                   tree.FocusedNode = mine
                   Dim view = DirectCast(Member(Of DevExpress.XtraGrid.GridControl)(monitor, "gcReminder").MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                   ' The wait holds until the reminder view has loaded with the two due reminders
                   ' and the event has reported a count of 0.
                   WaitFor(Function() monitor.ReminderDataView IsNot Nothing AndAlso view.RowCount = 2 AndAlso count = 0)
                   ' The dealer's note shows the dealer icon, the second image the monitor adds on load.
                   Dim dealerRow = Enumerable.Range(0, view.RowCount).Single(Function(i) CStr(DirectCast(view.GetRow(i), DevExpress.Xpo.ViewRecord)("NoteTitle")) = "Dealer review")
                   Assert.Equal(1, DirectCast(view.GetRowCellEditor(dealerRow, Member(Of DevExpress.XtraGrid.Columns.GridColumn)(monitor, "colSimpleFile")), xUi.RepositoryItemImageTextEdit).ImageIndex)
                   ' Opening the reminder for note 124 through ReminderUiHelper opens the sale it
                   ' is linked to, and the handler tracks that form.
                   ReminderUiHelper.OpenReminder(Handler, monitor.ReminderDataView.Cast(Of DevExpress.Xpo.ViewRecord).Single(Function(r) CInt(r("ID")) = 124), monitor)
                   Dim sale = Handler.OpenForms.OfType(Of frmSale).Single()
                   WaitFor(Function() DirectCast(sale, IDetailForm).DetailItem IsNot Nothing)
                   ' The opened sale must be 73, the sale note 124 belongs to.
                   Assert.Equal(73, DirectCast(sale, BaseDetailForm).DetailKey)
                   CloseAll(Handler)
               End Sub)
    End Sub

    <Fact>
    Public Sub J52_AUserTickedUnderADealerLeavesTheDealersGroupPartlyTicked()
        ' The sign-in, reconnect and cache reset repeat the previous test's set-up, for the same
        ' reasons.
        CommunicationModule.CurrentBmsClient.Disconnect()
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        GetType(EntityDataInfo).GetField("fCache", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        RunSta(Sub()
                   Handler.OpenMonitor(Of Note)()
                   Dim monitor = Find(Of BelnorexGridNoteMonitor)(Handler.OpenForms.OfType(Of BaseMonitor).Single())
                   Dim tree = Find(Of DevExpress.XtraTreeList.TreeList)(Find(Of BelnorexEntityTreeList)(monitor))
                   Dim user As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
                   WaitFor(Function()
                               ' Only a user-25 node whose parent is a dealer node, and whose
                               ' dealer node has a parent of its own, is accepted, so the tick
                               ' lands two levels down.
                               user = AllNodes(tree.Nodes).FirstOrDefault(Function(n) TypeOf tree.GetDataRecordByNode(n) Is EntityFilterItemUser AndAlso DirectCast(tree.GetDataRecordByNode(n), EntityFilterItem).ID = 25 AndAlso TypeOf tree.GetDataRecordByNode(n.ParentNode) Is EntityFilterItemDealer AndAlso n.ParentNode.ParentNode IsNot Nothing)
                               Return user IsNot Nothing
                           End Function)
                   ' TreeList's non-public ToggleCheck is invoked on the node, the same toggle a
                   ' click on its check box performs.
                   GetType(DevExpress.XtraTreeList.TreeList).GetMethod("ToggleCheck", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {user})
                   ' With only part of their children ticked, both the dealer node and the node
                   ' above it show Indeterminate.
                   Assert.Equal(CheckState.Indeterminate, user.ParentNode.CheckState)
                   Assert.Equal(CheckState.Indeterminate, user.ParentNode.ParentNode.CheckState)
                   CloseAll(Handler)
               End Sub)
    End Sub

    <Fact>
    Public Sub J53_TheNewNoteDialogOffersUsersForTheReminderAndClosesWithSave()
        RunSta(Sub()
                   Using f As New xUi.frmNewNote("Call back")
                       ' The dialog is modal, so the handler is registered before ShowDialog. It
                       ' waits for the user list to leave its loading... placeholder, picks user
                       ' 26 and presses SimpleButton1.
                       WhenShown(Of xUi.frmNewNote)(Sub(d)
                                                        Dim who = FindControl(Of DevExpress.XtraEditors.LookUpEdit)(d, "luReminderFor")
                                                        WaitFor(Function() who.Properties.NullText <> "loading...")
                                                        who.EditValue = 26
                                                        FindControl(Of DevExpress.XtraEditors.SimpleButton)(d, "SimpleButton1").PerformClick()
                                                    End Sub)
                       ' SimpleButton1 closes the dialog with OK.
                       Assert.Equal(DialogResult.OK, f.ShowDialog())
                       ' The chosen user is still readable after the dialog closes, because the
                       ' form is disposed only at End Using.
                       Assert.Equal(26, FindControl(Of DevExpress.XtraEditors.LookUpEdit)(f, "luReminderFor").EditValue)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub J54_AChatMessageGoesToTheUserAndTheirReplyArrivesInTheSamePanel()
        RunSta(Sub()
                   Using main As New Form
                       ' The DockManager on the host form gives the chat panel somewhere to dock.
                       Dim dock As New DevExpress.XtraBars.Docking.DockManager() With {.Form = main}
                       main.Show()
                       Dim controller As New xUi.Chat.ChatController(CommunicationModule.CurrentBmsClient) With {.ChatContainer = New xUi.Chat.ChatContainerDock(dock)}
                       ' A second client connects to the same AppServer as user 24, so the test
                       ' can act as the other end of the chat.
                       Dim mary As New Services.BmsClient(CommunicationModule.Setting("AppServer", Nothing), 24, "mary", "Mary Manager")
                       Dim got As New List(Of SignalR.ChatMessageModel)
                       ' Messages that reach the second client are collected in got.
                       AddHandler mary.ChatMessageReceived, Sub(o, m) got.Add(m)
                       controller.StartChat("mary")
                       Dim chat = Find(Of xUi.Chat.BelnorexChat)(main)
                       Dim box = FindControl(Of DevExpress.XtraRichEdit.RichEditControl)(chat, "txtSend")
                       box.Text = "Install is booked"
                       chat.SendMessage()
                       ' The wait holds until the other user has received the message and the
                       ' panel shows it once.
                       WaitFor(Function() got.Count = 1 AndAlso chat.ChatMessages.Count = 1)
                       ' From is the signed-in sender's username.
                       Assert.Equal("sam", got(0).From)
                       mary.SendMessage(New SignalR.ChatMessageModel With {.From = "mary", .ToUser = "sam", .Message = "Thanks", .Sent = Date.Now})
                       WaitFor(Function() chat.ChatMessages.Count = 2)
                       ' The reply lands in the chat panel already open, not in a new one, which
                       ' Assert.Same checks.
                       Assert.Same(chat, Find(Of xUi.Chat.BelnorexChat)(main))
                       Assert.Equal("Thanks", chat.ChatMessages(1).Message)
                       mary.Disconnect()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub AReminderIsDueForItsUserFromItsDueDateUntilDone()
        Using s = DataModule.CreateSession()
            ' due counts notes matching User.GetReminderCriteria for a given day and user, passing
            ' False for both of GetObjectCount's flags.
            Dim due = Function(until As Date, userId As Integer) s.GetObjectCount(Of Note)(User.GetReminderCriteria(until, userId), False, False)
            ' Note 124's reminder for user 25 counts only from its due day on: the day before
            ' gives 0, the due day gives 1, and user 24 gets 0 on the same day.
            Assert.Equal(0, due(#2026-12-09#, 25))
            Assert.Equal(1, due(#2026-12-10#, 25))
            Assert.Equal(0, due(#2026-12-10#, 24))
            ' Once the reminder is marked done it no longer counts, even on its due day.
            s.GetObjectByKey(Of Note)(124).ReminderDone = True
            Assert.Equal(0, due(#2026-12-10#, 25))
        End Using
    End Sub

End Class
