' Shows a user's note reminders in a grid that can switch between a full view and a simple view.
' The reminders are loaded into an XPView on a worker thread. The filter comes from the user
' picked in the entity tree and an end-of-day cut-off date. Both workers lock the shared session.
' A counter drops loads that finish out of order. A separate count, for the session's own user, is
' sent out through ReminderCountChanged. Cell handlers add link-type icons, colour overdue ages
' and build tooltips from the ViewRecord fields of each row.
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Communication
Imports DevExpress.Xpo
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports Belnorex.xUtils
Imports System.Linq
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports DevExpress.XtraEditors.Repository
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraEditors.Controls
Imports Belnorex.Extensions
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars

Namespace xUi
Public Class BelnorexGridNoteMonitor

    Inherits BaseControl

    ''' <summary>
    ''' Created in the constructor only when a communication client exists; otherwise it stays
    ''' Nothing and LoadCallbacks returns without loading.
    ''' </summary>
    Private ISession As IBelnorexSession
    Private IsLoaded As Boolean = False
    ''' <summary>
    ''' Holds Date's default (year 1) until a date is picked; RefreshMyReminderCount treats any year
    ''' up to 1980 as unset.
    ''' </summary>
    Private ReminderUntil As Date

    Private fReminderView As XPView
    Public Event ReminderCountChanged(ByVal newCount As Integer)

    ''' <summary>
    ''' The old view is read first and disposed only after the grid is bound to the new one, so the
    ''' grid is never left pointing at a disposed view.
    ''' </summary>
    Public Property ReminderDataView As XPView
        Get
            Return fReminderView
        End Get
        Set(value As XPView)
            Dim oldValue As XPView = ReminderDataView
            fReminderView = value
            gcReminder.DataSource = ReminderDataView
            oldValue?.Dispose()
        End Set
    End Property


    ''' <summary>
    ''' Stays -1 until a user item is selected in the tree, and that value goes into the load
    ''' criteria as is.
    ''' </summary>
    Private _userID As Integer = -1
    Public Property UserID As Integer
        Get
            Return _userID
        End Get
        Set(value As Integer)
            _userID = value
        End Set
    End Property

    Public ReadOnly Property Session As IBelnorexSession
        Get
            Return Me.ISession
        End Get
    End Property

    Private _showUserManager As Boolean
    Public ReadOnly Property ShowUserManager As Boolean
        Get
            Return _showUserManager
        End Get
    End Property

    Private Property TransferVisible As Boolean
        Get
            Return Me.mnuTransferCallback.Visibility = BarItemVisibility.Always
        End Get

        Set
            Me.mnuTransferCallback.Visibility = If(Value, BarItemVisibility.Always, BarItemVisibility.Never)
        End Set
    End Property

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        LoadData()
    End Sub

    ''' <summary>
    ''' Setting IsLoaded before starting the load stops the Load handler from starting a second
    ''' load. The Task is not awaited, so the caller returns at once.
    ''' </summary>
    Public Sub LoadData()
        IsLoaded = True
        LoadCallbacks.DoNotAwait
    End Sub

    Private ReadOnly Property ReminderView As ColumnView
        Get
            Return TryCast(Me.gcReminder.FocusedView, ColumnView)
        End Get
    End Property

    ''' <summary>
    ''' The picked day is stretched to its last second so reminders due any time that day are
    ''' included, e.g. 5 March becomes 5 March 23:59:59. This refreshes the count and the tree, but
    ''' not the grid rows.
    ''' </summary>
    Private Sub BarEditItem1_EditValueChanged(sender As Object, e As System.EventArgs) Handles BarEditItem1.EditValueChanged
        Dim d As Date = Me.BarEditItem1.EditValue
        ReminderUntil = New Date(d.Year, d.Month, d.Day, 23, 59, 59)
        Me.TreeListEntity1.ShowRemindersUpUntil = ReminderUntil
        RefreshMyReminderCount.DoNotAwait
    End Sub

    ''' <summary>
    ''' The images must be added in this order, because CustomRowCellEdit picks them by position: 0
    ''' Client, 1 Dealer, 2 Sale, 3 Service, 4 User, 5 Supplier, 6 Project, 7 Task.
    ''' </summary>
    Private Sub GridCallbackManager_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        For Each c As GridColumn In CallbackGridView.Columns
            c.OptionsColumn.AllowFocus = False
        Next
        Me.SetupLookupEdit(Of User)(Me.luUser, Nothing, False, False)
        Me.colCreatedOn.Bind(Note.Fields.CreatedOn, BindType.Normal)
        Me.colAge.Bind(Note.Fields.OverdueDays, BindType.Normal)
        Me.colFile.Bind(Note.Fields.NoteTitle, BindType.Normal)
        Me.colDealer.Bind(Note.Fields.NoteBy.Dealer.TradingName, BindType.Normal)
        Me.colReminderDue.Bind(Note.Fields.ReminderDue, BindType.Normal)
        Me.colReminderFor.Bind(Note.Fields.ReminderFor.Fullname, BindType.Normal)
        Me.colReminderNote.Bind(Note.Fields.ReminderAction, BindType.Normal)
        Me.colNoteBy.Bind(Note.Fields.NoteBy.Fullname, BindType.Normal)
        With Me.ImageCollection1
            .AddImage(Belnorex.Resources.Images.Client16)
            .AddImage(Belnorex.Resources.Images.Dealer16)
            .AddImage(Belnorex.Resources.Images.SaleSvg.ToImage(16))
            .AddImage(Belnorex.Resources.Images.Service16)
            .AddImage(Belnorex.Resources.Images.User16)
            .AddImage(Belnorex.Resources.Images.Supplier16)
            .AddImage(Belnorex.Resources.Images.Project16)
            .AddImage(Belnorex.Resources.Images.Task16)
        End With
        If Not Me.IsLoaded Then
            Me.LoadData()
        End If
    End Sub

    Public Overrides Property BackColor As Color
        Get
            Return CallbackGridView.Appearance.Empty.BackColor
        End Get
        Set(value As Color)
            CallbackGridView.Appearance.Empty.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Button 0 opens the focused reminder. Button 1 builds an HTML super tooltip from the focused
    ''' row and shows it at the button's location, turned into screen coordinates through the grid.
    ''' </summary>
    Private Sub RepositoryItemButtonEdit1_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles LayoutOpenReminderButton.ButtonClick
        If e.Button.Index = 0 Then
            If CallbackGridView.IsValidRowHandle(CallbackGridView.FocusedRowHandle) AndAlso Not CallbackGridView.GetRow(CallbackGridView.FocusedRowHandle) Is Nothing Then
                Dim ndr = TryCast(CallbackGridView.GetFocusedRow, ViewRecord)
                ReminderUiHelper.OpenReminder(DefaultFormHandler.Handler, ndr, Me)
            End If
        ElseIf e.Button.Index = 1 Then
            Dim ndr = TryCast(CallbackGridView.GetFocusedRow, ViewRecord)

            Dim ts As New DevExpress.Utils.SuperToolTip
            Dim title As New DevExpress.Utils.ToolTipTitleItem
            Dim delimit As New DevExpress.Utils.ToolTipSeparatorItem
            Dim body As New DevExpress.Utils.ToolTipItem

            Dim note As New DevExpress.Utils.ToolTipTitleItem
            ts.AllowHtmlText = DevExpress.Utils.DefaultBoolean.True
            title.Text = ndr.Item(Objects.Note.Fields.NoteTitle)
            body.Text &= "Reminder for <B>" & ndr.Item(Objects.Note.Fields.ReminderFor.Fullname) & "</B> due on <B>" & CDate(ndr.Item(Objects.Note.Fields.ReminderDue)).ToString("dd-MMM-yy") & "</B><BR>"
            body.Text &= ndr.Item(Objects.Note.Fields.ReminderAction)
            note.Text &= "<B>By:</B> " & ndr.Item(Objects.Note.Fields.NoteBy.Fullname) & " on " & CDate(ndr.Item(Objects.Note.Fields.CreatedOn)).ToString("dd-MMM-yy") & "<BR>"
            note.Text &= ndr.Item(Objects.Note.Fields.Notes)
            ts.Items.Add(title)
            ts.Items.Add(body)
            ts.Items.Add(delimit)
            ts.Items.Add(note)
            Dim ttcsh As New DevExpress.Utils.ToolTipControllerShowEventArgs With {.SuperTip = ts}
            Dim btn As DevExpress.XtraEditors.BaseEdit = sender
            Me.ToolTipController1.ShowHint(ttcsh, Me.gcReminder.PointToScreen(btn.Location))
        End If
    End Sub

    Public Sub New()
        Me.InitializeComponent()
        ' Without a client connection no session is made, so every later load does nothing.
        If CommunicationModule.CurrentBmsClient IsNot Nothing Then Me.ISession = Data.DataModule.CreateSession
        ' Starts the cut-off at the end of today.
        Me.BarEditItem1.EditValue = New Date(Now.Year, Now.Month, Now.Day, 23, 59, 59)
        AddHandler luUser.ButtonClick, AddressOf luUser_ButtonClick
        AddHandler gvReminder.PopupMenuShowing, AddressOf grdvNoteSimple_PopupMenuShowing
    End Sub

    ''' <summary>
    ''' Only user items change the filter, and only when their ID differs from the current one, so
    ''' picking the same user again does not reload.
    ''' </summary>
    Private Sub TreeListEntity1_SelectionChanged(ByVal SelectedItem As EntityFilterItem) Handles TreeListEntity1.SelectionChanged
        If TypeOf (SelectedItem) Is EntityFilterItemUser And Not UserID = SelectedItem.ID Then
            Me.UserID = SelectedItem.ID
            Me.LoadCallbacks()
        End If
    End Sub

    ''' <summary>
    ''' The left button, a hit inside a row and a focused data row are all required, so
    ''' double-clicks on group rows or empty space open nothing.
    ''' </summary>
    Private Sub CallbackGrid_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles gcReminder.MouseDoubleClick
        Dim View = DirectCast(Me.gcReminder.MainView, GridView)
        If e.Button = Windows.Forms.MouseButtons.Left And View.CalcHitInfo(e.Location).InRow And View.IsDataRow(View.FocusedRowHandle) Then
            If View.IsValidRowHandle(View.FocusedRowHandle) AndAlso Not View.GetRow(View.FocusedRowHandle) Is Nothing Then
                Dim ndr = TryCast(View.GetFocusedRow, ViewRecord)
                ReminderUiHelper.OpenReminder(DefaultFormHandler.Handler, ndr, Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both views share the grid's single data source, so switching only changes how the rows are
    ''' shown.
    ''' </summary>
    Private Sub chkShowSimple_DownChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkShowSimple.DownChanged
        If chkShowSimple.Down Then
            Me.gcReminder.MainView = gvReminder
        Else
            Me.gcReminder.MainView = Me.CallbackGridView
        End If

    End Sub

    Private Sub chkShowPreview_DownChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkShowPreview.DownChanged
        Me.gvReminder.OptionsView.ShowPreview = chkShowPreview.Down
        Me.CallbackGridView.OptionsView.ShowPreview = chkShowPreview.Down
    End Sub

    ''' <summary>
    ''' One editor is kept per note type and shared by both views, instead of a new repository item
    ''' being built for every cell drawn.
    ''' </summary>
    Dim ImageRepoDict As New Dictionary(Of NoteType, RepositoryItemImageTextEdit)
    ''' <summary>
    ''' The row is read from the grid's current main view, and its link type picks an image index.
    ''' For example, a Project link gives index 6, the Project image. A link type with no case here
    ''' keeps the column's default editor.
    ''' </summary>
    Private Sub grdvNoteSimple_CustomRowCellEdit(sender As Object, e As CustomRowCellEditEventArgs) Handles gvReminder.CustomRowCellEdit, CallbackGridView.CustomRowCellEdit
        If e.Column.FieldName = Note.Fields.NoteTitle.PropertyName Then
            Dim ndr = CType(CType(gcReminder.MainView, GridView).GetRow(e.RowHandle), ViewRecord)
            Dim nr As New ReminderUiHelper.OpenReminderArgs(ndr, Me)

            Dim imgIdx As Integer = -1
            Select Case nr.LinkType
                Case NoteType.Dealer
                    imgIdx = 1
                Case NoteType.Client
                    imgIdx = 0
                Case NoteType.Sale
                    imgIdx = 2
                Case NoteType.Service
                    imgIdx = 3
                Case NoteType.User
                    imgIdx = 4
                Case NoteType.Project
                    imgIdx = 6
                Case NoteType.Task
                    imgIdx = 7
            End Select
            If imgIdx > -1 Then
                If Not Me.ImageRepoDict.ContainsKey(nr.LinkType) Then
                    Dim imgrepo As New RepositoryItemImageTextEdit
                    imgrepo.ImageList = Me.ImageCollection1
                    imgrepo.ImageIndex = imgIdx
                    Me.ImageRepoDict.Add(nr.LinkType, imgrepo)
                End If
                e.RepositoryItem = Me.ImageRepoDict(nr.LinkType)
            End If
        End If


    End Sub

    ''' <summary>
    ''' OverdueDays of 2 or more get a vertical gradient from transparent into a band colour: 2–3
    ''' green, 4–9 yellow, 10–19 orange and 20 or more red. For example, 12 days falls through the
    ''' first two tests and turns orange.
    ''' </summary>
    Private Sub grdvNoteSimple_RowCellStyle(sender As Object, e As RowCellStyleEventArgs) Handles gvReminder.RowCellStyle, CallbackGridView.RowCellStyle
        If e.Column.FieldName = Note.Fields.NoteTitle.PropertyName AndAlso Me.chkTypeColor.Down Then
        ElseIf e.Column.FieldName = Note.Fields.OverdueDays.PropertyName AndAlso Me.chkAgeColor.Down AndAlso e.CellValue >= 2 Then
            If e.CellValue < 4 Then
                e.Appearance.BackColor2 = Color.FromArgb(102, 204, 0)
            ElseIf e.CellValue < 10 Then
                e.Appearance.BackColor2 = Color.FromArgb(245, 245, 72)
            ElseIf e.CellValue < 20 Then
                e.Appearance.BackColor2 = Color.Orange
            Else
                e.Appearance.BackColor2 = Color.Red
            End If
            e.Appearance.BackColor = Color.Transparent
            e.Appearance.GradientMode = LinearGradientMode.Vertical
        End If
    End Sub

    ''' <summary>
    ''' Only the simple view is hit-tested. The tooltip key joins the view name, column name and row
    ''' handle, so each cell counts as a separate object and the tip changes when the mouse moves to
    ''' another cell.
    ''' </summary>
    Private Sub ToolTipController1_GetActiveObjectInfo(sender As Object, e As DevExpress.Utils.ToolTipControllerGetActiveObjectInfoEventArgs) Handles ToolTipController1.GetActiveObjectInfo
        Dim View As GridView = gvReminder
        Dim ghit As GridHitInfo = View.CalcHitInfo(e.ControlMousePosition)
        If ghit.HitTest = GridHitTest.RowCell Then
            Dim col As GridColumn = ghit.Column
            Dim ndr = TryCast(View.GetRow(ghit.RowHandle), ViewRecord)
            If col Is Nothing Or ndr Is Nothing Then Exit Sub
            If col Is colNoteBy Or col Is colSimpleNoteBy Then
                Dim sb As New System.Text.StringBuilder
                sb.AppendLine(ndr.Item(Note.Fields.NoteBy.Fullname))
                sb.AppendLine(ndr.Item(Note.Fields.NoteBy.Dealer.TradingName))
                ' The suburb and state line is added only when both values are present.
                If ndr.Item(Note.Fields.NoteBy.Dealer.State) IsNot Nothing AndAlso ndr.Item(Note.Fields.NoteBy.Dealer.Suburb) IsNot Nothing Then
                    sb.AppendLine($"{ndr.Item(Note.Fields.NoteBy.Dealer.Suburb)}, {ndr.Item(Note.Fields.NoteBy.Dealer.State)}")
                End If
                e.Info = New DevExpress.Utils.ToolTipControlInfo($"{View.Name}|{col.Name}|{ghit.RowHandle}", sb.ToString())
            End If
            If col Is colSimpleNote Then
                ' Long note text is wrapped to 500 pixels, measured with the tooltip's own font.
                e.Info = New DevExpress.Utils.ToolTipControlInfo($"{View.Name}|{col.Name}|{ghit.RowHandle}", ndr(Note.Fields.Notes).ToString.WrapText(500, ToolTipController1.Style.Font))
            End If

        End If
    End Sub

    Private Sub ToolTipController1_CalcSize(sender As Object, e As DevExpress.Utils.ToolTipControllerCalcSizeEventArgs) Handles ToolTipController1.CalcSize

    End Sub

    ''' <summary>
    ''' Showing the dealer column puts it at NoteBy's visible index, which moves NoteBy one place to
    ''' the right.
    ''' </summary>
    Private Sub btnDealer_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnDealer.CheckedChanged
        If btnDealer.Checked Then
            colDealer.VisibleIndex = colNoteBy.VisibleIndex
        Else
            colDealer.Visible = False
        End If
    End Sub

    Private Sub CallbackGrid_Click(sender As Object, e As EventArgs) Handles gcReminder.Click

    End Sub

    ''' <summary>
    ''' The backing field changes only when the check state differs from it.
    ''' </summary>
    Private Sub chkShowUserManager_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles chkShowUserManager.CheckedChanged
        If chkShowUserManager.Checked <> Me.ShowUserManager Then
            Me._showUserManager = chkShowUserManager.Checked

        End If
    End Sub

    Private ReadOnly Property fLoadViewData As XPView
        Get
            ' This runs inside Task.Run, off the UI thread. The criteria use ReminderUntil and the
            ' UserID picked in the tree. One worker at a time uses the session.
            SyncLock ISession
                Dim l As New XPView(ISession.This, GetType(Note), "", User.GetReminderCriteria(ReminderUntil, New OperandValue(Me.UserID)))
                For Each prop In ReminderHelper.GetViewProperties()
                    l.AddProperty(prop)
                Next
                ' Reading Count makes the view fetch its rows here, on the worker thread and
                ' inside the lock, so the UI thread gets a view that already holds its data.
                Dim c As Integer = l.Count
                Return l
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Counts reminders with an aggregate Count, using the session's own user ID rather than the
    ''' user picked in the tree. A Nothing or non-integer result becomes 0.
    ''' </summary>
    Private ReadOnly Property fGetReminderCount As Integer
        Get
            Dim o As Object
            SyncLock ISession
                o = Me.ISession.Evaluate(Of Note)(New AggregateOperand(CStr(Nothing), CStr(Nothing), DevExpress.Data.Filtering.Aggregate.Count, Nothing), User.GetReminderCriteria(Me.ReminderUntil, Me.ISession.UserId), False, False)
            End SyncLock
            If o IsNot Nothing AndAlso TypeOf (o) Is Integer Then
                Return CType(o, Integer)
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' A load counter changed only on the UI thread; each load keeps its own number so it can tell
    ''' whether a newer load has started since.
    ''' </summary>
    Private fLoadCount As Integer
    ''' <summary>
    ''' Remembers the focused note's ID and fetches a new view off the UI thread. A stale result is
    ''' dropped; otherwise the view is swapped in, focus goes back to the same note and the count is
    ''' refreshed. Finally hides the busy overlay on every exit, including the early return when
    ''' there is no session.
    ''' </summary>
    Private Async Function LoadCallbacks() As Task
        Using Waiter As New WaitHelper

            Me.gcReminder.ShowBusyOverlay(True)
            Try
                Dim SelectedNote = TryCast(Me.ReminderView?.GetFocusedRow, ViewRecord)

                Dim theData As Integer = -1
                If SelectedNote IsNot Nothing Then
                    ' -1 means no row was focused; only positive IDs are searched for after the
                    ' reload.
                    theData = CType(SelectedNote(Note.Fields.ID.PropertyName), Integer)
                End If
                If ISession Is Nothing Then
                    Exit Function
                End If
                Me.CallbackGridView.PreviewFieldName = Note.Fields.Notes.PropertyName
                ' Only the latest load shows its rows; an earlier one that ends later is dropped.
                fLoadCount += 1
                Dim thisLoad = fLoadCount
                Dim loaded = Await Task.Run(Function() fLoadViewData)
                If thisLoad <> fLoadCount Then loaded.Dispose() : Exit Function
                Me.ReminderDataView = loaded

                If theData > 0 Then
                    ' Scans the data source for the remembered ID. GetRowHandle turns the source
                    ' index into the view's row handle, which can differ when the view is sorted
                    ' or grouped. For example, source row 3 may be shown in another position.
                    For i As Integer = 0 To Me.ReminderDataView.Count - 1
                        If CInt(Me.ReminderDataView(i)(Note.Fields.ID.PropertyName)) = theData Then
                            CType(Me.gcReminder.FocusedView, ColumnView).FocusedRowHandle = CType(Me.gcReminder.FocusedView, ColumnView).GetRowHandle(i)
                            Exit For
                        End If
                    Next
                End If
                RefreshMyReminderCount.DoNotAwait
            Finally
                Me.gcReminder.HideBusyOverlay()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Skips the query while the cut-off is still unset. The event is raised after the await, on
    ''' the context the caller started on.
    ''' </summary>
    Public Async Function RefreshMyReminderCount() As Task
        If Me.ReminderUntil.Year <= 1980 Then Exit Function
        Dim newCount = Await Task.Run(Function() fGetReminderCount)
        RaiseEvent ReminderCountChanged(newCount)
    End Function
End Class
End Namespace
