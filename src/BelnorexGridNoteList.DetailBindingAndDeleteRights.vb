Imports DevExpress.XtraEditors
Imports Belnorex.Data
Imports Belnorex.Data.Objects

Partial Class BelnorexGridNoteList

    ''' <summary>
    ''' Shows a note in the detail editors (text, reminder, done, internal flags, who and when) and
    ''' makes it the note the header buttons act on; Nothing clears them. Only the author's own
    ''' notes (and new ones) can be edited there, and nothing while the list is read-only.
    ''' </summary>
    Private Sub BindNoteDetails(note As Note)
        CurrentBoundNote = note
        Dim editors As BaseEdit() = {txtNote, txtReminderNote, dteReminderDue, chkDone, luReminderFor, chkInternal, chkInternalManagement, txtNoteDate, txtNoteBy}
        For Each editor In editors
            editor.DataBindings.Clear()
            editor.EditValue = Nothing
        Next
        If note Is Nothing Then Return
        ' The reminder's user is picked from the users, as on a new note.
        If luReminderFor.Properties.DataSource Is Nothing Then SetupLookupEdit(Of User)(luReminderFor, Nothing, False, True)
        BindDetail(txtNote, NameOf(note.Notes))
        BindDetail(txtReminderNote, NameOf(note.ReminderAction))
        BindDetail(dteReminderDue, NameOf(note.ReminderDue))
        BindDetail(chkDone, NameOf(note.ReminderDone))
        BindDetail(luReminderFor, NameOf(note.ReminderFor) & "!Key")
        BindDetail(chkInternal, NameOf(note.InternalOnly))
        BindDetail(chkInternalManagement, NameOf(note.InternalManagementOnly))
        txtNoteDate.EditValue = note.CreatedOn
        txtNoteBy.EditValue = note.NoteBy?.Fullname
        Dim canEdit = Not IsReadOnly AndAlso (note.IsNew OrElse If(note.NoteBy?.ID, 0) = Session?.UserId)
        For Each editor In editors
            editor.Properties.ReadOnly = Not canEdit OrElse editor Is txtNoteDate OrElse editor Is txtNoteBy
        Next
        ' Whoever a reminder is for may tick it done.
        If Not IsReadOnly AndAlso If(note.ReminderFor?.ID, 0) = Session?.UserId Then chkDone.Properties.ReadOnly = False
    End Sub

    Private Sub BindDetail(editor As BaseEdit, member As String)
        editor.DataBindings.Add(New Binding("EditValue", CurrentBoundNote, member, True, DataSourceUpdateMode.OnPropertyChanged))
    End Sub

    ''' <summary>A note can be deleted by its author, by users allowed to delete notes, or while still new; never when read-only.</summary>
    Private Function CanDelete(note As Note) As Boolean
        If note Is Nothing OrElse IsReadOnly Then Return False
        If note.IsNew OrElse If(note.NoteBy?.ID, 0) = Session?.UserId Then Return True
        Dim access = CollectionAccess
        Return access IsNot Nothing AndAlso access.Delete.Allowed
    End Function

End Class
