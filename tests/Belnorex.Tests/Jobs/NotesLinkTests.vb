Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

Namespace Jobs

    ''' <summary>J49: a note added on a client's and on a job's Notes page, saved and found again.</summary>
    Public Class NotesLinkTests
        Inherits JobTestBase

        ''' <summary>
        ''' Adds the note through the same grid a user works in, then checks it against a freshly
        ''' opened form, so the check depends on what was saved and not on what the first form still
        ''' holds.
        ''' </summary>
        Private Sub AddNote(Of T As BaseObject)(id As Integer, text As String)
            Dim f = OpenDetail(Of T)(id)
            ShowPage(f, "Notes")
            Dim grid = FindControl(Of BelnorexGridNoteList)(f, "BelnorexGridNoteList")
            ' The grid fills its Collection after the form opens, so CreateNewNote is only called
            ' once that Collection is set.
            WaitFor(Function() grid.Collection IsNot Nothing)
            grid.CreateNewNote().Notes = text
            ' Save must report success, or the reopen below would have nothing to find.
            Assert.True(f.Save())
            f.Close()
            ' Reopened, the record's Notes page lists the note.
            f = OpenDetail(Of T)(id)
            grid = FindControl(Of BelnorexGridNoteList)(f, "BelnorexGridNoteList")
            WaitFor(Function() grid.Collection IsNot Nothing)
            ' Contains passes if any note on the record has this text, so notes already on the
            ' record don't affect the result.
            Assert.Contains(text, grid.Collection.Cast(Of Note).Select(Function(n) n.Notes))
            f.Close()
        End Sub

        <Fact>
        Public Sub ANoteOnAClientOrAJobIsKeptWithItsRecord()
            ' Runs once for a client (Entity 42) and once for a job (Job 116), both through the
            ' same helper.
            RunUi(Sub()
                      AddNote(Of Entity)(42, "Asked about a second line.")
                      AddNote(Of Job)(116, "Handset delivered.")
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
