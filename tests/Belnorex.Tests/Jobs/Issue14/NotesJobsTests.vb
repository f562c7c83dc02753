Imports System.Threading
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>Jobs J49-J54: notes, reminders, e-mail, distribution groups and chat, through the program's own joins.</summary>
Public Class NotesJobsTests
    Inherits DataTestBase

    Private ReadOnly Handler As New FormHandler

    Public Sub New()
        DataModule.SignIn("sam")
        CommunicationModule.Connect(DataModule.CurrentUserId, "sam", "Sam Sales")
        DefaultFormHandler.RegisterHandler(Handler)
    End Sub

    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(10)
        Do Until condition() OrElse Date.Now > until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.True(condition(), "timed out")
    End Sub

    Private Sub CloseAll()
        For Each f In Handler.OpenForms.ToList
            If TypeOf f Is IDetailForm Then DirectCast(f, IDetailForm).IgnoreChangesOnClose = True
            f.Close()
            f.Dispose()
        Next
        CommunicationModule.CurrentBmsClient.Disconnect()
    End Sub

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
                   WaitFor(Function() DirectCast(f, IDetailForm).DetailItem IsNot Nothing)
                   Dim grid = Find(Of BelnorexGridNoteList)(f)
                   WaitFor(Function() FindControl(Of Control)(grid, "gcNote").Tag Is Nothing AndAlso grid.Collection IsNot Nothing)
                   Dim n = grid.CreateNewNote()
                   n.Notes = "Called the client about the install."
                   Dim reply = grid.CreateNewNote(n)
                   reply.Notes = "Client confirmed."
                   Assert.True(f.Save())
                   Using s = DataModule.CreateSession()
                       ' The reply heads the thread; the note it answers hangs under it.
                       Dim saved = s.FindObject(Of Note)(Note.Fields.Notes = "Called the client about the install.")
                       Assert.Equal("Client confirmed.", saved.ParentNote.Notes)
                       Assert.Equal(73, saved.Sale.ID)
                       Assert.Equal("sam", saved.NoteBy.Username)
                   End Using
                   CloseAll()
               End Sub)
    End Sub

End Class
