' A modal dealer picker: the user types part of a name, a search builds an XPO view of dealers
' filtered on trading or legal name and binds it to the grid, and picking a row returns that
' dealer's ID. The shared entry points create the form with a session, seed the text through
' Prepare, show it and read SelectedDealerID back after OK. Assigning DealerView drives the screen
' state: it hides the grid behind an animated loading panel and blocks new searches until
' EndSearching runs. The form opens compact and fixed-size until the first search, and the shared
' LastSize carries the closing size over to the next dialog.
Imports DevExpress.Xpo
Imports pririVel.Core.Setting
Imports DevExpress.XtraEditors
Imports DevExpress.Data.Filtering
Imports System.Windows.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraSplashScreen
Imports Belnorex.Data
Imports Belnorex.xUtils
Imports Belnorex.Extensions

Public Class frmSelectDealer
    ''' <summary>
    ''' Shared by every instance; written in FormClosed and read on the first search of a later
    ''' dialog. It stays empty until some dialog has closed.
    ''' </summary>
    Public Shared LastSize As Size
    ''' <summary>
    ''' Set by SelectCurrentRow, or directly by SearchId's single-match shortcut; callers read it
    ''' only after a True result.
    ''' </summary>
    Public SelectedDealerID As Integer
    Public SelectedDealerTradingName As String
    ''' <summary>
    ''' Frame index kept in 0 to 7, advanced by tmrLoading_Tick to pick one of the eight loading
    ''' images.
    ''' </summary>
    Private CurrentLoadingImage As Integer = 0
    Private fDealerView As XPView
    Private IsSearching As Boolean
    ''' <summary>
    ''' Designer size captured in Load before the form shrinks to its preferred size; restored on
    ''' the first search when LastSize is empty.
    ''' </summary>
    Private RealSize As Size
    ''' <summary>
    ''' Field names already added to the current view, so AddColumn never adds a property twice;
    ''' cleared at the start of each Search because each search builds a fresh view.
    ''' </summary>
    Dim SearchColumns As New List(Of String)
    ''' <summary>
    ''' False until the first DealerView assignment; Load and the setter both check it to choose
    ''' between the compact fixed layout and the resizable one.
    ''' </summary>
    Private Searched As Boolean

    Public Sub New()
        InitializeComponent()
        SetupColumns()
    End Sub

    Public Sub New(ByRef session As UnitOfWork)
        InitializeComponent()
        Me.Session = session
        SetupColumns()
    End Sub

    ''' <summary>
    ''' With non-empty text, runs a synchronous search before the dialog is shown, and returns the
    ''' ID at once if exactly one dealer matches. For example, text matching one dealer returns True
    ''' without ever showing the form; zero or several matches fall through to the dialog with the
    ''' results already loaded.
    ''' </summary>
    Public Shared Function SearchId(Session As IBelnorexSession, ByRef DealerId As Integer, Optional DealerSearch As String = "") As Boolean
        Using frm As New frmSelectDealer(Session)
            frm.Prepare(DealerSearch)
            If Not String.IsNullOrEmpty(DealerSearch) Then
                frm.Search(True)
                If frm.DealerView IsNot Nothing AndAlso frm.DealerView.Count = 1 Then
                    ' The forced search read view.Count, so the view is already loaded when its
                    ' first record is read here.
                    frm.SelectedDealerID = frm.DealerView(0)(Objects.Dealer.Fields.ID)
                    DealerId = frm.SelectedDealerID
                    Return True
                End If
            End If

            If frm.ShowDialog = DialogResult.OK Then
                DealerId = frm.SelectedDealerID
                Return True
            End If
            Return False
        End Using
    End Function

    ''' <summary>
    ''' Only prefills the text box; nothing is searched until the user presses Enter or the button.
    ''' </summary>
    Public Shared Function Search(session As IBelnorexSession, ByRef DealerId As Integer, Optional DealerSearch As String = "") As Boolean
        Using frm As New frmSelectDealer(session)
            frm.Prepare(DealerSearch)
            If frm.ShowDialog = DialogResult.OK Then
                DealerId = frm.SelectedDealerID
                Return True
            End If
            Return False
        End Using
    End Function

    ''' <summary>
    ''' The dialog yields only an ID, so the full Dealer object is fetched by key afterwards, under
    ''' a wait form.
    ''' </summary>
    Public Shared Function Search(Session As IBelnorexSession, ByRef Dealer As Objects.Dealer, Optional DealerSearch As String = "") As Boolean
        Using frm As New frmSelectDealer(Session)
            frm.Prepare(DealerSearch)
            If frm.ShowDialog = DialogResult.OK Then
                SplashScreenManager.ShowDefaultWaitForm(Nothing, False, True, "Loading Dealer Details", "")
                Dealer = Session.GetObjectByKey(Of Objects.Dealer)(frm.SelectedDealerID)
                SplashScreenManager.CloseDefaultWaitForm()
                Return True
            End If
            Return False
        End Using
    End Function

    Public Sub Prepare(SearchText As String)
        txtTradingNameToSearch.EditValue = SearchText
    End Sub

    Private Sub AddColumn(View As XPView, Field As OperandProperty)
        AddColumn(View, Field.PropertyName)
    End Sub

    ''' <summary>
    ''' Keeps the view's property list free of duplicates, for example when a visible column's field
    ''' is also one added explicitly.
    ''' </summary>
    Private Sub AddColumn(View As XPView, FieldName As String)
        If Not SearchColumns.Contains(FieldName) Then
            View.AddProperty(FieldName)
            SearchColumns.Add(FieldName)
        End If
    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        Search
    End Sub

    Private Sub frmSelectDealer_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        LastSize = Me.Size
    End Sub

    ''' <summary>
    ''' Load runs inside ShowDialog, after any forced search in SearchId has already set Searched,
    ''' so a prefilled result list opens at full size. Otherwise equal minimum and maximum sizes
    ''' lock the form to its compact preferred size.
    ''' </summary>
    Private Sub frmSelectDealer_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        RealSize = Me.Size
        If Not Searched Then
            Me.Size = Me.PreferredSize
            Me.MinimumSize = Me.Size
            Me.MaximumSize = Me.Size
        End If
    End Sub

    Private Sub frmSelectDealer_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        txtTradingNameToSearch.Focus()
    End Sub

    Private Sub grdDealer_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles grdDealer.KeyDown
        ' Enter picks the focused row. Up on the first row sends focus back to the text box, so
        ' the arrow keys move between the box and the grid.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            SelectCurrentRow()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up And grdvDealer.IsFirstRow Then
            txtTradingNameToSearch.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub grdvClient_RowCellClick(sender As Object, e As Views.Grid.RowCellClickEventArgs) Handles grdvDealer.RowCellClick
        If e.Clicks > 1 Then SelectCurrentRow()
    End Sub


    ''' <summary>
    ''' The animation timer runs only while the loading panel is visible.
    ''' </summary>
    Private Sub pnlLoading_VisibleChanged(sender As Object, e As EventArgs) Handles pnlLoading.VisibleChanged
        tmrLoading.Enabled = pnlLoading.Visible
    End Sub

    ''' <summary>
    ''' IsSearching is set by the DealerView setter and cleared only when the load finishes, so
    ''' Enter or a click during a load does nothing.
    ''' </summary>
    Private Sub Search(Optional ByVal ForceLoad As Boolean = False)
        If IsSearching Then Return

        Using ew As New WaitHelper
            SearchColumns.Clear()
            ' A new view is built on every call; the DealerView setter disposes the previous one.
            Dim view = Session.GetView(Of Objects.Dealer)(Nothing, True, False, False)
            view.AddProperty(Objects.Dealer.Fields.ID)
            Dim CriteriaEntered = False
            Dim criteriaStatement As CriteriaOperator = Nothing
            If (txtTradingNameToSearch.EditValue IsNot Nothing) AndAlso (txtTradingNameToSearch.EditValue.ToString.Trim IsNot String.Empty) Then
                ' Spaces become wildcards and the text is wrapped in them: "acme motor" becomes
                ' "%acme%motor%", which matches a trading or legal name containing both words in
                ' that order.
                criteriaStatement = criteriaStatement.AddWith(New GroupOperator(GroupOperatorType.Or,
                                    New BinaryOperator(Objects.Dealer.Fields.TradingName, New OperandValue(String.Format("%{0}%".Trim, txtTradingNameToSearch.EditValue.ToString.Replace(" ", "%")).Trim), BinaryOperatorType.Like),
                                    New BinaryOperator(Objects.Dealer.Fields.LegalName, New OperandValue(String.Format("%{0}%".Trim, txtTradingNameToSearch.EditValue.ToString.Replace(" ", "%")).Trim), BinaryOperatorType.Like)), GroupOperatorType.And)

                CriteriaEntered = True
            End If
            ' Only visible grid columns are fetched, plus ID, which SelectCurrentRow needs.
            For Each column As GridColumn In grdvDealer.Columns
                If column.Visible Then
                    AddColumn(view, column.FieldName)
                End If
            Next
            If CriteriaEntered Then
                ' The name filter is And-ed onto whatever criteria the view already carries.
                view.Criteria = view.Criteria.AddWith(criteriaStatement, GroupOperatorType.And)
                ' The setter shows the loading panel and binds the grid before any data is loaded.
                Me.DealerView = view
                If ForceLoad = True Then
                    ' Reading Count forces a synchronous load, so the search ends here without a
                    ' callback.
                    Dim cnt = view.Count
                    EndSearching()
                Else
                    Me.DealerView.LoadAsync(Sub(result As System.Collections.ICollection(), ex As Exception)
                                                ' The callback can arrive after the dialog has
                                                ' closed; touching disposed controls then would
                                                ' throw.
                                                If Me.Disposing Or Me.IsDisposed Then
                                                    Return
                                                End If
                                                ' Runs before the error check, so the grid and
                                                ' button return even when the load fails.
                                                EndSearching()
                                                If ex IsNot Nothing Then
                                                    XtraMessageBox.Show(String.Format("An error occurred while loading data: {0}", ex.Message))
                                                Else
                                                    grdDealer.Focus()
                                                End If
                                            End Sub)
                End If
            Else
                ' Assigning Nothing disposes the previous view but does not show the loading
                ' panel.
                Me.DealerView = Nothing
                XtraMessageBox.Show("Please enter something to search For", "Nothing to search for", MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End If
        End Using
    End Sub

    Private Sub SelectCurrentRow()
        ' With no focused row, for example an empty result, the dialog stays open.
        If grdvDealer.GetFocusedRow Is Nothing Then Exit Sub
        ' Rows are ViewRecord objects because the grid is bound to an XPView; values are read by
        ' property name.
        SelectedDealerID = CType(grdvDealer.GetFocusedRow, ViewRecord)(Objects.Dealer.Fields.ID.PropertyName)
        SelectedDealerTradingName = CType(grdvDealer.GetFocusedRow, ViewRecord)(Objects.Dealer.Fields.TradingName.PropertyName)
        ' Setting DialogResult closes the modal form, so ShowDialog returns OK to the entry point.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Binds each grid column to a Dealer field so its FieldName matches the property Search adds
    ''' to the view.
    ''' </summary>
    Private Sub SetupColumns()
        colContact1.Bind(Objects.Dealer.Fields.Contact1, BindType.Normal)
        colCode.Bind(Objects.Dealer.Fields.Code, BindType.Normal)
        colLegalName.Bind(Objects.Dealer.Fields.LegalName, BindType.Normal)
        colSuburb.Bind(Objects.Dealer.Fields.Suburb, BindType.Normal)
        colTradingName.Bind(Objects.Dealer.Fields.TradingName, BindType.Normal)
    End Sub

    Private Sub tmrLoading_Tick(sender As System.Object, e As System.EventArgs) Handles tmrLoading.Tick
        ' Wraps after 7 back to 0, so the frames cycle endlessly; the first tick shows the second
        ' image.
        CurrentLoadingImage = (CurrentLoadingImage + 1) Mod 8
        Select Case CurrentLoadingImage
            Case 0
                picLoading.Image = My.Resources.Loading.Loading1
            Case 1
                picLoading.Image = My.Resources.Loading.Loading2
            Case 2
                picLoading.Image = My.Resources.Loading.Loading3
            Case 3
                picLoading.Image = My.Resources.Loading.Loading4
            Case 4
                picLoading.Image = My.Resources.Loading.Loading5
            Case 5
                picLoading.Image = My.Resources.Loading.Loading6
            Case 6
                picLoading.Image = My.Resources.Loading.Loading7
            Case 7
                picLoading.Image = My.Resources.Loading.Loading8
        End Select
    End Sub

    Private Sub ToSearch_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTradingNameToSearch.KeyUp
    End Sub

    ''' <summary>
    ''' Shared by the text box and the button. Up and Down move focus through the tab order like
    ''' Shift+Tab and Tab.
    ''' </summary>
    Private Sub txtABNToSearch_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTradingNameToSearch.KeyDown, btnSearch.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Return Then
            Search
            e.Handled = True
        ElseIf e.KeyCode = Keys.Down Then
            Me.ProcessTabKey(True)
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up Then
            Me.ProcessTabKey(False)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The first assignment unlocks resizing: a minimum of 600 by the panel height plus 400, and a
    ''' 0,0 maximum for no limit. It then restores the size the last dialog closed at, or the
    ''' designer size.
    ''' </summary>
    ''' <summary>Shows the grid again in place of the loading panel and lets a new search start.</summary>
    Private Sub EndSearching()
        IsSearching = False
        grdDealer.Visible = True
        pnlLoading.Visible = False
        btnSearch.Enabled = True
    End Sub

    Public Property DealerView As XPView
        Get
            Return fDealerView
        End Get
        Set(ByVal value As XPView)
            ' The old view is kept so it can be disposed after the grid has been rebound to the
            ' new one.
            Dim fOldView = fDealerView
            fDealerView = value
            If Not Searched Then
                Me.MinimumSize = New Size(600, PanelControl1.Height + 400)
                Me.MaximumSize = New Size(0, 0)
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
                Searched = True
                If Not LastSize.IsEmpty Then
                    Me.Size = LastSize
                Else
                    Me.Size = RealSize
                End If
            End If
            ' Swaps the grid for the loading panel and blocks new searches; EndSearching reverses
            ' this once the load finishes.
            If fDealerView IsNot Nothing Then
                grdDealer.Visible = False
                pnlLoading.Visible = True
                btnSearch.Enabled = False
                IsSearching = True
                grdDealer.DataSource = fDealerView
            End If
            ' Disposed last, so a non-null replacement is already the grid's data source by then.
            If fOldView IsNot Nothing Then
                fOldView.Dispose()
            End If
        End Set
    End Property
End Class
