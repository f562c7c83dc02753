' Provides the shared base form for record monitors: a grid that lists objects of the type
' returned by MonitorType, with filter controls, toolbar and menu extension points, exports, quick
' edits and report menus. LoadData waits until every registered filter control is ready. It wraps
' the asynchronous grid load between OnBeforeLoadData and OnAfterLoadData, and it stops an
' automatic first load of more than 10,000 records. Assigning GridControl wires every grid event
' handler, so it must happen before any load. ModifiedIds links quick edits to row indicator
' painting, and SetupReports builds report menus from a separate, lazily created session.
Option Explicit On

Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraBars
Imports System.Collections.Generic
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid.Views.Base
Imports Belnorex.Data.Objects
Imports Belnorex.Data
Imports System.Drawing
Imports DevExpress.Xpo
Imports DevExpress.Xpo.DB
Imports DevExpress.Data.Filtering
Imports System.Threading.Tasks
Imports System.Threading
Imports Belnorex.Extensions
Imports Belnorex.Data.Sql.SqlDbType
Imports Belnorex.Security
Imports DevExpress.XtraGrid
Imports Belnorex.Security.SecuritySystem
Imports DevExpress.XtraPrinting
Imports Belnorex.Logging

Namespace xUi
Public Class BaseMonitor
    Inherits BaseForm

