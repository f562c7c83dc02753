Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects

Namespace xUi
    Partial Class BelnorexGridNoteMonitor

        ''' <summary>The Transfer button moves the selected reminders (or the focused one) to the user chosen.</summary>
        Private Sub luUser_ButtonClick(sender As Object, e As ButtonPressedEventArgs)
            ' Only the editor's button at index 1 acts; clicks on its other buttons return at
            ' once.
            If e.Button.Index <> 1 Then Return
            ' The user comes from the editor raising the event, or from mnuTransferCallback when
            ' the sender is not a BaseEdit or holds no value.
            Dim userId = If(TryCast(sender, BaseEdit)?.EditValue, mnuTransferCallback.EditValue)
            If userId Is Nothing OrElse Session Is Nothing Then
                XtraMessageBox.Show("Select the user to transfer the reminders to", "Transfer Reminders")
                Return
            End If
            Dim view = TryCast(gcReminder.FocusedView, GridView)
            If view Is Nothing Then Return
            ' Selected rows count only if they are data rows, so group rows are skipped; with no
            ' such selection the focused data row is used.
            Dim rowHandles = view.GetSelectedRows.Where(Function(h) view.IsDataRow(h)).ToList
            If rowHandles.Count = 0 AndAlso view.IsDataRow(view.FocusedRowHandle) Then rowHandles.Add(view.FocusedRowHandle)
            If rowHandles.Count = 0 Then Return
            ' Looked up once, so every moved reminder gets the same User object of this session.
            Dim toUser = Session.GetObjectByKey(Of User)(userId)
            prgTransfer.Visibility = BarItemVisibility.Always
            For i = 0 To rowHandles.Count - 1
                Dim row = TryCast(view.GetRow(rowHandles(i)), ViewRecord)
                ' A row whose note can't be found in the session is skipped but still counts
                ' toward the progress.
                Dim reminderNote = If(row Is Nothing, Nothing, Session.GetObjectByKey(Of Note)(row(Note.Fields.ID.PropertyName)))
                If reminderNote IsNot Nothing Then reminderNote.ReminderFor = toUser
                ' Progress in percent: with 4 rows it shows 25 after the first and 100 after the
                ' last.
                prgTransfer.EditValue = CInt((i + 1) * 100 / rowHandles.Count)
            Next
            ' All reassignments are committed together after the loop, then the grid is reloaded
            ' to show the new owners.
            Session.CommitChanges()
            prgTransfer.Visibility = BarItemVisibility.Never
            LoadData()
        End Sub

        ''' <summary>A reminder row offers Open (the record it belongs to) and Mark Done.</summary>
        Private Sub grdvNoteSimple_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
            Dim view = TryCast(sender, GridView)
            ' The view is the one raising the event, so this works for whichever grid view was
            ' right-clicked, and only on its data rows.
            If view Is Nothing OrElse e.MenuType <> GridMenuType.Row OrElse Not e.HitInfo.InRow OrElse Not view.IsDataRow(e.HitInfo.RowHandle) Then Return
            Dim row = TryCast(view.GetRow(e.HitInfo.RowHandle), ViewRecord)
            If row Is Nothing Then Return
            ' The lambda captures the clicked row, so the item acts on that row even if focus
            ' moves before the click.
            e.Menu.Items.Add(New DXMenuItem("Open", Sub(o, a) ReminderUiHelper.OpenReminder(DefaultFormHandler.Handler, row, Me)))
            e.Menu.Items.Add(New DXMenuItem("Mark Done", Sub(o, a)
                                                              ' When Session is Nothing the note is Nothing and
                                                              ' Mark Done does nothing.
                                                              Dim reminderNote = Session?.GetObjectByKey(Of Note)(row(Note.Fields.ID.PropertyName))
                                                              If reminderNote Is Nothing Then Return
                                                              reminderNote.ReminderDone = True
                                                              Session.CommitChanges()
                                                              LoadData()
                                                          End Sub) With {.BeginGroup = True})
        End Sub

    End Class
End Namespace
