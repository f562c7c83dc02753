Imports System.Threading
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>Rules the notes, reminders and chat jobs (J49, J52, J54) rest on, beside NotesJobsTests.</summary>
Public Class NotesRulesTests
    Inherits DataTestBase

    <Fact>
    Public Sub AGroupMessageReachesEveryOtherSignedInUserAndADirectOneOnlyItsUser()
        ' Three clients share one app server. Sam sends one direct message to Mary and one group
        ' message, and each client records what it receives.
        RunSta(Sub()
                   Dim got As New Dictionary(Of String, List(Of SignalR.ChatMessageModel))
                   Dim server = StartAppServer()
                   Dim clients = {New Services.BmsClient(server, 25, "sam", "Sam Sales"), New Services.BmsClient(server, 24, "mary", "Mary Manager"), New Services.BmsClient(server, 26, "tom", "Tom Tech")}
                   For i = 0 To 2
                       Dim list As New List(Of SignalR.ChatMessageModel)
                       ' The names are in the same order as the clients array, so got("tom") holds
                       ' what clients(2) received.
                       got({"sam", "mary", "tom"}(i)) = list
                       ' The list is declared inside the loop body, so each handler adds to its
                       ' own iteration's list.
                       AddHandler clients(i).ChatMessageReceived, Sub(o, m) list.Add(m)
                   Next
                   Dim team = Guid.NewGuid()
                   clients(0).SendMessage(New SignalR.ChatMessageModel With {.From = "sam", .ToUser = "mary", .Message = "Install booked", .Sent = Date.Now})
                   clients(0).SendMessage(New SignalR.ChatMessageModel With {.From = "sam", .ToGroup = team, .Message = "Stand-up at 9", .Sent = Date.Now})
                   ' Waits for the expected totals: Mary gets both messages and Tom gets only the
                   ' group one.
                   WaitFor(Function() got("mary").Count = 2 AndAlso got("tom").Count = 1)
                   ' The pause and the message pump give any extra delivery, such as Sam's own
                   ' group message coming back to him, time to arrive before the Empty and Single
                   ' checks.
                   Thread.Sleep(200)
                   Application.DoEvents()
                   Assert.Empty(got("sam"))
                   ' Single fails if Tom got more than one message, so this also shows the direct
                   ' message to Mary never reached him.
                   Assert.Equal(team, got("tom").Single().ToGroup)
                   ' Sorting the texts makes the check independent of the order in which the two
                   ' messages arrive.
                   Assert.Equal({"Install booked", "Stand-up at 9"}, got("mary").Select(Function(m) m.Message).OrderBy(Function(t) t).ToArray())
                   For Each c In clients
                       c.Disconnect()
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub ADealersReminderCountIsTheSumOfItsUsers()
        ' Builds a dealer node with two user nodes under it, inside a top-level EntityFilterItems
        ' collection.
        Dim dealer As New EntityFilterItemDealer, sam As New EntityFilterItemUser, mary As New EntityFilterItemUser
        Dim top As New EntityFilterItems(Nothing) From {dealer}
        dealer.Children.Add(sam)
        dealer.Children.Add(mary)
        sam.AddReminders(2)
        mary.AddReminders(1)
        ' A negative count subtracts. Sam goes 2 then 1, Mary stays at 1, so the dealer's total is
        ' 1 + 1 = 2.
        sam.AddReminders(-1)
        Assert.Equal(2, dealer.Reminders)
    End Sub

    <Fact>
    Public Sub EachNoteKeepsItsOwnTextWhenAnotherIsAddedAndDeleted()
        ' Signs in and connects as sam before any form opens. The Finally block disconnects, and
        ' the null-conditional does nothing if no client was made.
        DataModule.SignIn("sam")
        CommunicationModule.Connect(DataModule.CurrentUserId, "sam", "Sam Sales")
        Dim handler As New FormHandler
        DefaultFormHandler.RegisterHandler(handler)
        Try
            RunSta(Sub()
                       Dim f = DirectCast(handler.OpenDetailForm(Of Sale)(73), frmSale)
                       WaitFor(Function() DirectCast(f, IDetailForm).DetailItem IsNot Nothing)
                       Dim grid = DirectCast(f.Controls.Find("BelnorexGridNoteList", True).Single(), BelnorexGridNoteList)
                       ' As a reminder opened from the monitor shows it: the notes page, with the note in view.
                       f.MakeNoteVisible(124)
                       Dim gc = FindControl(Of DevExpress.XtraGrid.GridControl)(grid, "gcNote")
                       ' Editing waits until the grid is visible, its grid control is bound and
                       ' that control's Tag is Nothing.
                       WaitFor(Function() grid.Visible AndAlso gc.DataSource IsNot Nothing AndAlso gc.Tag Is Nothing)
                       Dim text = FindControl(Of DevExpress.XtraEditors.BaseEdit)(grid, "txtNote")
                       ' txtNote edits whichever note is current. The first note gets its text,
                       ' then the second note is created and gets its own text in the same editor.
                       Dim first = grid.CreateNewNote()
                       text.EditValue = "Called the client."
                       Dim second = grid.CreateNewNote(Nothing, True)
                       text.EditValue = "Met the client."
                       ' The answer is registered before DeleteNote so the confirmation box it
                       ' shows is answered Yes.
                       WhenShown(Of DevExpress.XtraEditors.XtraMessageBoxForm)(Sub(m) m.DialogResult = DialogResult.Yes)
                       Assert.True(grid.DeleteNote(second))
                       ' After the second note is deleted, each note object must still hold the
                       ' text typed while it was current.
                       Assert.Equal("Called the client.", first.Notes)
                       Assert.Equal("Met the client.", second.Notes)
                       ' Nothing here is saved, and the form is closed with IgnoreChangesOnClose
                       ' set.
                       DirectCast(f, IDetailForm).IgnoreChangesOnClose = True
                       f.Close()
                   End Sub)
        Finally
            CommunicationModule.CurrentBmsClient?.Disconnect()
        End Try
    End Sub

End Class
