' Handles the note grid's toolbar, keyboard, menu and drawing events, and lays out notes as
' threads of replies. Each reply level is shown in one shared detail view cloned from gvNote. The
' child list for a master row is the note's Replies, and a custom row filter keeps each note only
' in the view whose DetailLevel equals its ThreadLevel. The meeting and notification toggle
' buttons feed that filter and the master-row emptiness test, so switching either one refreshes
' every registered view. Sending a notification, replying and deleting can be started from the
' toolbar, keyboard shortcuts or the row context menu.
Imports System.Runtime.CompilerServices
Imports DevExpress.Skins
Imports DevExpress.Utils.Drawing
Imports DevExpress.Utils.Menu
Imports DevExpress.Utils.Paint
Imports DevExpress.Utils.Svg
Imports DevExpress.Xpo
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.TableLayout
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Drawing
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraSpellChecker
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.Resources

Partial Public Class BelnorexGridNoteList
    Inherits Belnorex.xUi.BaseDetailCollectionControl

    Public Sub SendNoteNotification(Optional note As Note = Nothing)

        ' With no argument, the note is taken from the focused row of FocusedView, so context-menu
        ' callers pass their own row instead.
        If note Is Nothing Then

            If FocusedView.GetFocusedRow() Is Nothing Then Exit Sub
            note = FocusedView.GetFocusedRow()

        End If

        If note.HasErrors Then
            XtraMessageBox.Show("Please ensure note has no errors before continuing")
            Exit Sub
        End If

        ' A new note is saved before the dialog opens, so the dialog always works with a saved
        ' note; declining cancels the whole send.
        If note.IsNew Then
            If XtraMessageBox.Show("Note has not been saved, please save before sending a notification, do you want to save now?", "Save Note", MessageBoxButtons.YesNo) = vbYes Then
                note.Save(True, False, False)
            Else
                Exit Sub
            End If
        End If

        Using frm As New frmNoteNotifyUser(note, Nothing, Nothing, Nothing)

            frm.ShowDialog()

            ' The dialog may change the note, so the focused row is repainted once the dialog has
            ' closed.
            If FocusedView IsNot Nothing Then
                FocusedView.RefreshRow(FocusedView.FocusedRowHandle)
            End If

        End Using

    End Sub


    Public Sub SpellCheckerEnabled(Enabled As Boolean)

        ' Turning the checker off falls back to OnDemand rather than stopping it.
        Me.SpellChecker1.SpellCheckMode = If(Enabled, SpellCheckMode.AsYouType, SpellCheckMode.OnDemand)

        ' When focus is inside an editor's inner mask box, its owner editor is checked at once, so
        ' existing text is marked without waiting for the next keystroke.
        If Enabled AndAlso TypeOf ActiveControl Is TextBoxMaskBox Then
            Me.SpellChecker1.Check(CType(ActiveControl, TextBoxMaskBox).OwnerEdit)
        End If

    End Sub

    Protected Overrides Sub OnDatasourceChanged()

        MyBase.OnDatasourceChanged()

        ' The base handler runs first so the new data is bound before a pending note is brought
        ' into view.
        If NoteToMakeVisible IsNot Nothing Then
            MakeNoteVisible(NoteToMakeVisible)
        End If

    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem1.ItemClick

        CreateNewNote(Nothing, False)

    End Sub

    Private Sub BarButtonItem2_ItemClick(sender As Object, e As ItemClickEventArgs) Handles BarButtonItem2.ItemClick

        ' Differs from BarButtonItem1 only in passing True as the second argument of
        ' CreateNewNote.
        ReportTrace()
        CreateNewNote(Nothing, True)

    End Sub

    Private Sub BarEditItem1_EditValueChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnShowMeeting_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnShowMeeting.CheckedChanged

        ReportTrace()

        ' The toggle is read by gvNote_CustomRowFilter, so refreshing reruns that filter; each
        ' detail view in gcNote.Views filters its own rows and is refreshed as well.
        gvNote.RefreshData()

        For Each gv As GridView In gcNote.Views
            gv.RefreshData()
        Next

    End Sub

    Private Sub btnShowNotifications_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles btnShowNotifications.CheckedChanged

        ReportTrace()

        gvNote.RefreshData()

        ' Same refresh as the meeting toggle, because the notifications toggle drives both the row
        ' filter and gvNote_MasterRowEmpty.
        For Each gv As GridView In gcNote.Views
            gv.RefreshData()
        Next

    End Sub

    Private Sub ButtonEdit1_ButtonClick(sender As Object, e As ButtonPressedEventArgs)

        SendNoteNotification()

    End Sub

    Private Sub DeleteRow_ItemClick(sender As Object, e As EventArgs)

        Dim mnu = TryCast(sender, DXMenuItem)

        If mnu Is Nothing Then Exit Sub

        ' The Tag is set to the row's note in gvNote_PopupMenuShowing; an item without a Tag does
        ' nothing.
        If mnu.Tag IsNot Nothing Then
            Dim note = CType(mnu.Tag, Note)

            DeleteNote(note)

        End If

    End Sub

    Private Sub BelnorexAllMasterRows(view As GridView)

        ReportTrace()

        If view Is Nothing Then Exit Sub

        ' Row handles are walked from 0 upward until the first invalid handle, and each master
        ' row's first detail view is handled recursively, so the whole visible tree is covered.
        Dim Index As Integer
        While view.IsValidRowHandle(Index)
            If view.IsMasterRow(Index) Then
                view.BelnorexMasterRow(Index)
                BelnorexAllMasterRows(CType(view.GetDetailView(Index, 0), GridView))
            End If
            Index += 1
        End While

    End Sub

    Private Sub BelnorexGridNoteList_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ReportTrace()

        ' Shift+Enter adds a note, Ctrl+E sends a notification for the focused note, and Ctrl+R
        ' replies and moves focus to txtNote.
        If e.KeyCode = Keys.Enter AndAlso Control.ModifierKeys.Is(Keys.Shift) Then
            CreateNewNote(Nothing, False)
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.E AndAlso Control.ModifierKeys.Is(Keys.Control) Then
            SendNoteNotification()
            e.Handled = True
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.R AndAlso Control.ModifierKeys.Is(Keys.Control) Then
            ' A reply to a reply is attached to that reply's parent instead, so a new reply never
            ' sits under a note that already has a parent.
            CreateNewNote(If(CurrentBoundNote.ParentNote Is Nothing, CurrentBoundNote, CurrentBoundNote.ParentNote), False)
            ActiveControl = Me.txtNote
        End If

    End Sub

    Private Sub gcNote_FocusedViewChanged(sender As Object, e As ViewFocusEventArgs) Handles gcNote.FocusedViewChanged

        ReportTrace()
        ShowNoteDetails()

    End Sub

    Private Sub gcNote_PaintEx(sender As Object, e As PaintExEventArgs)

        If (DesignMode = False) Then

            ' The separator uses the skin's header colour, so it follows the active look and feel.
            Dim backc As Color = GridSkins.GetSkin(LookAndFeel.ActiveLookAndFeel).TranslateColor(GridSkins.GetSkin(LookAndFeel.ActiveLookAndFeel)(GridSkins.SkinHeader).Color.BackColor)
            Dim vi = TryCast(gvNote.GetViewInfo(), GridViewInfo)
            If vi IsNot Nothing Then
                ' Starting at TopRowIndex skips scrolled-off rows, and the loop stops at the first
                ' row that has no layout info.
                For i As Integer = gvNote.TopRowIndex To gvNote.RowCount - 1
                    Dim ri As GridRowInfo = vi.GetGridRowInfo(gvNote.GetVisibleRowHandle(i))
                    If (ri Is Nothing) Then Exit For
                    ' The line sits under the row's preview. For example, a row whose bounds end
                    ' at y=40 with an 18-pixel preview gets a 2-pixel band at y=58, drawn only if
                    ' y is still inside the rows area.
                    Dim y As Integer = ri.Bounds.Bottom + vi.CalcRowPreviewHeight(ri.RowHandle)
                    If Not ((y > vi.ViewRects.Rows.Bottom) Or (y < vi.ViewRects.Rows.Top)) Then
                        e.Cache.FillRectangle(e.Cache.GetSolidBrush(backc), New Rectangle(ri.Bounds.X, y, vi.ViewRects.ColumnTotalWidth + vi.ViewRects.MinIndicatorWidth, 2))
                    End If
                Next
            End If

        End If

    End Sub

    Private Sub gcNote_ViewRegistered(sender As Object, e As ViewOperationEventArgs) Handles gcNote.ViewRegistered

        ' Detail views are registered and removed as rows expand and collapse, so each clone gets
        ' the same custom drawing as gvNote, and the handlers are detached again in ViewRemoved.
        If (e.View.IsDetailView) Then
            AddHandler CType(e.View, GridView).CustomDrawRowIndicator, AddressOf gvNote_CustomDrawRowIndicator
            AddHandler CType(e.View, GridView).CustomDrawCell, AddressOf gvNote_CustomDrawCell
        End If

    End Sub

    Private Sub gcNote_ViewRemoved(sender As Object, e As ViewOperationEventArgs) Handles gcNote.ViewRemoved

        If (e.View.IsDetailView) Then
            RemoveHandler CType(e.View, GridView).CustomDrawRowIndicator, AddressOf gvNote_CustomDrawRowIndicator
            RemoveHandler CType(e.View, GridView).CustomDrawCell, AddressOf gvNote_CustomDrawCell
        End If

    End Sub

    Private Function GetViewForNote(note As Note) As GridView

        gvNote.RefreshData()

        ' gvNote is refreshed even when the note is Nothing, so callers always get current rows.
        If note Is Nothing Then Return Nothing

        If note.ThreadLevel = 0 Then
            Return gvNote
        End If

        ' Ancestors are keyed by ThreadLevel, so each note in the chain needs a distinct level or
        ' Add throws.
        Dim NoteDic As New Dictionary(Of Integer, Note)

        Dim pNote = note

        Do

            NoteDic.Add(pNote.ThreadLevel, pNote)

            pNote = pNote.ParentNote

        Loop Until pNote Is Nothing

        Dim view = gvNote

        Dim level = 0

        ' Walks down from the top level. For a note at ThreadLevel 2, the root (level 0) is found
        ' in gvNote and its detail view is opened at level 1; the parent is then found there and
        ' its detail view at level 2 ends the loop.
        Do

            Dim handle = view.GetRowHandle(CType(view.DataSource, XPBaseCollection).BaseIndexOf(NoteDic(level)))

            view.RefreshRow(handle)

            view.BelnorexMasterRow(handle)

            Dim gvd = CType(view.GetDetailView(handle, 0), GridView)

            ' If a row has no detail view, the deepest view reached so far is returned instead of
            ' the note's own view.
            If gvd Is Nothing Then Return view

            level += 1

            view = gvd

        Loop While view.DetailLevel <> note.ThreadLevel

        Return view

    End Function

    Private Sub gvNote_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles gvNote.CustomDrawCell

        If e.Column.FieldName Is colState.FieldName Then

            Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
            Dim Note = TryCast(gv.GetRow(e.RowHandle), Note)

            If Note Is Nothing Then Exit Sub

            Dim gci As GridCellInfo = TryCast(e.Cell, GridCellInfo)

            Dim CellRect As Rectangle = gci.CellValueRect

            ' Default drawing is suppressed, so the background, icon and belnorex button below are
            ' all this handler's job.
            e.Handled = True

            Dim AppliedColor As Boolean = False

            ' Management-only is tested first, so it wins over internal-only when both are set.
            If Note.InternalManagementOnly Then
                e.Appearance.BackColor = ManagementNoteColor
                AppliedColor = True
            ElseIf Note.InternalOnly Then
                e.Appearance.BackColor = InternalNoteColor
                AppliedColor = True
            End If

            If AppliedColor Then
                e.Appearance.FillRectangle(e.Cache, New Rectangle(CellRect.X, CellRect.Y, CellRect.Width, CellRect.Height))
            End If

            ' Icon precedence: meeting, then notification, then reply (has a parent), and
            ' otherwise a plain note.
            If Note.Category = Note.NoteCategoryEnum.Meeting Then

                ' The 16×16 icon is centred in the cell; with X=100 and width 41, (41-16)/2 = 12.5
                ' is rounded to even by the Integer conversion, giving X=112.
                e.Cache.DrawImage(CalendarSvg.ToImage(16), New Rectangle(CType(CellRect.X + (CellRect.Width - 16) / 2, Integer), CType(CellRect.Y + (CellRect.Height - 16) / 2, Integer), 16, 16))

            ElseIf Note.Category = Note.NoteCategoryEnum.NoteNotification Then

                e.Cache.DrawImage(NoteSendSvg.ToImage(16), New Rectangle(CType(CellRect.X + (CellRect.Width - 16) / 2, Integer), CType(CellRect.Y + (CellRect.Height - 16) / 2, Integer), 16, 16))

            ElseIf Note.ParentNote IsNot Nothing Then

                e.Cache.DrawImage(Images.ReplySvg.ToImage(16), New Rectangle(CType(CellRect.X + (CellRect.Width - 16) / 2, Integer), CType(CellRect.Y + (CellRect.Height - 16) / 2, Integer), 16, 16))

            Else

                e.Cache.DrawImage(NoteSvg.ToImage(16), New Rectangle(CType(CellRect.X + (CellRect.Width - 16) / 2, Integer), CType(CellRect.Y + (CellRect.Height - 16) / 2, Integer), 16, 16))

            End If

            ' The belnorex button sits in this cell, so it has to be redrawn here because default
            ' drawing was suppressed above.
            Dim detailButtonPainter = gci.RowInfo.ViewInfo.Painter.ElementsPainter.DetailButton

            ' The button is drawn only when the cell has room for it and the row has children,
            ' using the row's current expanded state.
            If Not gci.CellButtonRect.IsEmpty AndAlso Not gci.RowInfo.IsMasterRowEmpty Then

                ObjectPainter.DrawObject(e.Cache, detailButtonPainter, New DetailButtonObjectInfoArgs(gci.CellButtonRect, gv.GetMasterRowExpanded(gci.RowHandle), Not gci.RowInfo.IsMasterRowEmpty))

            End If


        End If

    End Sub

    Private Sub gvNote_CustomDrawRowIndicator(sender As Object, e As RowIndicatorCustomDrawEventArgs) Handles gvNote.CustomDrawRowIndicator

        ReportTrace()

    End Sub

    Private Sub gvNote_CustomDrawRowPreview(sender As Object, e As RowObjectCustomDrawEventArgs) Handles gvNote.CustomDrawRowPreview

        Dim view As GridView = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        ' Only the focused row's preview is recoloured to match the row itself, using
        ' hide-selection colours when another view has focus.
        If e.RowHandle = view.FocusedRowHandle Then

            If view.IsFocusedView Then

                e.Appearance.ForeColor = view.PaintAppearance.FocusedRow.ForeColor
                e.Appearance.BackColor = view.PaintAppearance.FocusedRow.BackColor

            Else

                e.Appearance.ForeColor = view.PaintAppearance.HideSelectionRow.ForeColor
                e.Appearance.BackColor = view.PaintAppearance.HideSelectionRow.BackColor

            End If

        End If

    End Sub

    Private Sub gvNote_CustomRowCellEdit(sender As Object, e As CustomRowCellEditEventArgs) Handles gvNote.CustomRowCellEdit

        ReportTrace()

        Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = sender
        If e.Column Is colDone Then

            Dim Note As Note = TryCast(gv.GetRow(e.RowHandle), Note)

            ' The rtxtDone editor is used only for notes with no ReminderFor; other rows keep the
            ' column's default editor.
            If Note IsNot Nothing AndAlso Note.ReminderFor Is Nothing Then

                e.RepositoryItem = rtxtDone

            End If
        End If

    End Sub

    Private Sub gvNote_CustomRowFilter(sender As Object, e As RowFilterEventArgs) Handles gvNote.CustomRowFilter

        ReportTrace()

        Dim gv = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)

        If gv Is Nothing Then Exit Sub

        Dim Note As Note = TryCast(CType(gv.DataSource, XPBaseCollection).Cast(Of Object).ElementAtOrDefault(e.ListSourceRow), Note)

        If Note Is Nothing Then Exit Sub

        ' A note is only shown in the view whose DetailLevel matches its ThreadLevel. When it does
        ' not match, Handled is set and the row stays hidden; when it matches, Handled stays False
        ' so the grid's normal filter still applies.
        e.Visible = gv.DetailLevel = Note.ThreadLevel
        e.Handled = Not e.Visible

        If e.Visible Then

            ' Meetings and notifications are hidden as well whenever their toolbar toggle is
            ' unchecked.
            If Note.Category = Note.NoteCategoryEnum.Meeting And Not btnShowMeeting.Checked Then
                e.Visible = False
                e.Handled = True
            End If

            If Note.Category = Note.NoteCategoryEnum.NoteNotification And Not btnShowNotifications.Checked Then
                e.Visible = False
                e.Handled = True
            End If

        End If

    End Sub

    Private Sub gvNote_CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs) Handles gvNote.CustomUnboundColumnData

    End Sub

    Private Sub gvNote_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles gvNote.FocusedRowChanged

        ShowNoteDetails()

    End Sub

    Private Sub gvNote_KeyDown(sender As Object, e As KeyEventArgs) Handles gvNote.KeyDown

    End Sub

    Private Sub gvNote_MasterRowEmpty(sender As Object, e As MasterRowEmptyEventArgs) Handles gvNote.MasterRowEmpty

        ReportTrace()

        Dim gv = TryCast(sender, GridView)

        If gv Is Nothing Then Exit Sub

        Dim note As Note = TryCast(gv.GetRow(e.RowHandle), Note)

        If note Is Nothing Then Exit Sub

        Dim replycount = note.ReplyCount
        Dim notificationCount = note.NotificationCount

        ' Which count decides emptiness depends on the notifications toggle, so belnorex buttons
        ' change when it is switched.
        e.IsEmpty = If(btnShowNotifications.Checked, note.Replies.Count = 0, note.ReplyCount = 0)


    End Sub

    Private Sub gvNote_MasterRowGetChildList(sender As Object, e As MasterRowGetChildListEventArgs) Handles gvNote.MasterRowGetChildList

        ReportTrace()

        Dim gv = TryCast(sender, GridView)

        If gv Is Nothing Then Exit Sub

        Dim note As Note = TryCast(gv.GetRow(e.RowHandle), Note)

        If note Is Nothing Then Exit Sub

        ' Together with a relation count of 1 and the name "Replies", this makes Replies the only
        ' detail, reached as relation index 0.
        e.ChildList = note.Replies

    End Sub

    Private Sub gvNote_MasterRowGetLevelDefaultView(sender As Object, e As MasterRowGetLevelDefaultViewEventArgs) Handles gvNote.MasterRowGetLevelDefaultView

        ReportTrace()

        ' Only one reply view is ever created, and it is reused as the pattern for every detail
        ' level.
        If gvReply Is Nothing Then

            ' SynchronizeClones lets later setting changes on gvNote reach the cloned detail
            ' views.
            gvNote.SynchronizeClones = True

            ' Assign copies gvNote's layout into the clone, after which indicator and headers are
            ' hidden so replies read as part of the parent row.
            gvReply = New GridView(gcNote)

            gvReply.Assign(gvNote, True)

            gvReply.OptionsView.ShowIndicator = False
            gvReply.OptionsView.ShowColumnHeaders = False

            AddHandler gvReply.FocusedRowChanged, AddressOf gvNote_FocusedRowChanged
            AddHandler gvReply.CustomDrawRowIndicator, AddressOf gvNote_CustomDrawRowIndicator
            AddHandler gvReply.CustomDrawCell, AddressOf gvNote_CustomDrawCell

        End If

        e.DefaultView = gvReply

    End Sub

    Private Sub gvNote_MasterRowGetRelationCount(sender As Object, e As MasterRowGetRelationCountEventArgs) Handles gvNote.MasterRowGetRelationCount

        ReportTrace()

        e.RelationCount = 1

    End Sub

    Private Sub gvNote_MasterRowGetRelationName(sender As Object, e As MasterRowGetRelationNameEventArgs) Handles gvNote.MasterRowGetRelationName

        e.RelationName = "Replies"

    End Sub

    Private Sub gvNote_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles gvNote.PopupMenuShowing

        Dim view = CType(e.HitInfo.View, GridView)

        ' Only real data rows get the extra items; the new-item row and the auto-filter row are
        ' excluded.
        If e.MenuType = GridMenuType.Row AndAlso e.HitInfo.InRow AndAlso view.IsDataRow(e.HitInfo.RowHandle) AndAlso e.HitInfo.RowHandle <> GridControl.NewItemRowHandle AndAlso e.HitInfo.RowHandle <> GridControl.AutoFilterRowHandle Then

            Dim note As Note = TryCast(view.GetRow(e.HitInfo.RowHandle), Note)

            ' Notification notes get no Send or Reply items.
            If note.Category <> Note.NoteCategoryEnum.NoteNotification Then
                ' Items.Add returns the new item's index, which is used to fetch the item back;
                ' the lambda keeps the clicked row's note.
                Dim a = CType(e.Menu, DXSubMenuItem).Items(CType(e.Menu, DXSubMenuItem).Items.Add(New DXMenuItem("Send Note Notification", Sub(sender1, e1) SendNoteNotification(note))))
                a.ImageOptions.SvgImage = Images.NoteSendSvg
                a.BeginGroup = True

                Dim b = CType(e.Menu, DXSubMenuItem).Items(CType(e.Menu, DXSubMenuItem).Items.Add(New DXMenuItem("Reply", Sub(sender1, e1) CreateNewNote(note, False))))
                b.ImageOptions.SvgImage = Images.ReplySvg
                b.BeginGroup = True
            End If

            If CanDelete(note) Then

                ' The note travels in Tag to DeleteRow_ItemClick.
                Dim c = CType(e.Menu, DXSubMenuItem).Items(CType(e.Menu, DXSubMenuItem).Items.Add(New DXMenuItem("Delete", AddressOf DeleteRow_ItemClick)))
                c.ImageOptions.SvgImage = Images.RemoveSvg
                c.Tag = note
                c.BeginGroup = True

            End If

        End If

    End Sub

    Private Sub gvNote_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles gvNote.RowCellStyle

        Dim view As GridView = CType(sender, GridView)

        ' Only data rows are styled: reminder columns get the strikeout, the state column the colours.
        If view.IsDataRow(e.RowHandle) = False Then Exit Sub

        Dim Note As Note = TryCast(view.GetRow(e.RowHandle), Note)

        If Note Is Nothing Then Exit Sub

        If Note.ReminderDone AndAlso (e.Column Is colReminderNote Or e.Column Is colReminderDue Or e.Column Is colReminderFor) Then
            e.Appearance.FontStyleDelta = e.Appearance.FontStyleDelta Or FontStyle.Strikeout
        End If

        ' The comparison reads as (FieldName equals colState's) = False, so every column except
        ' the state column leaves here.
        If e.Column.FieldName = colState.FieldName = False Then Exit Sub

        If Note.InternalOnly Then
            e.Appearance.ForeColor = Color.FromArgb(255, 255, 255)
            e.Appearance.FontStyleDelta = FontStyle.Bold
            e.Appearance.BackColor = InternalNoteColor
        End If

        ' Applied after the internal-only colours, so management-only wins when both flags are
        ' set.
        If Note.InternalManagementOnly Then
            e.Appearance.ForeColor = Color.FromArgb(255, 255, 255)
            e.Appearance.FontStyleDelta = FontStyle.Bold
            e.Appearance.BackColor = ManagementNoteColor
        End If

        ' Notification styling comes last and overrides both colour sets, but any bold set above
        ' stays.
        If Note.Category = Note.NoteCategoryEnum.NoteNotification Then
            e.Appearance.ForeColor = Color.Black
            e.Appearance.BackColor = Resources.Colors.[General].Lighter(30)
        End If

    End Sub

    Private Sub gvNotifications_CustomRowFilter(sender As Object, e As RowFilterEventArgs) Handles gvNotifications.CustomRowFilter

        ' The note is fetched by list index from the notifications collection, and anything that
        ' is not a notification is hidden.
        Dim note As Note = CType(gcNotifications.DataSource, XPCollection(Of Note)).Object(e.ListSourceRow)

        If note.Category <> Note.NoteCategoryEnum.NoteNotification Then
            e.Visible = False
            e.Handled = True
        End If

    End Sub

    Private Sub HandleKeyDownEvents(ctrl As Control)

        ' Attaches the shortcut handler to every nested control, so the shortcuts work wherever
        ' focus is; calling this twice would attach the handler twice.
        For Each c As Control In ctrl.Controls
            AddHandler c.KeyDown, AddressOf BelnorexGridNoteList_KeyDown
            HandleKeyDownEvents(c)
        Next

    End Sub

    Private Sub lstNotifications_CustomizeItem(sender As Object, e As CustomizeTemplatedItemEventArgs)

        ' The template element is looked up by the creator's display-name property path, and its
        ' text is Nothing when a notification has no creator.
        Dim elem As TemplatedItemElement = e.TemplatedItem.Elements(NoteNotification.Fields.CreatedBy.DisplayName.PropertyName)

        If elem IsNot Nothing Then
            elem.Text = CType(e.DataItem, NoteNotification).CreatedBy?.DisplayName
        End If

    End Sub

    Private Sub lstNotifications_MouseUp(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub pnlNotificationDetail_Hiding(sender As Object, e As DevExpress.Utils.FlyoutPanelEventArgs) Handles pnlNotificationDetail.Hiding

    End Sub


    Private Sub rbtnReply_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles rbtnReply.ButtonClick

        ReportTrace()

        Dim View As GridView = TryCast(gcNote.FocusedView, GridView)

        If View IsNot Nothing Then

            Dim note As Note = TryCast(View.GetFocusedRow, Note)

            If note IsNot Nothing Then
                ' Uses the same parent rule as Ctrl+R, so the reply attaches to the thread's
                ' parent note.
                note = CreateNewNote(If(note.ParentNote Is Nothing, note, note.ParentNote), False)
            End If

        End If

    End Sub

    Private Sub ReportTrace(<CallerMemberName> Optional Method As String = "NA", <CallerLineNumber> Optional Line As Integer = 0)

        ' The caller's member name and line number are filled in at each call site, and the line
        ' is written only when the trace switch is at Verbose.
        Trace.WriteLineIf(BelnorexModule.TraceSwitch.TraceVerbose, $"{Method} : {Line.ToString}")

    End Sub

End Class
