' Lists a sale's vendor service qualifications in a grid and edits the focused one in a panel
' beside it. The base class supplies the collection that feeds the grid. When that collection
' changes, the site lookup is refilled from the related sale's client. A focus change in the grid
' calls ShowVscDetails, which collapses or opens the split container and binds the focused record.
' On Load two toolbar buttons are added: one creates a record and focuses it, and the other copies
' a sale summary plus the grid as HTML to the clipboard.
Imports System.ComponentModel
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraSpellChecker
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Data.Filtering
Imports Belnorex.Extensions
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUtils
Imports Belnorex.xUi
Imports Belnorex.Helpers
Imports Belnorex.Resources
Imports DevExpress.Utils.Menu
Imports System.Runtime.CompilerServices
Imports Belnorex.BelnorexTask
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors.Controls
Imports Belnorex.Extensions.CoreUiSvgExtensions
Imports Belnorex.Controls

Public Class BelnorexGridVendorServiceQualification
    Inherits BaseDetailCollectionControl

    Private Fields As VendorServiceQualification.FieldsClass = VendorServiceQualification.Fields
    ''' <summary>
    ''' Backing list for SiteCollection, which Load binds as the data source of luSite;
    ''' OnCollectionChanged clears and refills this same instance instead of replacing it, so that
    ''' binding keeps pointing at the current list.
    ''' </summary>
    Private fSiteCollection As New BindingList(Of Entity)
    ''' <summary>
    ''' Created on first use by the GCache property and then reused.
    ''' </summary>
    Private fGCache As GraphicsCache

    Private btnAddQualification As BelnorexBarItem(Of BarButtonItem)
    Private btnExportGrid As BelnorexBarItem(Of BarButtonItem)
    ''' <summary>
    ''' Record waiting to be focused; MakeVscVisible sets it when the grid has no data source yet
    ''' and clears it once focusing succeeds.
    ''' </summary>
    Private VscToMakeVisible As VendorServiceQualification
    ''' <summary>
    ''' Record the detail panel is working on; the read-only handler rebinds it and the notification
    ''' button acts on it.
    ''' </summary>
    Private CurrentBoundVsc As VendorServiceQualification


    Public Sub New()

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        CommonSkins.GetSkin(UserLookAndFeel.Default)
        GridSkins.GetSkin(UserLookAndFeel.Default)

        ' As-you-type spell checking covers the controls inside txtResultDetails and uses this
        ' checker's own dictionaries rather than shared ones.
        With SpellChecker1

            .Culture = DictionaryHelper.auCulture
            .Dictionaries.Add(DictionaryHelper.Dict)
            .Dictionaries.Add(DictionaryHelper.CustomDict)
            .UseSharedDictionaries = False
            .ParentContainer = txtResultDetails
            .CheckAsYouTypeOptions.CheckControlsInParentContainer = True
            .SpellCheckMode = SpellCheckMode.AsYouType

        End With

        With BelnorexGrid1.GridView

            ' Preview text is drawn with the normal row appearance and is included in find-panel
            ' searches; the 2-pixel row separator matches the 2-pixel line that gcNote_PaintEx
            ' draws below each preview.
            .Appearance.Preview.Assign(BelnorexGrid1.GridView.PaintAppearance.Row)
            .OptionsFind.SearchInPreview = True
            .OptionsFind.AlwaysVisible = True
            .RowSeparatorHeight = 2

        End With

        With txtResultDetails

            ' Buffered firing with a 250 ms delay means EditValueChanged, which relays out the
            ' grid, runs once typing pauses rather than on every keystroke.
            .Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Buffered
            .Properties.EditValueChangedDelay = 250
            .MinimumSize = New Size(0, 100)

        End With

        BelnorexGrid1.GridView.OptionsSelection.EnableAppearanceFocusedCell = False
        BelnorexGrid1.GridView.FocusRectStyle = DrawFocusRectStyle.RowFullFocus
        Me.HandleKeyDownEvents(Me)
        AddHandler BelnorexGrid1.GridView.FocusedRowChanged, AddressOf Me.gvNote_FocusedRowChanged
        Me.scMain.Dock = DockStyle.Fill
        ' Called once here so the details panel starts collapsed while no row is focused.
        Me.ShowVscDetails()

        AddHandler BelnorexGrid1.GridControl.PaintEx, AddressOf gcNote_PaintEx

    End Sub

    ''' <summary>
    ''' The new record's Site is the first entry of SiteCollection, or Nothing when the list is
    ''' empty; for a client X with sites A and B the list is [X, A, B], so the record gets X, the
    ''' client itself.
    ''' </summary>
    Public Sub CreateNewVsc(Optional ParentNote As Note = Nothing)

        Me.SelectNextControl(ActiveControl, True, True, True, True)

        Dim tmpVsc As VendorServiceQualification = New VendorServiceQualification(Session) With {
           .Site = If(SiteCollection.Count = 0, Nothing, SiteCollection(0))
        }
        Me.VendorServiceQualificationCollection.Add(tmpVsc)
        Me.MakeVscVisible(tmpVsc)
        Me.ActiveControl = txtResultDetails

    End Sub

    ''' <summary>
    ''' Maps the record to its index in the bound XPO collection and then to a grid row handle,
    ''' scrolls that row into view and focuses it; ForceInitialize makes the grid build its rows
    ''' first so the handle lookup has something to search.
    ''' </summary>
    Public Sub MakeVscVisible(Vsc As VendorServiceQualification)

        If BelnorexGrid1.GridControl.DataSource IsNot Nothing Then

            BelnorexGrid1.GridControl.ForceInitialize()
            With BelnorexGrid1.GridView

                Dim Handle As Integer = .GetRowHandle(CType(.DataSource, XPBaseCollection).BaseIndexOf(Vsc))

                .MakeRowVisible(Handle, True)
                .FocusedRowHandle = Handle
                Me.VscToMakeVisible = Nothing

            End With

        Else

            ' No data source yet, so the record is only remembered here.
            Me.VscToMakeVisible = Vsc

        End If

    End Sub

    Public ReadOnly Property Sale As Sale
        Get
            ' This is Nothing when the collection is not an IBelnorexAssociationCollection or its
            ' related object is not a Sale.
            Return TryCast(TryCast(VendorServiceQualificationCollection, IBelnorexAssociationCollection)?.RelatedObject, Sale)
        End Get
    End Property

    Protected Overrides ReadOnly Property DatasourceControl As GridControl
        Get
            Return BelnorexGrid1.GridControl
        End Get
    End Property

    ''' <summary>
    ''' Uses one GraphicsCache built from the control's own Graphics on first access.
    ''' </summary>
    Private ReadOnly Property GCache As GraphicsCache
        Get
            If fGCache Is Nothing Then fGCache = New GraphicsCache(Me.CreateGraphics)
            Return fGCache
        End Get
    End Property


    Private ReadOnly Property VendorServiceQualificationCollection As XPCollection(Of VendorServiceQualification)
        Get
            Return Collection
        End Get
    End Property

    ''' <summary>
    ''' Runs the base handling first, then rebuilds the site list: the sale's client first, then
    ''' each of its sites in order; with no sale or no client the list stays empty.
    ''' </summary>
    Protected Overrides Sub OnCollectionChanged()
        MyBase.OnCollectionChanged()
        ' The sites offered are the sale's client and that client's sites.
        SiteCollection.Clear()
        If Sale?.Client Is Nothing Then Exit Sub
        SiteCollection.Add(Sale.Client)
        For Each clientSite In Sale.Client.Sites
            SiteCollection.Add(clientSite)
        Next
    End Sub

    Protected Overrides Sub OnDatasourceChanged()
        MyBase.OnDatasourceChanged()
    End Sub

    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        Me.CreateNewVsc()
    End Sub

    ''' <summary>
    ''' Builds an HTML header from the sale's fields, exports the grid to HTML in memory, keeps only
    ''' the part from the first table tag onward, and puts the header followed by the table on the
    ''' clipboard.
    ''' </summary>
    Private Sub btnExportGrid_ItemClick(sender As Object, e As ItemClickEventArgs)

        Using ms As New IO.MemoryStream()

            ' Build HTML Head
            Dim strHtmlTitle As String = String.Empty
            strHtmlTitle = $"Sale: {Sale.ID}"

            Dim strSummaryDetails As String = String.Empty
            strHtmlTitle &= $" {Sale.Client.DisplayName}"

            strSummaryDetails = $"<b>{strHtmlTitle}</b>"
            strSummaryDetails &=
                $"<div style=""text-indent: 15px"">Type: {Sale.Category?.Title}</div>"
            strSummaryDetails &=
                $"<div style=""text-indent: 15px"">Status: {Sale.Status?.Title}</div>"
            strSummaryDetails &=
                $"<div style=""text-indent: 15px"">Dealer: {Sale.Dealer.TradingName}</div>"
            strSummaryDetails &=
                $"<div style=""text-indent: 15px"">Sale Person: {If(Sale.PrimaryDealerAssignment?.SalePerson?.Fullname, "nil")}</div>"
            strSummaryDetails &=
                $"<div style=""text-indent: 15px"">Sale Date:  {Sale.SaleDate.ToString("ddd dd-MMM-yy")}</div>"

            ' Export a html and read this into a string
            Dim strHtml As String = String.Empty
            ' With AutoWidth off, columns export at their own widths instead of being scaled to
            ' fit the page width.
            BelnorexGrid1.GridView.OptionsPrint.AutoWidth = False

            BelnorexGrid1.GridView.ExportToHtml(ms,
                                              New DevExpress.XtraPrinting.HtmlExportOptions() With
                                              {.InlineCss = True, .TableLayout = True, .AllowURLsWithJSContent = False,
                                              .EmbedImagesInHTML = True})
            ' The export leaves the stream positioned at its end, so it is rewound before reading
            ' it back.
            ms.Seek(0, IO.SeekOrigin.Begin)

            Using sr As New IO.StreamReader(ms)
                strHtml = sr.ReadToEnd()
            End Using

            ' The exported html begins with some style information, which we need to eliminate
            strHtml = strHtml.Substring(strHtml.IndexOf("<table"))

            ' The exported html ends with unwanted tags, which we need to eliminate too
            strHtml = strHtml.Replace("</body>", String.Empty)
            strHtml = strHtml.Replace("</html>", String.Empty)

            strSummaryDetails &= strHtml

            ClipboardHelper.CopyToClipboard(strSummaryDetails, String.Empty)

        End Using

    End Sub

    ''' <summary>
    ''' Column layout used when the grid loads its default view; Load subscribes this handler, and
    ''' columns are added in the order listed.
    ''' </summary>
    Private Sub BelnorexGrid1_LoadDefaultView(sender As Object, e As EventArgs)

        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.Category, False, BindType.Normal, Nothing)
        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.Site.DisplayName, False, BindType.Normal, Nothing)
        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.Status, False, BindType.Normal, Nothing)
        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.StatusLastChanged, False, BindType.Normal, Nothing)
        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.IsSubmitted, False, BindType.Normal, Nothing)
        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.SubmittedOn, False, BindType.Normal, Nothing)
        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.SubmissionReference, False, BindType.Normal, Nothing)
        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.IsCompleted, False, BindType.Normal, Nothing)
        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.CompletedOn, False, BindType.Normal, Nothing)
        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.EstimatedCosts, False, BindType.Normal, Nothing)
        BelnorexGrid1.Info.AddColumn(VendorServiceQualification.Fields.ResultDetails, False, BindType.Normal, Nothing)

    End Sub

    Private Sub BelnorexGridNoteList_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown


    End Sub

    ''' <summary>
    ''' Binds the current record again whenever the control's read-only state changes.
    ''' </summary>
    Private Sub BelnorexGridVendorServiceQualification_ReadOnlyChanged() Handles Me.ReadOnlyChanged
        Me.BindVscDetails(CurrentBoundVsc)
    End Sub

    ''' <summary>
    ''' Draws a 2-pixel line in the skin's header colour below each row's preview, starting from the
    ''' top visible row. For example, a row ending at y=40 with a 30-pixel preview gets its line at
    ''' y=70, spanning the column width plus the indicator width.
    ''' </summary>
    Private Sub gcNote_PaintEx(sender As Object, e As DevExpress.XtraGrid.PaintExEventArgs)

        If Me.DesignMode Then Return

        Dim BoundaryLineColor As Color = GridSkins.GetSkin(Me.LookAndFeel.ActiveLookAndFeel).TranslateColor(GridSkins.GetSkin(Me.LookAndFeel.ActiveLookAndFeel)(GridSkins.SkinHeader).Color.BackColor)
        Dim gvi As GridViewInfo = TryCast(BelnorexGrid1.GridView.GetViewInfo, GridViewInfo)

        If gvi Is Nothing Then Exit Sub

        For i As Integer = BelnorexGrid1.GridView.TopRowIndex To BelnorexGrid1.GridView.RowCount - 1

            Dim ri As GridRowInfo = gvi.GetGridRowInfo(BelnorexGrid1.GridView.GetVisibleRowHandle(i))
            ' A row with no view info lies past the visible area, so the loop stops there.
            If ri Is Nothing Then Exit For
            Dim R As Integer = ri.Bounds.Bottom + gvi.CalcRowPreviewHeight(ri.RowHandle)
            ' Lines that would fall outside the rows area are skipped so nothing is drawn over the
            ' header or below the last row.
            If R > gvi.ViewRects.Rows.Bottom Or R < gvi.ViewRects.Rows.Top Then Continue For

            Using br As New SolidBrush(BoundaryLineColor)
                e.Cache.FillRectangle(br, New Rectangle(ri.Bounds.X, R, gvi.ViewRects.ColumnTotalWidth + gvi.ViewRects.MinIndicatorWidth, 2))
            End Using

        Next

    End Sub

    ''' <summary>
    ''' Starts the category load without waiting for it, subscribes the default layout handler,
    ''' binds the site lookup to SiteCollection and adds the two toolbar buttons.
    ''' </summary>
    Private Sub GridNotes_Load(sender As Object, e As EventArgs) Handles Me.Load

        If Me.DesignMode Then
            Return
        End If

        DoNotAwait(Me.SetupSQCategories())
        AddHandler BelnorexGrid1.LoadDefaultView, AddressOf BelnorexGrid1_LoadDefaultView
        With luSite.Properties
            .DataSource = SiteCollection
            .DisplayMember = Entity.Fields.DisplayName.PropertyName
            .Columns.AddRange(New LookUpColumnInfo() {
                                 New LookUpColumnInfo("DisplayName", "Display Name", 300),
                                 New LookUpColumnInfo("Address", "Address", 200)
                              }
                              )
            ' The lookup's value is each entity's This property, so the edit value is the entity
            ' object rather than a key.
            .ValueMember = "This"
        End With

        SetupLookupEdit(Of VendorServiceQualification.StatusEnum)(luStatus, Nothing, False, False)
        SetupLookupEdit(Of VendorServiceQualification.CostApprovalEnum)(luCostApproval, Nothing, False, False)

        With BelnorexGrid1

            .DataType = GetType(VendorServiceQualification)
            .BarManager = BarManager1
            btnAddQualification = .AddToolbarButton(Of BarButtonItem)(Nothing)
            AddHandler btnAddQualification.ItemClick, (Sub(o, a) CreateNewVsc())
            btnAddQualification.Show("Add Service Qualification", Images.VendorServiceQualificationSvg.AddOverlay(OverlayTypeEnum.Add, ContentAlignment.BottomRight, 0.55))
            btnExportGrid = .AddToolbarButton(Of BarButtonItem)(Nothing)
            AddHandler btnExportGrid.ItemClick, AddressOf btnExportGrid_ItemClick
            btnExportGrid.Show("Copy SQ grid to clipboard", Images.CopySvg)

        End With

    End Sub

    ''' <summary>
    ''' Only the focused row's preview is recoloured: it gets the focused-row colours while the view
    ''' has focus and the hide-selection colours otherwise.
    ''' </summary>
    Private Sub gvNote_CustomDrawRowPreview(sender As Object, e As RowObjectCustomDrawEventArgs)

        Dim gv As GridView = CType(sender, GridView)

        If e.RowHandle = gv.FocusedRowHandle Then

            If gv.IsFocusedView Then
                e.Appearance.ForeColor = gv.PaintAppearance.FocusedRow.ForeColor
                e.Appearance.BackColor = gv.PaintAppearance.FocusedRow.BackColor
                Exit Sub
            End If

            e.Appearance.ForeColor = gv.PaintAppearance.HideSelectionRow.ForeColor
            e.Appearance.BackColor = gv.PaintAppearance.HideSelectionRow.BackColor

        End If

    End Sub

    Private Sub gvNote_CustomRowCellEdit(sender As Object, e As CustomRowCellEditEventArgs)


    End Sub

    Private Sub gvNote_FocusedRowChanged(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs)
        Me.ShowVscDetails()
    End Sub

    Private Sub gvNote_ShownEditor(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Walks the control tree recursively so every nested child, not only direct children, raises
    ''' the shared KeyDown handler.
    ''' </summary>
    Private Sub HandleKeyDownEvents(ByVal ctrl As Control)
        For Each c As Control In ctrl.Controls
            AddHandler c.KeyDown, AddressOf Me.BelnorexGridNoteList_KeyDown
            HandleKeyDownEvents(c)
        Next
    End Sub

    Private Sub pnlNotificationDetail_Hiding(sender As Object, e As DevExpress.Utils.FlyoutPanelEventArgs)

    End Sub

    ''' <summary>
    ''' With no focused record the panel collapses and the binding is cleared; otherwise the record
    ''' is bound before the panel is expanded.
    ''' </summary>
    Private Sub ShowVscDetails()

        Dim Vsc As VendorServiceQualification = TryCast(BelnorexGrid1.GridView.GetFocusedRow, VendorServiceQualification)

        If Vsc Is Nothing Then
            Me.scMain.Collapsed = True
            Me.BindVscDetails(Nothing)
            Exit Sub
        End If

        Me.BindVscDetails(Vsc)
        Me.scMain.Collapsed = False

    End Sub

    ''' <summary>
    ''' Sending a notification requires a bound record with no errors that has been saved; an
    ''' unsaved record is saved only if the user answers Yes. Otherwise nothing is sent.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

        If CurrentBoundVsc Is Nothing Then
            Exit Sub
        End If

        If CurrentBoundVsc.HasErrors Then

            XtraMessageBox.Show("Please ensure note has no errors before continuing")
            Exit Sub

        End If

        If CurrentBoundVsc.IsNew Then

            If XtraMessageBox.Show("SQ has not been saved, please save before sending a notification, do you want to save now?", "Save Note", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                CurrentBoundVsc.Save(True, False, False)
            Else
                Exit Sub
            End If

        End If

        Using d As New frmSQNotifyUser(CurrentBoundVsc, Nothing, Nothing, Nothing)
            d.ShowDialog()
            ' After the dialog closes, the focused row is refreshed so any change made through the
            ' dialog appears in the grid.
            If Me.BelnorexGrid1.GridView IsNot Nothing Then
                Me.BelnorexGrid1.GridView.RefreshRow(Me.BelnorexGrid1.GridView.FocusedRowHandle)
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Forces a grid relayout so row and preview heights follow the edited result details; this is
    ''' skipped while the grid has no focused view.
    ''' </summary>
    Private Sub txtNote_EditValueChanged(sender As Object, e As EventArgs) Handles txtResultDetails.EditValueChanged

        If BelnorexGrid1.GridControl.FocusedView Is Nothing Then
            Exit Sub
        End If

        BelnorexGrid1.GridView.LayoutChanged()

    End Sub

    Private Sub txtNote_KeyDown(sender As Object, e As KeyEventArgs) Handles txtResultDetails.KeyDown

        Select Case e.KeyCode

            Case Keys.Down

        End Select

    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property SiteCollection As BindingList(Of Entity)
        Get
            Return fSiteCollection
        End Get
    End Property

    ''' <summary>
    ''' Queries category titles in SortOrder on a worker thread using a private session. After the
    ''' Await the titles are added to cboCategory, and the session is disposed at the end.
    ''' </summary>
    Public Async Function SetupSQCategories() As Task

        Dim Session As BelnorexSession = DataModule.CreateSession()

        Dim View As XPView = Await Task.Run(Function()
                                                Dim v = Session.GetView(Of VendorServiceQualificationCategory)(Nothing, False, False, False)
                                                v.AddProperty(VendorServiceQualificationCategory.Fields.Title)
                                                v.AddProperty(VendorServiceQualificationCategory.Fields.SortOrder).Sorting = SortDirection.Ascending
                                                ' Reading Count makes the view load its records
                                                ' inside Task.Run instead of later on the UI thread.
                                                Dim x = v.Count
                                                Return v
                                            End Function)

        For Each tmp As ViewRecord In View

            ' A null title counts as empty, and titles are trimmed before the check, so "
            ' Plumbing " is added as "Plumbing" and whitespace-only titles are skipped.
            Dim Val As String = CStr(If(tmp(VendorServiceQualificationCategory.Fields.Title), String.Empty))
            Val = Val.Trim

            If Not String.IsNullOrEmpty(Val) Then
                Me.cboCategory.Properties.Items.Add(Val)
            End If

        Next

        Session.Dispose()

    End Function


    Private IsBinding As Boolean = False

End Class
