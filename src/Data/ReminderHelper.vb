Imports Belnorex.Data.Objects

Namespace Data
    ''' <summary>
    ''' Every name in the returned list comes from Note.Fields, so renaming a note property changes
    ''' the list instead of leaving a stale string behind.
    ''' </summary>
    Public Module ReminderHelper
        ''' <summary>The note fields a reminder list shows.</summary>
        Public Function GetViewProperties() As List(Of String)
            Dim f = Note.Fields
            ' Dotted members such as f.NoteBy.Dealer.TradingName reach through related records.
            ' The list order is the order given here.
            Return New List(Of String) From {f.ID.PropertyName, f.CreatedOn.PropertyName, f.NoteTitle.PropertyName, f.Notes.PropertyName,
                f.OverdueDays.PropertyName, f.ReminderDue.PropertyName, f.ReminderAction.PropertyName, f.ReminderFor.Fullname.PropertyName,
                f.NoteBy.Fullname.PropertyName, f.NoteBy.Dealer.TradingName.PropertyName, f.NoteBy.Dealer.Suburb.PropertyName, f.NoteBy.Dealer.State.PropertyName}
        End Function
    End Module
End Namespace