#Region " Fields "

    ''' <summary>
    ''' Backing value for NoRecordsReturnedText; Nothing means the default empty-grid message. It
    ''' also carries the over-10,000 text whose ending LoadData treats as a marker.
    ''' </summary>
    Private fNoRecordsReturnedText As String = Nothing

    ''' <summary>
    ''' Key value of the row to focus after the next load; -1 means none, and OnAfterLoadData resets
    ''' it to -1 after searching.
    ''' </summary>
    Public IdToFocus As Integer = -1
    ''' <summary>
    ''' Customisation helper that supplies views, default view loading and check selection used
    ''' after loads.
    ''' </summary>
    Protected GridCustomisation As GridCustomisationHelper
    Private _canExport As Boolean = False
    Private _gridControl As GridControl
    Private _OpenButtonEdit As RepositoryItemButtonEdit
    Private _shortTitle As String
    Private CalculatedFieldCount As Integer = 1
    ''' <summary>
    ''' Attached to each grid assigned through GridControl and detached from the previous one.
    ''' </summary>
    Private dragDropHandler As BelnorexDragDropLinkGridHelper
    Private fAccessSecurity As AccessSecurityGroup
    Private fAllowDetailOpen As Boolean = True
    Private fHeaderColor As Color = Color.Transparent
    Private fIdsToSelect As List(Of Integer)
    Private FilterControls As New List(Of BaseFilterControl)
    ''' <summary>
    ''' Set once, when all filter controls first report ready, so OnFilterReadyChanged triggers the
    ''' initial load only on that first transition.
    ''' </summary>
    Private fIsFilterReady As Boolean
    Private fKeyPropertyName As String
    Private floadDataOnOpen As Boolean
    Private fMonitorClassInfo As DevExpress.Xpo.Metadata.XPClassInfo
    Private fReportSession As BelnorexSession
    ''' <summary>
    ''' Field names passed to every grid load.
    ''' </summary>
    Private fRequiredFields As FieldNameCollection = New FieldNameCollection
    ''' <summary>
    ''' True only after a load finishes without exception; while False, LoadData applies the
    ''' 10,000-record count check and LoadDefaultView takes the initial-load path.
    ''' </summary>
    Private HasLoadedData As Boolean
    ''' <summary>
    ''' Set when the customisation helper has applied a default view or a view change;
    ''' LoadDataInitial waits for it.
    ''' </summary>
    Private IsDefaultViewLoaded As Boolean = False
    ''' <summary>
    ''' Guards against overlapping loads; set in OnBeforeLoadData and cleared as the last step of
    ''' OnAfterLoadData.
    ''' </summary>
    Private IsLoading As Boolean = False
    ''' <summary>
    ''' Start time of the current load, used to show the elapsed seconds after it finishes.
    ''' </summary>
    Private LoadStarted As Date
    ''' <summary>
    ''' Context submenu of row-level reports; SetupReports disposes and rebuilds it on every call.
    ''' </summary>
    Private RowReportMenu As DXSubMenuItem
    ''' <summary>
    ''' Tracks whether any toolbar button was added, so only the first one begins a new group.
    ''' </summary>
    Private ToolbarBarItemsAdded As Boolean
    Private _IncludeInactiveRecords As Boolean
    ''' <summary>
    ''' Keys edited through quick edit since the last load; their row indicators are painted orange,
    ''' and the list is cleared after each load.
    ''' </summary>
    Private _ModifiedIds As New BindingList(Of Integer)

#End Region

#Region " Constructors "

    Public Sub New()
        InitializeComponent()
        dragDropHandler = New BelnorexDragDropLinkGridHelper
        ' MonitorType is overridable and is called here, so a derived override runs before the
        ' derived constructor body and must not rely on its fields. When no image exists for the
        ' type, the null-conditional leaves IconSvg as Nothing; otherwise a monitor overlay is
        ' placed bottom right at 0.55 scale.
        Dim typeImage As DevExpress.Utils.Svg.SvgImage = Belnorex.Resources.ImageHelper.GetImageForType(MonitorType(), Belnorex.Resources.OverlayTypeEnum.None)
        IconSvg = typeImage?.AddOverlay(Belnorex.Resources.OverlayTypeEnum.Monitor, System.Drawing.ContentAlignment.BottomRight, 0.55)
        AddHandler Me.Load, AddressOf BaseMonitor_Load
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Add an item to the main menu
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="BelnorexItem">The item to add</param>
    ''' <remarks></remarks>
    Public Sub AddMainButton(Of T As {New, BarItem})(ByRef BelnorexItem As BelnorexBarItem(Of T))
        ' Creates the item through the function overload and returns it through the ByRef
        ' parameter, so callers can declare the variable and let this fill it.
        BelnorexItem = AddMainButton(Of T)()
    End Sub

    ''' <summary>
    ''' Add an item to the main menu
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="Item">The item to add</param>
    ''' <remarks></remarks>
    Public Function AddMainButton(Of T As {New, BarItem})(Optional ByRef Item As T = Nothing) As BelnorexBarItem(Of T)
        Dim out As New BelnorexBarItem(Of T)(Item)
        ' Inserting before the close button's first link keeps the close button last in the main
        ' menu.
        out.BarLink = mnuMain.InsertItem(CloseButton.Links(0), out)
        ' When the menu holds only one link after insertion, the close button's link is marked as
        ' starting a group.
        If mnuMain.ItemLinks.Count = 1 Then
            CloseButton.Links(0).BeginGroup = True
        End If
        Return out
    End Function

    ''' <summary>
    ''' Add an item to the reports menu button and begin group
    ''' </summary>
    ''' <typeparam name="T">The type of item</typeparam>
    ''' <param name="BelnorexItem">The item to add</param>
    ''' <remarks></remarks>
    Public Sub AddReportMenuButton(Of T As {New, BarItem})(ByRef BelnorexItem As BelnorexBarItem(Of T))
        BelnorexItem = AddReportMenuButton(Of T)()
    End Sub

    ''' <summary>
    ''' Add an item to the reports menu button and begin group
    ''' </summary>
    ''' <typeparam name="T">The type of item</typeparam>
    ''' <param name="Item">The item to add</param>
    ''' <returns>An new BelnorexBarItem of type T</returns>
    ''' <remarks></remarks>
    Public Function AddReportMenuButton(Of T As {New, BarItem})(Optional ByRef Item As T = Nothing) As BelnorexBarItem(Of T)
        Dim out As New BelnorexBarItem(Of T)(Item)
        ' Each item is appended to the end of the reports menu. The first link is marked as a
        ' group start on every call, and a menu hidden outside customisation becomes visible once
        ' it has content.
        out.BarLink = mnuReport.AddItem(out)

        mnuReport.Links(0).BeginGroup = True
        If mnuReport.Visibility = BarItemVisibility.OnlyInCustomizing Then
            mnuReport.Visibility = BarItemVisibility.Always
        End If
        Return out
    End Function

    ''' <summary>
    ''' Add an item to the toolbar, which gets added before add column menu.
    ''' </summary>
    ''' <typeparam name="T">The bar item type</typeparam>
    ''' <param name="BelnorexItem">The expandbaritem you want added</param>
    ''' <remarks>The toolbar has everything on single line, and will add item before add column and after any custom buttons added.</remarks>
    Public Sub AddToolbarButton(Of T As {New, BarItem})(ByRef BelnorexItem As BelnorexBarItem(Of T))
        BelnorexItem = AddToolbarButton(Of T)()
    End Sub

    ''' <summary>
    ''' Add an item to the toolbar, which gets added before add column menu.
    ''' </summary>
    ''' <typeparam name="T">The bar item type</typeparam>
    ''' <param name="Item">The actual bar item</param>
    ''' <remarks>The toolbar has everything on single line, and will add item before add column and after any custom buttons added.</remarks>
    Public Function AddToolbarButton(Of T As {New, BarItem})(Optional ByRef Item As T = Nothing) As BelnorexBarItem(Of T)
        Dim out As New BelnorexBarItem(Of T)(Item)
        Dim pos = 0
        ' Finds the position of the add-column menu among the visible links. If it is not visible,
        ' pos stays 0 and the item goes before the first visible link instead.
        For i = 0 To barMainBase.VisibleLinks.Count - 1
            If barMainBase.VisibleLinks(i).Item Is mnuAddColumn Then
                pos = i
                Exit For
            End If
        Next
        out.BarLink = barMainBase.InsertItem(barMainBase.VisibleLinks(pos), out)
        ' Only the first item ever added to the toolbar begins a group, separating custom buttons
        ' from the built-in ones; later items join that group.
        If ToolbarBarItemsAdded = False Then
            ToolbarBarItemsAdded = True
            out.BarLink.BeginGroup = True
        End If
        Return out
    End Function

    ''' <summary>
    ''' Add an item to the view menu button
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="BelnorexItem">The item to add</param>
    ''' <remarks></remarks>
    Public Sub AddViewButton(Of T As {New, BarItem})(ByRef BelnorexItem As BelnorexBarItem(Of T))
        BelnorexItem = AddViewButton(Of T)()
    End Sub

    ''' <summary>
    ''' Add an item to the view menu button
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="Item">The item to add</param>
    ''' <remarks></remarks>
    Public Function AddViewButton(Of T As {New, BarItem})(Optional ByRef Item As T = Nothing) As BelnorexBarItem(Of T)
        ' The bar item is placed before the View menu.
        Dim out As New BelnorexBarItem(Of T)(If(Item, Activator.CreateInstance(Of T)))
        ' Here a missing Item is replaced explicitly by a new instance of T before wrapping, and
        ' the link goes before the View menu's first link.
        out.BarLink = barMainBase.InsertItem(mnuView.Links(0), out)
        Return out
    End Function

    Public Overridable Sub FormLoaded()
    End Sub

    Public Overridable Sub FormLoading()
    End Sub

    ''' <summary>
    ''' Gets the criteria to filter data on this monitor
    ''' </summary>
    ''' <returns>A criteria operator that can be used when retrieving list of records</returns>
    ''' <remarks>This filter excludes the current gridcontrol.AutoFilterList</remarks>
    Public Overridable Function GetCriteria() As xResult(Of CriteriaOperator)
        ' The base implementation returns an empty result. Derived monitors override it to supply
        ' the criteria that LoadData passes to the grid load, that report buttons use and that
        ' exports record in the audit.
        Return New xResult(Of CriteriaOperator)
    End Function

    ''' <summary>
    ''' Gets the current filter
    ''' </summary>
    ''' <returns>A <see cref="CriteriaOperator">criteria operator</see> that is associated as the filter for the listview</returns>
    ''' <remarks>This does not include customised grid view filter</remarks>
    Public Overridable Function GetFilter() As xResult(Of CriteriaOperator)
        ' Uses the grid's active filter criteria, kept separate from GetCriteria so report buttons
        ' can ask whether to combine the two.
        If Not Me.GridView Is Nothing Then
            Return New xResult(Of CriteriaOperator)(Me.GridView.ActiveFilterCriteria)
        Else
            Return New xResult(Of CriteriaOperator)
        End If
    End Function

    Public Function GetUICustomisationKey() As String
        ' The key joins the form name and the grid view name, so monitors sharing a view name
        ' still differ when their form names differ.
        Return Me.Name & GridView.Name
    End Function

    Public Function IsFilterReady() As Boolean
        ' Starts True, so with no registered filter controls the filter counts as ready; the first
        ' control that is not ready ends the scan.
        Dim output As Boolean = True
        For Each control In FilterControls
            If control.IsReady = False Then
                output = False
                Exit For
            End If
        Next
        Return output
    End Function

    Public Overridable Sub LoadData()
        ' Each guard exits silently. A disposed form, a filter control still preparing or a load
        ' already in progress means this call is dropped, not queued.
        If Me.Disposing Or Me.IsDisposed Then Exit Sub
        If Not IsFilterReady() Then Exit Sub
        If IsLoading Then Exit Sub
        ' OnBeforeLoadData sets IsLoading and disables the grid, so every exit path below reaches
        ' OnAfterLoadData to undo that.
        OnBeforeLoadData()
        Dim cr As xResult(Of CriteriaOperator) = GetCriteria()

        ' A failed criteria result ends the load without querying; OnAfterLoadData still runs to
        ' re-enable the grid.
        If Not cr Is Nothing AndAlso cr.Succeeded = False Then
            OnAfterLoadData()
            Exit Sub
        End If

        ' Before the first successful load, the record count is checked unless the previous
        ' attempt stopped with the over-10,000 message, whose ending is the marker. For example,
        ' 12,345 matching records produce '12,345 records exists...' and no rows load. The next
        ' LoadData call skips this check because of the marker, clears it below and loads every
        ' record.
        If Not HasLoadedData Then
            If NoRecordsReturnedText Is Nothing OrElse Not NoRecordsReturnedText.EndsWith("to list all records.") Then
                Dim count = Session.GetObjectCount(MonitorType(), cr, IncludeInactiveRecords, False)
                If count > 10000 Then
                    NoRecordsReturnedText = String.Format("{0:#,#0} records exists, as this is over 10,000 auto loading stopped{1}{2}Refine search parameters or hit Refresh to continue to list all records.", count, Environment.NewLine, Environment.NewLine)
                    OnAfterLoadData()
                    Exit Sub
                End If
            End If
        End If

        ' Clears the marker so the grid shows the default empty message again if the full load
        ' returns nothing.
        If NoRecordsReturnedText IsNot Nothing AndAlso NoRecordsReturnedText.EndsWith("to list all records.") Then
            NoRecordsReturnedText = Nothing
        End If

        ' The load runs asynchronously, and the continuation marshals back to the UI thread before
        ' touching the form. HasLoadedData becomes True only when the task ends without exception,
        ' so a failed first load keeps the count check active.
        GridDataHelper.LoadData(Me.GridControl, Me.Session, MonitorType(), cr.Value, GridView, RequiredFields, IncludeInactiveRecords).ContinueWith(
            Sub(t)
                Me.UIThreadInvoke(
                    Sub()
                        If t.Exception IsNot Nothing Then
                            DevExpress.XtraEditors.XtraMessageBox.Show("Error Occurred in load data")
                            OnAfterLoadData()
                            Exit Sub
                        End If
                        HasLoadedData = True
                        OnAfterLoadData()
                    End Sub)
            End Sub)
    End Sub

    ''' <summary>
    ''' The base returns Nothing. A derived monitor returns its persistent type, which drives the
    ''' query, key property, icon, reports and the audit link table.
    ''' </summary>
    Public Overridable Function MonitorType() As Type
        Return Nothing
    End Function

    Public Sub OnFilterReadyChanged()
        ' Only the first transition to ready triggers the initial load; later readiness changes
        ' leave reloads to other LoadData callers.
        If fIsFilterReady = False AndAlso IsFilterReady() Then
            fIsFilterReady = True
            LoadDataInitial()
        End If
    End Sub

    Public Sub RegisterFilterControl(ByVal Control As BaseFilterControl)
        ' Registering the same control twice is ignored, so IsFilterReady checks each control
        ' once.
        If Not FilterControls.Contains(Control) Then
            FilterControls.Add(Control)
        End If
    End Sub

    Public Function GetFilteredRecords() As List(Of ViewRecord)
        Dim output As New List(Of ViewRecord)

        ' DataRowCount counts only rows passing the grid's filter. Indexes 0 to count minus one
        ' serve directly as data row handles, giving the records in their current view order.
        For i As Integer = 0 To GridView.DataRowCount - 1
            output.Add(CType(GridView.GetRow(i), ViewRecord))
        Next

        Return output
    End Function

    Public Overrides Sub UpdateHeaderVisibility()
        ' After the base form updates, the header panel and its menu check are kept in step with
        ' ShowHeader.
        MyBase.UpdateHeaderVisibility()
        HeaderPanel.Visible = ShowHeader
        mnuShowHeader.Checked = ShowHeader
    End Sub

    Protected Overridable Sub AfterSetupReports()
        ' Adds a Refresh Report Listing entry in its own group at the end of the report menu.
        ' Clicking it disposes the report session and clears the field so ReportSession creates a
        ' new one, then rebuilds the menus without awaiting the task.
        Dim BelnorexItem As New BelnorexBarItem(Of BarButtonItem)
        AddReportMenuButton(BelnorexItem)
        BelnorexItem.BarLink.BeginGroup = True
        BelnorexItem.Show("Refresh Report Listing", Belnorex.Resources.Images.RefreshSvg)
        AddHandler BelnorexItem.ItemClick, Sub()
                                             fReportSession.Dispose()
                                             fReportSession = Nothing
                                             SetupReports().DoNotAwait()
                                         End Sub

    End Sub

    Protected Overridable Sub BeforeSetupReports()
    End Sub

    Protected Overridable Function CustomAddColumnMenuItems() As List(Of BarItem)
        Return Nothing
    End Function

    Protected Function GetBaseBarManager() As BarManager
        Return BarManagerBase
    End Function

    Protected Overridable Function GetMonitorViewInfo() As GridViewCustomisationInfo
        Return Nothing
    End Function

    Protected Overridable Function GetRowCount() As Integer
        ' Overridable so derived monitors can report a different count; the row count label and
        ' the export audit both use it.
        Return Me.GridView.DataRowCount
    End Function

    Protected Overridable Sub OnAfterLoadData()
        ' Skips all cleanup when the grid is gone or the form is closing, since the controls
        ' touched below may be disposed.
        If Me.GridControl Is Nothing OrElse Me.Disposing OrElse Me.IsDisposed Then Exit Sub

        ' BeginUpdate batches focus and selection changes into one repaint. EndUpdate below is
        ' still reached when they fail, because each block catches its own exceptions.
        GridView.BeginUpdate()

        Try
            ' Searches the loaded XPView for the record whose key equals IdToFocus and converts
            ' that index to a row handle, since sorting or grouping can place it at another
            ' handle. A missing ID leaves focus unchanged.
            If IdToFocus > -1 Then
                Dim foundRow = -1
                For i = 0 To Me.CurrentData.Count - 1
                    If CurrentData(i)(KeyPropertyName) = IdToFocus Then
                        foundRow = i
                        Exit For
                    End If
                Next

                If foundRow >= 0 Then
                    Me.GridView.FocusedRowHandle = Me.GridView.GetRowHandle(foundRow)
                End If

                IdToFocus = -1
            End If
        Catch ex As Exception
        End Try

        Try
            ' Check selection is registered on demand and the existing selection is cleared. Each
            ' loaded record whose key is in IdsToSelect is then selected through its row handle.
            ' IdsToSelect is not cleared, so the same IDs are reselected after every load.
            If Me.IdsToSelect.Count > 0 Then
                If Me.GridCustomisation.Selection Is Nothing Then
                    Me.GridCustomisation.RegisterGridCheckSelection()
                End If

                Me.GridCustomisation.Selection.ClearSelection()

                For i = 0 To Me.CurrentData.Count - 1
                    If Me.IdsToSelect.Contains(CType(CurrentData(i)(KeyPropertyName), Integer)) Then
                        Me.GridCustomisation.Selection.SelectRow(Me.GridView.FindRow(Me.CurrentData(i)), True)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

        GridView.EndUpdate()

        OverlayUiExtensions.HideBusyOverlay(GridControl)

        ' Shows the finish time and the seconds since OnBeforeLoadData; a load of 1.234 seconds
        ' reads 'loaded in 1.23secs'.
        lblUpdated.Caption = String.Format("Updated: {0:h\:mm\:ss tt}, loaded in {1:n2}secs", Now, Now.Subtract(LoadStarted).TotalSeconds)

        ' Hides and stops the marquee, re-enables refresh and the grid, and clears ModifiedIds so
        ' edit markers last only until the next load. The clear raises a reset that refreshes the
        ' grid data.
        baseLoadingProgress.Visibility = BarItemVisibility.OnlyInCustomizing
        baseLoadingProgress.EditHeight = -1
        CType(Me.baseLoadingProgress.Edit, RepositoryItemMarqueeProgressBar).Stopped = True
        Me.RefreshButton.Enabled = True
        ModifiedIds.Clear()
        Me.GridControl.Enabled = True
        ' Cleared last, so a new LoadData is accepted only after the form is fully restored.
        IsLoading = False
    End Sub

    Protected Overridable Sub OnBeforeLoadData()
        ' Without a grid nothing is locked, and IsLoading stays False.
        If Me.GridControl Is Nothing Then Exit Sub
        IsLoading = True
        baseLoadingProgress.Visibility = BarItemVisibility.Always
        CType(Me.baseLoadingProgress.Edit, RepositoryItemMarqueeProgressBar).Stopped = False

        Me.RefreshButton.Enabled = False
        Me.GridControl.Enabled = False
        LoadStarted = Now
    End Sub

    Protected Overrides Sub OnSessionChanged()
        MyBase.OnSessionChanged()
        ' Caches the class metadata for MonitorType from the new session; with no session it
        ' becomes Nothing.
        fMonitorClassInfo = If(Session?.This.GetClassInfo(MonitorType()), Nothing)
    End Sub

    Protected Overridable Sub OpenFocusedRow()
        ' Group rows and the auto filter row have non-data handles, so only real records are
        ' opened.
        If GridView.IsDataRow(GridView.FocusedRowHandle) Then
            OpenRow(GridView.FocusedRowHandle)
        End If
    End Sub

    Protected Sub SetHeaderImage(ByVal Image As Image)
        BaseMonitorPictureEdit.Image = Image
    End Sub

    Protected Overridable Sub SetMonitorViewInfo(ByVal info As GridViewCustomisationInfo)
    End Sub

    Protected Overridable Sub SetupDefaultView()
    End Sub

    Protected Sub UpdateRowCount()
        ' Shown in the count label; the RowCountChanged handler calls this whenever the grid's row
        ' count changes.
        CountLabel.Caption = CStr(GetRowCount)
    End Sub

    Private Sub BarCheckItem1_CheckedChanged(sender As Object, e As ItemClickEventArgs)

    End Sub

    Private Sub BaseMonitor_BackColorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.BackColorChanged
        ' Keeps the header gradient in step with the form colour by reapplying the current header
        ' colour, whose setter reads BackColor.
        HeaderPanel.Appearance.BackColor = BackColor
        HeaderColor = fHeaderColor
    End Sub

    Private Sub BaseMonitor_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        If BarManagerBase.DockManager Is Nothing Then Exit Sub

        ' Each Close is expected to remove its panel from Panels, so index 0 always refers to the
        ' next open panel.
        While BarManagerBase.DockManager.Panels.Count <> 0
            BarManagerBase.DockManager.Panels(0).Close()
        End While

    End Sub

    Private Sub BaseMonitor_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
    End Sub

    Private Sub btnDockWindow_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnDockWindow.ItemClick
        DoDockUndockForm(btnDockWindow)
    End Sub

    Private Sub btnExportCSV_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnExportCSV.ItemClick
        ' Each export button passes its extension, dialog filter, options and matching grid export
        ' method. CSV uses a comma and TXT a tab separator, while both Excel formats export cell
        ' values instead of display text.
        ExportMonitor("csv", "Comma Separated Values|*.csv", New TextExportOptions(","), AddressOf GridView.ExportToText)
    End Sub

    Private Sub btnExportHTML_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnExportHTML.ItemClick
        ExportMonitor("htm", "Web Page|*.htm", New HtmlExportOptions, AddressOf GridView.ExportToHtml)
    End Sub

    Private Sub btnExportTXT_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnExportTXT.ItemClick
        ExportMonitor("txt", "Tab Separated File|*.txt", New TextExportOptions(vbTab), AddressOf GridView.ExportToText)
    End Sub

    Private Sub btnExportXLS_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnExportXLS.ItemClick
        ExportMonitor("xls", "Excel File|*.xls", New XlsExportOptions(TextExportMode.Value), AddressOf GridView.ExportToXls)
    End Sub

    Private Sub btnExportXLSX_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnExportXLSX.ItemClick
        ExportMonitor("xlsx", "Excel File|*.xlsx", New XlsxExportOptions(TextExportMode.Value), AddressOf GridView.ExportToXlsx)
    End Sub
    Private Sub btnViewExportAudit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnViewExportAudit.ItemClick
        ' Shows export audit entries for this monitor's type in a modal dialog that is disposed
        ' once closed.
        Using view As New frmViewMonitorAudit(Me.MonitorType)
            view.ShowDialog(Me)
        End Using
    End Sub

    Private Sub CloseButton_ItemClick(sender As Object, e As ItemClickEventArgs) Handles CloseButton.ItemClick
        Me.Close()
    End Sub

    Private Sub ExportMonitor(ByVal extension As String, ByVal filter As String, ByVal exportoptions As ExportOptionsBase, ByVal action As Action(Of String, ExportOptionsBase))
        Using save As New SaveFileDialog
            save.AddExtension = True
            save.DefaultExt = extension
            save.CheckPathExists = True
            ' The suggested name joins a fixed prefix, the header title, the current time to the
            ' minute and the extension; AddExtension restores the extension if the user drops it.
            save.FileName = String.Format("BMS_{0}_Listing_{1}.{2}", HeaderTitle, Now.ToString("dd-MMM-yy HHmm"), extension)
            save.Title = "Save BMS Listing"
            save.ShowHelp = False
            save.Filter = filter
            Dim result = save.ShowDialog
            If result = DialogResult.OK Then
                Try
                    ' The chosen exporter runs first, so the audit record is written only when the
                    ' export did not throw.
                    Call action(save.FileName, exportoptions)

                    ' add an audit record.
                    Dim audit As New Audit(Session)
                    ' The audit links to the monitor type name and stores the details twice, as
                    ' readable comment text and as XML in Value.
                    audit.AuditEvent = "monitor export"
                    audit.LinkTable = MonitorType().Name
                    Dim e As New AuditMonitorExportItem
                    e.ExportedBy = Me.Session.GetUserInfo(False).Username
                    e.ExportedOn = Date.Now
                    e.TableExported = HeaderTitle
                    e.RowsExported = GetRowCount()
                    ' Records GetCriteria rather than the grid's own filter, and reads 'no filter'
                    ' when the criteria value is Nothing.
                    e.FilterUsed = If(GetCriteria.Value?.ToString, "no filter")
                    e.ExportType = extension
                    audit.Comment = String.Format("{0} exported {1} which had {2} rows, with a filter of {3}", _
                                                  Session.GetUserInfo(False).Username, Me.HeaderTitle, GetRowCount(), e.FilterUsed)
                    audit.Value = e.GetXML
                    audit.Save(True, False, False)

                Catch ex As Exception
                    ' A failure in either the export or the audit save is shown to the user and
                    ' passed to the error reporter; the dialog is still disposed.
                    XtraMessageBox.Show($"Unable to export listing{Environment.NewLine}{ex.Message}{Environment.NewLine}{Environment.NewLine}Technical support will be advised of this error", "Error Occurred", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    BmsErrorReport.Report(ex)
                End Try
            End If
        End Using

    End Sub

    Private Function GetID(Optional ByVal rowHandle As Integer = Integer.MinValue) As Object
        ' Integer.MinValue is the grid's invalid row handle and here means no handle was passed,
        ' so the focused row is used.
        If rowHandle = Integer.MinValue Then rowHandle = GridView.FocusedRowHandle
        Dim row = CType(GridView.GetRow(rowHandle), ViewRecord)
        ' The row is cast to ViewRecord, and its key is read by the key property name.
        Return row(KeyPropertyName)
    End Function

    Private Sub grdvSale_BeforeLoadLayout(ByVal sender As Object, ByVal e As LayoutAllowEventArgs)
    End Sub

    Private Sub GridControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Enter opens the focused record, F5 reloads and F4 closes the monitor.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Enter Then
            OpenFocusedRow()
        ElseIf e.KeyCode = Keys.F5 Then
            LoadData()
        ElseIf e.KeyCode = Keys.F4 Then
            Me.Close()
        End If
    End Sub

    Private Sub GridControl_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
    End Sub

    Private Sub GridControl_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Opens only for a left double-click inside a row while a data row is focused.
        If e.Button = Windows.Forms.MouseButtons.Left And Me.GridView.CalcHitInfo(e.Location).InRow And GridView.IsDataRow(GridView.FocusedRowHandle) Then
            OpenFocusedRow()
        End If
    End Sub

    Private Sub GridCustomisation_CustomGridViewCustomisation(ByVal sender As Object, ByVal e As CustomGridViewCustomisationInfoEventArgs)
        ' Supplies the monitor-specific view information when the customisation helper asks; the
        ' base GetMonitorViewInfo returns Nothing.
        e.CustomisationInfo = GetMonitorViewInfo()
    End Sub

    Private Sub GridCustomisation_LoadDefaultView(ByVal sender As Object, ByVal e As EventArgs)
        ' Applies the default view, then loads. Before the first successful load it goes through
        ' LoadDataInitial, which also honours LoadDataOnOpen; otherwise it reloads
        ' unconditionally.
        SetupDefaultView()
        IsDefaultViewLoaded = True
        If HasLoadedData = False Then
            LoadDataInitial()
        Else
            LoadData()
        End If
    End Sub

    Private Sub GridCustomisation_ViewChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Passes the chosen view to the derived monitor and reloads so the new view's columns are
        ' filled.
        SetMonitorViewInfo(CType(sender, GridViewCustomisationInfo))
        IsDefaultViewLoaded = True
        ' After the over-10,000 stop only Refresh lists all records.
        If Not HasLoadedData AndAlso NoRecordsReturnedText.EndsWith("to list all records.") Then Exit Sub
        LoadData()
    End Sub

    Property NoRecordsReturnedText As String
        Get
            ' Falls back to the default message when no custom text is set, so the getter never
            ' returns Nothing.
            Return If(fNoRecordsReturnedText Is Nothing, "No records match the current filter criteria", fNoRecordsReturnedText)
        End Get
        Set(value As String)
            fNoRecordsReturnedText = value
        End Set
    End Property

    Private Sub GridView_CustomDrawEmptyForeground(sender As Object, e As CustomDrawEventArgs)
        Dim str As String = NoRecordsReturnedText
        ' Draws the message in bold 10-point Tahoma, 5 pixels in from the top left of the empty
        ' area, in a box of the measured text size plus 5 pixels.
        Using fnt As New Font("Tahoma", 10, FontStyle.Bold)
            Dim size As SizeF = e.Cache.CalcTextSize(str, fnt)
            Dim viewInfo As GridViewInfo = CType(GridView.GetViewInfo(), GridViewInfo)
            Dim r As RectangleF = New RectangleF(viewInfo.ViewRects.EmptyRows.Left + 5, viewInfo.ViewRects.EmptyRows.Top + 5, size.Width + 5, size.Height + 5)
            e.Cache.DrawString(str, fnt, Brushes.Black, r)
        End Using
    End Sub

    Private Sub GridView_CustomDrawRowIndicator(sender As Object, e As RowIndicatorCustomDrawEventArgs)
        ' Only data rows whose key is not Nothing are checked; other rows keep default drawing.
        If GridView.IsDataRow(e.RowHandle) = False Then Exit Sub

        Dim row = TryCast(GridView.GetRow(e.RowHandle), ViewRecord)

        If row(KeyPropertyName) Is Nothing Then Exit Sub

        Dim Id As Integer = CInt(row(KeyPropertyName))

        ' Rows edited through quick edit get an orange indicator with a black border inset 1
        ' pixel, and any indicator image is drawn unscaled a further 3 pixels in. For a 20 by 18
        ' indicator at 0,0, the border is 18 by 16 at 1,1 and the image starts at 4,4. Handled
        ' stops the default painting.
        If ModifiedIds.Contains(Id) AndAlso e.Info.IsRowIndicator Then
            e.Appearance.BackColor = Color.FromArgb(255, 128, 0)
            e.Appearance.DrawBackground(e.Cache, e.Bounds)
            Dim r As Rectangle = e.Bounds
            r.Inflate(-1, -1)
            e.Cache.DrawRectangle(Pens.Black, r)
            If e.Info.ImageIndex >= 0 Then
                'Draw a custom image
                Dim img As Image = CType(e.Info.ImageCollection, ImageCollection).Images(e.Info.ImageIndex)
                r.Inflate(-3, -3)
                e.Cache.DrawImageUnscaled(img, r)
            End If
            e.Handled = True
        End If

    End Sub

    Private Sub GridView_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
        OnPopupMenuShowing(sender, e)
    End Sub

    Private Sub GridView_Row_Edit(ByVal sender As Object, ByVal e As EventArgs)
        Dim menuitem = TryCast(sender, DXMenuItem)
        Dim RowId As Integer = -1
        Dim columnname As String = String.Empty

        ' The menu item's Tag holds 'rowHandle|columnName'; '5|Price' gives row handle 5 and
        ' column Price. An unparsable handle leaves RowId at -1, so nothing is edited.
        Dim args = menuitem.Tag.ToString.Split("|"c)
        Int32.TryParse(args(0), RowId)
        columnname = args(1)

        ' Dotted names are paths through related objects, which this quick edit does not write
        ' back.
        If columnname.Contains(".") Then
            XtraMessageBox.Show("This is a related field and unfortunately can't be edited")
            Exit Sub
        End If

        If RowId > -1 And Not String.IsNullOrEmpty(columnname) Then
            Dim type As Type
            Try
                ' Looks up a public instance property of that name on the monitor type; a missing
                ' property throws here, and the user is told.
                type = Me.MonitorType.GetProperty(columnname, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public).PropertyType
            Catch ex As Exception
                XtraMessageBox.Show("Unable to determine type of field, contact support")
                Exit Sub
            End Try

            ' Nullable properties are unwrapped, so Integer? is handled as Integer.
            If Nullable.GetUnderlyingType(type) IsNot Nothing Then
                type = Nullable.GetUnderlyingType(type)
            End If

            Dim result As Object = Nothing
            Dim value As Object = Me.GridView.GetRowCellValue(RowId, columnname)
            Dim title As String = String.Format("New Value for {0}", columnname)
            Dim caption As String = "Quick Edit Value"
            ' Shows an input box matching the property type; Decimal columns formatted as c2 get a
            ' currency box. Types other than Integer, Decimal, String, Boolean and Date leave
            ' result Nothing, so nothing is saved.
            If type Is GetType(Integer) Then
                result = XtraInputBoxHelper.ShowInteger(caption, title, CType(value, Integer))
            ElseIf type Is GetType(Decimal) Then
                If Me.GridView.Columns(columnname).DisplayFormat.FormatString = "c2" Then
                    result = XtraInputBoxHelper.ShowCurrency(caption, title, CType(value, Decimal))
                Else
                    result = XtraInputBoxHelper.ShowDecimal(caption, title, CType(value, Decimal))
                End If
            ElseIf type Is GetType(String) Then
                result = XtraInputBoxHelper.ShowText(caption, title, CType(value, String))
            ElseIf type Is GetType(Boolean) Then
                result = XtraInputBoxHelper.ShowCheck(caption, title, CType(value, Boolean?))
            ElseIf type Is GetType(Date) Then
                result = XtraInputBoxHelper.ShowDateTime(caption, title, CType(value, Date?))
            End If

            ' A Nothing result or one equal to the current cell is not saved. Otherwise the object
            ' is fetched by key in the monitor's session, the member is set and committed at once,
            ' and the key is added to ModifiedIds, which refreshes the grid data and marks the row
            ' indicator.
            If result IsNot Nothing AndAlso result <> Me.GridView.GetRowCellValue(RowId, columnname) Then
                ShowBusyOverlay(Me, False)
                Dim obj = CType(Me.Session.GetObjectByKey(Me.MonitorType, GetID(RowId)), BaseObject)
                obj.SetMemberValue(columnname, result)
                Me.Session.CommitChanges()
                ModifiedIds.Add(CInt(GetID(RowId)))
                Me.GridView.RefreshRow(RowId)
                HideBusyOverlay(Me)
            End If
        End If
    End Sub

    Private Sub GridView_Row_Open(ByVal sender As Object, ByVal e As EventArgs)
        Dim menuitem = TryCast(sender, DXMenuItem)
        If Not menuitem Is Nothing Then
            ' The open menu item's Tag holds the row handle to open.
            OpenRow(CInt(menuitem.Tag))
        End If
    End Sub

    Private Sub GridView_RowCellClick(ByVal sender As Object, ByVal e As RowCellClickEventArgs)
        ' Ctrl+click copies the clicked cell's text to the clipboard; the check needs Control
        ' alone, not combined with Shift or Alt.
        If Control.ModifierKeys = Keys.Control AndAlso Not e.CellValue Is Nothing Then
            Windows.Forms.Clipboard.SetText(e.CellValue.ToString)
        End If
    End Sub

    Private Sub GridView_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateRowCount()
    End Sub

    Private Sub GridView_RowStyle(ByVal sender As Object, ByVal e As RowStyleEventArgs)
        ' Caps row height at 50 pixels and resets heights under 10 to -1, the grid's default
        ' automatic height.
        If GridView.RowHeight > 50 Then
            GridView.RowHeight = 50
        ElseIf GridView.RowHeight < 10 Then
            GridView.RowHeight = -1
        End If
    End Sub

    Private Sub LoadDataInitial()
        ' An initial load needs all four: loading on open enabled, no successful load yet, no load
        ' running and a default view applied. LoadData checks filter readiness again.
        If LoadDataOnOpen = True And HasLoadedData = False And IsLoading = False And IsDefaultViewLoaded = True Then
            LoadData()
        End If
    End Sub

    Private Sub mnuShowHeader_CheckedChanged(sender As Object, e As ItemClickEventArgs) Handles mnuShowHeader.CheckedChanged
        ' Ignored during initialisation; otherwise ShowHeader is written only when it differs from
        ' the check state.
        If IsInitializing = False Then
            If ShowHeader <> mnuShowHeader.Checked Then
                ShowHeader = mnuShowHeader.Checked
            End If
        End If
    End Sub

    Private Sub ModifiedIds_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
        ' Additions and resets, such as the clear after a load, refresh the grid data so row
        ' indicators repaint; removals are not acted on.
        If e.ListChangedType = ListChangedType.ItemAdded Or e.ListChangedType = ListChangedType.Reset Then
            GridView.RefreshData()
        End If
    End Sub

    Private Sub OpenButtonEdit_ButtonClick(ByVal sender As Object, ByVal e As ButtonPressedEventArgs)
        OpenFocusedRow()
    End Sub

    Private Sub Refresh_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles RefreshButton.ItemClick
        LoadData()
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets the <see cref="AccessSecurityGroup"/> that relates to this type of monitor
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Must exist in the securitysystem</remarks>
    ReadOnly Property AccessSecurity As AccessSecurityGroup
        Get
            ' Looked up lazily from the security structure for the monitor type and cached;
            ' outside design mode a Nothing result is retried on each access.
            If Not DesignMode AndAlso fAccessSecurity Is Nothing Then
                fAccessSecurity = SecuritySystem.Structure.FindForType(Of ISecurityAccess)(MonitorType())?.Access
            End If
            Return fAccessSecurity
        End Get
    End Property

    Property CanExport() As Boolean
        Get
            Return _canExport
        End Get
        Set(ByVal value As Boolean)
            _canExport = value
            ' The export menu shows only while exporting is allowed; otherwise it is reachable
            ' only in toolbar customisation.
            If Me.CanExport Then
                Me.mnuExport.Visibility = BarItemVisibility.Always
            Else
                Me.mnuExport.Visibility = BarItemVisibility.OnlyInCustomizing
            End If
        End Set
    End Property

    Public ReadOnly Property CurrentData As XPView
        Get
            ' Nothing when the grid is unbound or bound to something other than an XPView;
            ' focusing and selecting after a load depend on it.
            Return TryCast(Me.GridControl.DataSource, XPView)
        End Get
    End Property

    Public ReadOnly Property CurrentDataRow As ViewRecord
        Get
            Return TryCast(GridView.GetFocusedRow(), ViewRecord)
        End Get
    End Property

    Public Property GridControl() As GridControl
        Get
            Return _gridControl
        End Get
        Set(ByVal value As GridControl)
            ' detach any events if applicable.
            If GridControl IsNot Nothing Then
                RemoveHandler GridView.RowStyle, AddressOf GridView_RowStyle
                RemoveHandler GridControl.MouseDoubleClick, AddressOf GridControl_MouseDoubleClick
                RemoveHandler GridControl.KeyDown, AddressOf GridControl_KeyDown
                RemoveHandler GridView.PopupMenuShowing, AddressOf GridView_PopupMenuShowing
                RemoveHandler Me.GridView.BeforeLoadLayout, AddressOf grdvSale_BeforeLoadLayout
                RemoveHandler GridView.CustomDrawEmptyForeground, AddressOf GridView_CustomDrawEmptyForeground
                RemoveHandler GridView.RowCountChanged, AddressOf GridView_RowCountChanged
                RemoveHandler GridView.CustomDrawRowIndicator, AddressOf GridView_CustomDrawRowIndicator
                RemoveHandler ModifiedIds.ListChanged, AddressOf ModifiedIds_ListChanged
                dragDropHandler.Detach(GridControl)
            End If
            _gridControl = value

            ' attach any events if applicable.
            If GridControl IsNot Nothing Then
                ' ForceInitialize makes sure MainView and its columns exist before the view is
                ' configured and handlers are attached.
                GridControl.ForceInitialize()
                GridView.OptionsBehavior.AllowPixelScrolling = DefaultBoolean.True
                AddHandler GridView.RowStyle, AddressOf GridView_RowStyle
                AddHandler GridControl.MouseDoubleClick, AddressOf GridControl_MouseDoubleClick
                AddHandler GridView.RowCellClick, AddressOf GridView_RowCellClick
                AddHandler GridControl.KeyDown, AddressOf GridControl_KeyDown
                AddHandler GridView.PopupMenuShowing, AddressOf GridView_PopupMenuShowing
                AddHandler Me.GridView.BeforeLoadLayout, AddressOf grdvSale_BeforeLoadLayout
                AddHandler GridView.CustomDrawEmptyForeground, AddressOf GridView_CustomDrawEmptyForeground
                AddHandler GridView.RowCountChanged, AddressOf GridView_RowCountChanged
                AddHandler GridView.CustomDrawRowIndicator, AddressOf GridView_CustomDrawRowIndicator
                AddHandler ModifiedIds.ListChanged, AddressOf ModifiedIds_ListChanged
                dragDropHandler.Attach(GridControl)
                BarManagerBase.ForceInitialize()
                ' Data-bound columns cannot take cell focus, while unbound columns keep their own
                ' setting.
                For Each grd As GridColumn In GridView.Columns
                    If grd.UnboundType = DevExpress.Data.UnboundColumnType.Bound Then
                        grd.OptionsColumn.AllowFocus = False
                    End If
                Next
                GridView.OptionsView.ShowAutoFilterRow = True
                GridView.OptionsMenu.ShowConditionalFormattingItem = True
                GridView.OptionsMenu.ShowAddNewSummaryItem = DefaultBoolean.[True]
                GridView.OptionsMenu.ShowDateTimeGroupIntervalItems = True
                GridView.OptionsMenu.ShowFooterItem = True
                GridView.OptionsMenu.ShowGroupSortSummaryItems = True
                GridView.OptionsMenu.ShowGroupSummaryEditorItem = True
                GridView.OptionsMenu.ShowSplitItem = True
                GridView.OptionsView.ColumnAutoWidth = False
                Me.ViewOptionAutoFitColumnsButton.Down = False
                ' Layouts are saved with all column options and tagged with version 5, and focus
                ' is drawn around the whole row.
                GridView.OptionsLayout.LayoutVersion = "5"
                GridView.OptionsLayout.Columns.StoreAllOptions = True
                GridView.FocusRectStyle = DrawFocusRectStyle.RowFocus
            End If
        End Set
    End Property

    Public ReadOnly Property GridView() As GridView
        Get
            If GridControl IsNot Nothing Then
                ' Assumes the main view is a GridView; returns Nothing until a grid is assigned.
                Return CType(GridControl.MainView, GridView)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Property HeaderColor() As Color
        Get
            Return fHeaderColor
        End Get
        Set(ByVal value As Color)
            fHeaderColor = value
            ' Transparent means no accent, so both gradient colours equal the form background;
            ' otherwise the header fades from the background to the chosen colour.
            If fHeaderColor = Color.Transparent Then
                HeaderPanel.Appearance.BackColor2 = Me.BackColor
            Else
                HeaderPanel.Appearance.BackColor2 = fHeaderColor
            End If

            HeaderPanel.Appearance.BackColor = Me.BackColor
        End Set
    End Property

    Public Property HeaderTitle() As String
        Get
            Return BaseMonitorLabel.Text
        End Get
        Set(ByVal value As String)
            BaseMonitorLabel.Text = value
        End Set
    End Property

    ReadOnly Property IdsToSelect() As List(Of Integer)
        Get
            ' Created on first access; callers add keys before a load, and OnAfterLoadData selects
            ' the matching rows.
            If fIdsToSelect Is Nothing Then
                fIdsToSelect = New List(Of Integer)
            End If
            Return fIdsToSelect
        End Get
    End Property

    Public Property IncludeInactiveRecords() As Boolean
        Get
            Return _IncludeInactiveRecords
        End Get
        Set(ByVal value As Boolean)
            _IncludeInactiveRecords = value
        End Set
    End Property

    Public ReadOnly Property KeyPropertyName() As String
        Get
            ' Cached once both a session and a monitor type exist; until then it returns Nothing
            ' and is retried on the next access.
            If (Me.fKeyPropertyName Is Nothing) AndAlso (Not Me.Session Is Nothing) AndAlso (Not MonitorType() Is Nothing) Then
                Me.fKeyPropertyName = Me.Session.This.GetClassInfo(MonitorType).KeyProperty.Name
            End If
            Return Me.fKeyPropertyName
        End Get
    End Property

    Public Property LoadDataOnOpen() As Boolean
        Get
            Return floadDataOnOpen
        End Get
        Set(ByVal value As Boolean)
            floadDataOnOpen = value
        End Set
    End Property

    Public ReadOnly Property ModifiedIds() As BindingList(Of Integer)
        Get
            Return _ModifiedIds
        End Get
    End Property

    Public ReadOnly Property MonitorClassInfo As DevExpress.Xpo.Metadata.XPClassInfo
        Get
            Return fMonitorClassInfo
        End Get
    End Property

    Public Property OpenButtonEdit As RepositoryItemButtonEdit
        Get
            Return _OpenButtonEdit
        End Get
        Set(ByVal value As RepositoryItemButtonEdit)
            _OpenButtonEdit = value
            ' Removing before adding keeps a single handler when the same repository item is
            ' assigned again.
            If OpenButtonEdit IsNot Nothing Then
                RemoveHandler OpenButtonEdit.ButtonClick, AddressOf OpenButtonEdit_ButtonClick
                AddHandler OpenButtonEdit.ButtonClick, AddressOf OpenButtonEdit_ButtonClick
            End If
        End Set
    End Property

    Public ReadOnly Property RequiredFields As FieldNameCollection
        Get
            Return fRequiredFields
        End Get
    End Property

    Public Property ShortTitle As String
        Get
            Return _shortTitle
        End Get
        Set(ByVal value As String)
            _shortTitle = value
        End Set
    End Property

#End Region

#Region " Protected Fields & Properties "

    Protected Property AllowDetailOpen As Boolean
        Get
            Return Me.fAllowDetailOpen
        End Get
        Set(value As Boolean)
            Me.fAllowDetailOpen = value
        End Set
    End Property

#End Region

#Region " Private Properties "

    Private ReadOnly Property ReportSession As BelnorexSession
        Get
            ' Created on first use and kept; the Refresh Report Listing entry disposes and clears
            ' it to force a new session.
            If fReportSession Is Nothing Then
                fReportSession = DataModule.CreateSession
            End If
            Return fReportSession
        End Get
    End Property

#Region "Report Creation"
    Async Function SetupReports() As Task
        ' we want to empty the mnu then re-attach.
        RemoveBarItemLinks(mnuReport)
        BeforeSetupReports()

        ' remove the old row reports menu.
        If Not RowReportMenu Is Nothing Then
            RowReportMenu.Dispose()
            RowReportMenu = Nothing
        End If

        ' A new row report submenu replaces the disposed one on each call.
        RowReportMenu = New DXSubMenuItem("Reports")

        If Not ReportSession Is Nothing Then
            ' The query runs on a worker thread. The code after Await adds menu items and resumes
            ' on the captured context, which is the UI thread when called from the form.
            Dim folder = Await Task.Run(Function()
                                            Dim userrole = SecuritySystem.GetUserRoleIds(ReportSession.UserId).ToList

                                            Dim criteria As CriteriaOperator = Nothing
                                            ' Matches reports whose data type equals the monitor
                                            ' type name and that are flagged for the monitor or
                                            ' the detail view. Users who are not super users also
                                            ' need one of their role IDs among the report's roles.
                                            ' Results are sorted by title.
                                            criteria = criteria.AddWith(New BinaryOperator(ReportInfo.Fields.DataType, New OperandValue(MonitorType().Name), BinaryOperatorType.Equal), GroupOperatorType.And)
                                            criteria = criteria.AddWith(New BinaryOperator(ReportInfo.Fields.ShowInMonitor, New OperandValue(True), BinaryOperatorType.Equal).AddWith(New BinaryOperator(ReportInfo.Fields.ShowInDetail, New OperandValue(True), BinaryOperatorType.Equal), GroupOperatorType.Or), GroupOperatorType.And)

                                            If IsSuperUser(ReportSession.UserId) = False Then
                                                criteria = criteria.AddWith(New ContainsOperator(ReportInfo.Fields.UserRoles, New InOperator(Data.Objects.UserRole.Fields.ID, userrole.ConvertTo(Of OperandValue)(Function(i) New OperandValue(i)))), GroupOperatorType.And)
                                            End If

                                            Dim out = ReportSession.GetCollection(Of ReportInfo)(criteria, False, New SortProperty() {New SortProperty(ReportInfo.Fields.Title, SortingDirection.Ascending)}, False, False)
                                            Dim count = out.Count
                                            Return out

                                        End Function)
            For Each ri In folder
                ' A ShowInDetail report becomes a row report item; its click reads the focused
                ' row's key at click time and opens the report filtered to that single record.
                If ri.ShowInDetail Then
                    Dim mnui As New DXMenuItem
                    mnui.Caption = ri.Title
                    mnui.Tag = ri

                    If String.IsNullOrEmpty(ri.Description) = False Then
                        Dim stt As New SuperToolTip
                        stt.Items.Add(New ToolTipItem With {.Text = ri.Description})
                        mnui.SuperTip = stt
                    End If

                    AddHandler mnui.Click, Sub()
                                               Dim rowCriteria As CriteriaOperator = New OperandProperty(KeyPropertyName) = New OperandValue(GetID())
                                               DefaultFormHandler.Handler.OpenReport(CType(mnui.Tag, ReportInfo), rowCriteria)
                                           End Sub

                    RowReportMenu.Items.Add(mnui)
                End If

                ' A ShowInMonitor report becomes a report menu button, so a report with both flags
                ' appears in both places.
                If ri.ShowInMonitor Then
                    Dim BelnorexItem As New BelnorexBarItem(Of BarButtonItem)
                    AddReportMenuButton(BelnorexItem)

                    BelnorexItem.Show(ri.Title)
                    If String.IsNullOrEmpty(ri.Description) = False Then
                        Dim stt As New SuperToolTip
                        stt.Items.Add(New ToolTipItem With {.Text = ri.Description})
                        BelnorexItem.SuperTip = stt
                    End If
                    BelnorexItem.Tag = ri
                    AddHandler BelnorexItem.ItemClick, Sub()
                                                         ' On click, the monitor criteria are combined with
                                                         ' the grid's active filter on Yes, used alone on No,
                                                         ' and the report is not opened on Cancel. With no
                                                         ' active grid filter, no question is asked.
                                                         Dim crite As CriteriaOperator = GetCriteria().Value
                                                         Dim fltr As xResult(Of CriteriaOperator) = GetFilter()
                                                         If fltr.Succeeded AndAlso Not fltr.Value Is Nothing Then
                                                             Dim msgresult As DialogResult = XtraMessageBox.Show("Include current filter in criteria for reporting?", "Include Filter?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                                             If msgresult = DialogResult.Yes Then
                                                                 If crite Is Nothing Then
                                                                     crite = fltr.Value
                                                                 Else
                                                                     crite = crite.AddWith(fltr.Value, GroupOperatorType.And)
                                                                 End If
                                                             ElseIf msgresult = DialogResult.Cancel Then
                                                                 Exit Sub
                                                             End If
                                                         End If
                                                         DefaultFormHandler.Handler.OpenReport(CType(BelnorexItem.Tag, ReportInfo), crite)
                                                     End Sub
                End If
            Next

            ' Adds the refresh entry last, and only when a report session exists.
            AfterSetupReports()
        End If
    End Function
#End Region

#End Region

End Class
End Namespace
