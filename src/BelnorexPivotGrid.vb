' A DevExpress user control that lets the user pivot the rows of a grid's data source, chart the
' pivot result and export it. Data flows from the grid's data source into gcPivot, and chartMain
' takes its data from gcPivot. SyncPivotFields keeps the pivot fields matched to the grid view's
' columns. Check boxes set which pivot cells and totals reach the chart. Right-click menus add
' fiscal date groupings, summary types, field copy and rename, and totals toggles; the fiscal
' groupings are stored in a field's Tag and turned into values by gcPivot_CustomGroupInterval.
Imports System.IO

Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Designer
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPivotGrid.Data
Imports Belnorex.Extensions.DateExtensionModule
Imports Belnorex.Extensions.LayoutControlUiExtensions

Public Class BelnorexPivotGrid

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Backing field for GridCustomisation. SyncPivotFields reads GridCustomisation.GridView, so
    ''' the helper must be assigned before any column sync runs.
    ''' </summary>
    Dim fGridCustomisation As xUi.GridCustomisationHelper

    ''' <summary>
    ''' Bar manager, toolbar bar and button wrappers for the pivot toolbar; the ItemClick and
    ''' DownChanged handlers below act on these items.
    ''' </summary>
    Dim fBarManager As DevExpress.XtraBars.BarManager
    Dim btnPivotReloadColumns As BelnorexBarItem(Of BarButtonItem)
    Dim btnPivotShowChart As BelnorexBarItem(Of BarButtonItem)
    Dim btnPivotShowChartOptions As BelnorexBarItem(Of BarButtonItem)
    Dim btnPivotExportMenu As BelnorexBarItem(Of BarSubItem)

    Dim btnPivotExportGrid As BelnorexBarItem(Of BarButtonItem)
    Dim btnPivotExportChartClipboard As BelnorexBarItem(Of BarButtonItem)
    Dim btnPivotExportChartFile As BelnorexBarItem(Of BarButtonItem)
    Dim btnPivotShowChartDesigner As BelnorexBarItem(Of BarButtonItem)
    Dim barPivot As Bar


    ''' <summary>
    ''' Created on first request and then reused, so both designer buttons open the same designer
    ''' bound to chartMain.
    ''' </summary>
    Dim PivotChartDesigner As ChartDesigner
    ''' <summary>
    ''' Re-entrancy guard: it stays True while UpdateChartOptions writes its settings, so a nested
    ''' call made during that time returns at once.
    ''' </summary>
    Private UpdatingPivotChartOptions As Boolean = False

    Public Property GridCustomisation As Belnorex.xUi.GridCustomisationHelper
        Get
            Return fGridCustomisation
        End Get
        Set(value As Belnorex.xUi.GridCustomisationHelper)
            ' The helper is stored before Init is called, so Init can read it through the
            ' property; each assignment, including a reassignment, runs Init again.
            fGridCustomisation = value
            Init()
        End Set
    End Property

    Public ReadOnly Property PivotGrid As DevExpress.XtraPivotGrid.PivotGridControl
        Get
            Return gcPivot
        End Get
    End Property

    Public ReadOnly Property Chart As DevExpress.XtraCharts.ChartControl
        Get
            Return chartMain
        End Get
    End Property

    ''' <summary>
    ''' The pivot gets the same data source as the helper's grid control, and the chart is bound to
    ''' the pivot control rather than to the raw rows. The chart therefore plots the pivot's
    ''' summarised cells, shaped by OptionsChartDataSource.
    ''' </summary>
    Private Sub GridCustomisation_GridControl_DataSouceChanged(sender As Object, e As EventArgs)
        gcPivot.DataSource = GridCustomisation.GridControl.DataSource
        chartMain.DataSource = gcPivot
    End Sub

    ''' <summary>
    ''' When the show-chart toggle is pressed, the chart-options button is shown; when it is
    ''' released, the button is hidden. The null check covers the case where the options button has
    ''' not been set.
    ''' </summary>
    Private Sub btnPivotShowChart_DownChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim down As Boolean = DirectCast(e.Item, BarButtonItem).Down

        If btnPivotShowChartOptions IsNot Nothing Then
            If down Then
                btnPivotShowChartOptions.Show()
            Else
                btnPivotShowChartOptions.Hide()
            End If
        End If
    End Sub

    Private Sub btnPivotExportChartFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Using dlg As SaveFileDialog = New SaveFileDialog()
            dlg.DefaultExt = ".png"
            dlg.Filter = "PNG|*.png"
            ' The timestamp uses a two-digit year, an abbreviated month name, the day, then hour
            ' and minute. Two exports in the same minute therefore propose the same file name.
            dlg.FileName = "BMSSaleChart-" + Now.ToString("yy-MMM-dd,HHmm") + ".png"

            ' The chart is written only when the dialog returns OK; cancelling writes nothing.
            If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Export the chart to a PNG image.
                chartMain.ExportToImage(dlg.FileName, System.Drawing.Imaging.ImageFormat.Png)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' No Filter is set here, so DefaultExt alone supplies the .xlsx extension when the user types
    ''' a name without one.
    ''' </summary>
    Private Sub btnPivotExportGrid_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Using dlg As SaveFileDialog = New SaveFileDialog()
            dlg.DefaultExt = ".xlsx"
            dlg.FileName = "BMSSaleData-" + Now.ToString("yy-MMM-dd,HHmm") + ".xlsx"

            If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    gcPivot.ExportToXlsx(dlg.FileName)
                    ' After a successful export, the file is opened with the shell's associated
                    ' application. A failure in either the export or the open is shown in a
                    ' message box rather than raised.
                    System.Diagnostics.Process.Start(dlg.FileName)
                Catch ex As Exception
                    XtraMessageBox.Show(ex.Message)
                End Try
            End If
        End Using
    End Sub

    Private Sub btnPivotShowChartDesigner_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Same lazy creation as btnShowDesigner_Click.
        If PivotChartDesigner Is Nothing Then
            PivotChartDesigner = New ChartDesigner(chartMain)
        End If
        PivotChartDesigner.ShowDialog()
    End Sub

    ''' <summary>
    ''' The options layout group and its splitter follow the toggle's Down state together, so
    ''' neither is left visible without the other.
    ''' </summary>
    Private Sub btnShowChartOptions_DownChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        lgPivotChartOptions.SetVisible(DirectCast(e.Item, BarButtonItem).Down)
        splitterOptions.SetVisible(DirectCast(e.Item, BarButtonItem).Down)
    End Sub

    Private Sub btnPivotExportChartClipboard_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        'Export the chart to the clipboard.
        Dim ms As New MemoryStream()
        Try

            ' The chart is rendered as an enhanced metafile so it stays vector when pasted.
            chartMain.ExportToImage(ms, System.Drawing.Imaging.ImageFormat.Emf)
            ' ExportToImage leaves the stream position at the end. Rewinding lets the Metafile
            ' constructor read the image from its start.
            ms.Seek(0, SeekOrigin.Begin)
            Dim cm = New Imaging.Metafile(ms)
            ' The control's window handle is passed to the clipboard helper along with the
            ' metafile.
            ClipboardMetafileHelper.PutEnhMetafileOnClipboard(Handle, cm)
        Finally
            ' Runs even if export or clipboard placement throws, so the memory stream is always
            ' closed.
            ms.Close()
        End Try
    End Sub

    Private Sub btnPivotReloadColumns_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        SyncPivotFields()
    End Sub

    ''' <summary>
    ''' Works in two passes. The first pass adds or updates one pivot field per grid column, matched
    ''' by FieldName. The second pass removes pivot fields whose FieldName has no grid column.
    ''' Caption, unbound settings and display format are copied on every sync, so edits to the grid
    ''' columns carry over to existing pivot fields. Nothing happens when the helper has no
    ''' GridView.
    ''' </summary>
    Private Sub SyncPivotFields()

        If GridCustomisation.GridView IsNot Nothing Then
            For Each col As GridColumn In GridCustomisation.GridView.Columns
                Dim field As PivotGridField = gcPivot.Fields(col.FieldName)
                If field Is Nothing Then
                    field = New PivotGridField
                    ' New fields are named from the column's Name with a "pivot" prefix. Lookup is
                    ' by FieldName, so this name only labels the field.
                    field.Name = "pivot" + col.Name
                    gcPivot.Fields.Add(field)
                End If
                field.Caption = col.Caption
                field.FieldName = col.FieldName
                field.UnboundType = col.UnboundType
                field.UnboundExpression = col.UnboundExpression
                field.CellFormat.Assign(col.DisplayFormat)
            Next
            ' Do...Loop While tests its condition only after the first pass through the loop. This
            ' guard keeps Fields(0) from being read when there are no fields.
            If gcPivot.Fields.Count > 0 Then
                Dim i As Integer = 0
                Do
                    Dim field As PivotGridField = gcPivot.Fields(i)
                    Dim col As GridColumn = GridCustomisation.GridView.Columns(field.FieldName)
                    If col Is Nothing Then
                        gcPivot.Fields.Remove(field)
                        ' After a Remove, the next field shifts into slot i, so i is stepped back
                        ' before the increment. For example, with fields A, B, C where B has no
                        ' column: at i=1, B is removed, i goes to 0 then 1, and C is checked.
                        i -= 1
                    End If
                    i += 1
                Loop While i < gcPivot.Fields.Count
            End If
        End If
    End Sub

    Private Sub chkShowPointLabels_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Copies each check box onto the pivot's chart-data options and the series label visibility.
    ''' Each call rewrites all seven settings, not just the one that changed.
    ''' </summary>
    Private Sub UpdateChartOptions()
        If UpdatingPivotChartOptions Then Exit Sub

        UpdatingPivotChartOptions = True

        With gcPivot.OptionsChartDataSource
            .SelectionOnly = chkSelectionOnly.Checked
            .ProvideDataByColumns = chkVertical.Checked
            .ProvideRowTotals = chkRowTotals.Checked
            .ProvideRowGrandTotals = chkRowGrandTotals.Checked
            .ProvideColumnTotals = chkColumnTotals.Checked
            .ProvideColumnGrandTotals = chkColumnGrandTotals.Checked
        End With
        chartMain.SeriesTemplate.LabelsVisibility = If(chkShowLabels.Checked, DefaultBoolean.True, DefaultBoolean.False)

        UpdatingPivotChartOptions = False

    End Sub

    ''' <summary>
    ''' One handler serves all seven option check boxes, so any single toggle reapplies every chart
    ''' option.
    ''' </summary>
    Private Sub chkSelection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles chkVertical.CheckedChanged, chkShowLabels.CheckedChanged, chkSelectionOnly.CheckedChanged, _
                chkRowTotals.CheckedChanged, chkRowGrandTotals.CheckedChanged, chkColumnTotals.CheckedChanged, _
                chkColumnGrandTotals.CheckedChanged
        UpdateChartOptions()

    End Sub

    Private Sub comboChartType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboChartType.SelectedIndexChanged
        ' ChangeView can replace the diagram type. For that reason the 3D check below reads
        ' chartMain.Diagram only after the view has changed.
        chartMain.SeriesTemplate.ChangeView(CType(comboChartType.SelectedItem, ViewType))

        If TypeOf chartMain.Diagram Is Diagram3D Then
            Dim diagram As Diagram3D = CType(chartMain.Diagram, Diagram3D)
            ' When the new view is 3D, the user can rotate, zoom and scroll the chart with the
            ' mouse.
            diagram.RuntimeRotation = True
            diagram.RuntimeZooming = True
            diagram.RuntimeScrolling = True
        End If
    End Sub
    ''' <summary>
    ''' A change in column position and a view change both resync the pivot fields from the grid's
    ''' columns.
    ''' </summary>
    Private Sub gvSale_ColumnPositionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SyncPivotFields()
    End Sub

    Private Sub GridCustomisation_ViewChanged(sender As Object, e As EventArgs)
        SyncPivotFields()
    End Sub

    Private Sub gcPivot_PopupMenuShowing(sender As Object, e As DevExpress.XtraPivotGrid.PopupMenuShowingEventArgs) Handles gcPivot.PopupMenuShowing

        If e.MenuType = PivotGridMenuType.Header Then
            Dim field As PivotGridField = e.Field

            ' The fiscal items appear only for header menus of DateTime fields placed in the row
            ' or column area. The field's source type comes from the pivot's view info, not from
            ' the grid column.
            If CType(gcPivot, IPivotGridViewInfoDataOwner).DataViewInfo.GetFieldSourceType(field) Is GetType(DateTime) And (field.Area = PivotArea.ColumnArea Or field.Area = PivotArea.RowArea) Then

                Dim itemYear As DevExpress.Utils.Menu.DXMenuItem
                Dim itemQtr As DevExpress.Utils.Menu.DXMenuItem
                Dim itemMonth As DevExpress.Utils.Menu.DXMenuItem
                Dim itemDay As DevExpress.Utils.Menu.DXMenuItem

                ' Built-in date-grouping items are found by their English captions. The inserts
                ' below place each fiscal item just before one of them, so those items must be
                ' present in the menu under these captions.
                itemYear = e.Menu.Items.Where(Function(i) i.Caption = "Year").FirstOrDefault

                itemQtr = e.Menu.Items.Where(Function(i) i.Caption = "Quarter").FirstOrDefault
                itemMonth = e.Menu.Items.Where(Function(i) i.Caption = "Month").FirstOrDefault
                itemDay = e.Menu.Items.Where(Function(i) i.Caption = "Day").FirstOrDefault

                Dim itemMonthYear = e.Menu.Items.Where(Function(i) i.Caption = "Month-Year").FirstOrDefault
                Dim itemDayMonthYear = e.Menu.Items.Where(Function(i) i.Caption = "Day-Month-Year").FirstOrDefault

                ' The item is checked when the field's Tag matches and its grouping is Custom.
                ' Clicking sets the Tag, then sets GroupInterval to Default and back to Custom.
                ' Passing through Default makes the value actually change, so the pivot regroups
                ' even when the field was already Custom under another fiscal tag.
                e.Menu.Items.Insert(e.Menu.Items.IndexOf(itemQtr), New DXMenuCheckItem("Fiscal Year", field.Tag = "fy" And field.GroupInterval = PivotGroupInterval.Custom, Nothing,
                Sub(o, a)
                    field.Tag = "fy"

                    field.GroupInterval = PivotGroupInterval.Default
                    field.GroupInterval = PivotGroupInterval.Custom
                End Sub))

                e.Menu.Items.Insert(e.Menu.Items.IndexOf(itemMonth), New DXMenuCheckItem("Fiscal Quarter", field.Tag = "fyqtr" And field.GroupInterval = PivotGroupInterval.Custom, Nothing,
                Sub(o, a)
                    field.Tag = "fyqtr"

                    field.GroupInterval = PivotGroupInterval.Default
                    field.GroupInterval = PivotGroupInterval.Custom
                End Sub))

                e.Menu.Items.Insert(e.Menu.Items.IndexOf(itemDay), New DXMenuCheckItem("Fiscal Week", field.Tag = "fyweek" And field.GroupInterval = PivotGroupInterval.Custom, Nothing,
                Sub(o, a)
                    field.Tag = "fyweek"

                    field.GroupInterval = PivotGroupInterval.Default
                    field.GroupInterval = PivotGroupInterval.Custom
                End Sub))

                ' The two combined items are both inserted at the current index of Day-Month-Year,
                ' which is looked up again each time. The resulting order is Fiscal Quarter-Year,
                ' Fiscal Week-Year, then Day-Month-Year.
                e.Menu.Items.Insert(e.Menu.Items.IndexOf(itemDayMonthYear), New DXMenuCheckItem("Fiscal Quarter-Year", field.Tag = "fyqtrwithfy" And field.GroupInterval = PivotGroupInterval.Custom, Nothing,
                Sub(o, a)
                    field.Tag = "fyqtrwithfy"

                    field.GroupInterval = PivotGroupInterval.Default
                    field.GroupInterval = PivotGroupInterval.Custom
                End Sub))

                e.Menu.Items.Insert(e.Menu.Items.IndexOf(itemDayMonthYear), New DXMenuCheckItem("Fiscal Week-Year", field.Tag = "fyweekwithfy" And field.GroupInterval = PivotGroupInterval.Custom, Nothing,
                Sub(o, a)
                    field.Tag = "fyweekwithfy"

                    field.GroupInterval = PivotGroupInterval.Default
                    field.GroupInterval = PivotGroupInterval.Custom
                End Sub))

            End If

            If e.Area = PivotArea.DataArea Then
                ' Data-area headers get a Value Type submenu that sets the field's summary type.
                ' The current type shows as checked. The submenu is inserted at the top and is
                ' later pushed down by Copy Field.
                Dim subSum As New DXSubMenuItem("Value Type")
                subSum.Items.Add(New DXMenuCheckItem("Sum", field.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Sum, Nothing,
                    Sub(o, a)

                        field.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Sum
                    End Sub))
                subSum.Items.Add(New DXMenuCheckItem("Count", field.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Count, Nothing,
                    Sub(o, a)

                        field.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Count
                    End Sub))
                subSum.Items.Add(New DXMenuCheckItem("Average", field.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Average, Nothing,
                    Sub(o, a)

                        field.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Average
                    End Sub))
                subSum.Items.Add(New DXMenuCheckItem("Min", field.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Min, Nothing,
                    Sub(o, a)

                        field.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Min
                    End Sub))
                subSum.Items.Add(New DXMenuCheckItem("Max", field.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Max, Nothing,
                    Sub(o, a)

                        field.SummaryType = DevExpress.Data.PivotGrid.PivotSummaryType.Max
                    End Sub))


                e.Menu.Items.Insert(0, subSum)
            End If


            ' Copy Field goes at index 0, above everything else. Assign copies the field's
            ' settings. The tick count appended to the Name keeps repeated copies distinct, and "
            ' copy" marks the caption.
            e.Menu.Items.Insert(0, New DXMenuItem("Copy Field", Sub(o, a)

                                                                    Dim newField As New PivotGridField
                                                                    newField.Assign(field)
                                                                    newField.Name = field.Name & Date.Now.Ticks.ToString
                                                                    newField.Caption = field.Caption & " copy"
                                                                    gcPivot.Fields.Add(newField)
                                                                End Sub) With {.BeginGroup = True})

            e.Menu.Items.Insert(1, New DXMenuItem("Rename", Sub(o, a)
                                                                ' The input box starts with the current caption, and
                                                                ' its result becomes the new caption.
                                                                field.Caption = XtraInputBox.Show(Me, "Enter new column name", "Rename Column", field.Caption)
                                                            End Sub) With {.BeginGroup = True})

            If e.Area = PivotArea.ColumnArea Or e.Area = PivotArea.RowArea Then
                ' Inserted at index 1, between Copy Field and Rename. It toggles between
                ' AutomaticTotals and None; any other totals setting becomes AutomaticTotals.
                e.Menu.Items.Insert(1, New DXMenuItem("Show Totals", Sub(o, a) field.TotalsVisibility = If(field.TotalsVisibility = PivotTotalsVisibility.AutomaticTotals, PivotTotalsVisibility.None, PivotTotalsVisibility.AutomaticTotals)))
            End If

        ElseIf e.MenuType = PivotGridMenuType.FieldValue Then
            If e.Area = PivotArea.RowArea Or e.Area = PivotArea.ColumnArea Then
                ' The initial check state comes from the grand-totals option for the clicked area.
                ' The inner False branch is not reached, because the outer If allows only the row
                ' and column areas.
                Dim b As Boolean = If(e.Area = PivotArea.ColumnArea, gcPivot.OptionsView.ShowColumnGrandTotals, If(e.Area = PivotArea.RowArea, gcPivot.OptionsView.ShowRowGrandTotals, False))

                e.Menu.Items.Insert(1, New DXMenuCheckItem("Show Grand Totals", b, Nothing,
                Sub(o, a)
                    ' The lambda uses the area of this menu event, so the click flips only that
                    ' area's grand-totals option.
                    If e.Area = PivotArea.ColumnArea Then
                        gcPivot.OptionsView.ShowColumnGrandTotals = Not gcPivot.OptionsView.ShowColumnGrandTotals
                    ElseIf e.Area = PivotArea.RowArea Then
                        gcPivot.OptionsView.ShowRowGrandTotals = Not gcPivot.OptionsView.ShowRowGrandTotals
                    End If

                End Sub))

            End If

        End If
    End Sub


    ''' <summary>
    ''' Runs for fields whose GroupInterval is Custom. It handles only DateTime values on fields
    ''' whose Tag begins with "fy", and computes the group value from the date extensions. A
    ''' non-date value, an empty Tag or an unmatched tag leaves GroupValue as the pivot supplied it.
    ''' </summary>
    Private Sub gcPivot_CustomGroupInterval(sender As Object, e As PivotCustomGroupIntervalEventArgs) Handles gcPivot.CustomGroupInterval

        If TypeOf e.Value Is DateTime AndAlso Not String.IsNullOrEmpty(e.Field.Tag) Then
            If e.Field.Tag.ToString.StartsWith("fy") Then
                Dim d As Date = CDate(e.Value)
                If e.Field.Tag = "fy" Then
                    e.GroupValue = d.FinancialYear
                ElseIf e.Field.Tag = "fyweek" Then
                    e.GroupValue = d.FinancialYearWeek
                ElseIf e.Field.Tag = "fyqtr" Then
                    e.GroupValue = d.FinancialYearQtr
                ElseIf e.Field.Tag = "fyweekwithfy" Then
                    ' The year prefix is characters 2 and 3 of the fiscal year's text. A fiscal
                    ' year of 2024 with week 7 gives "FY24-W7". This needs a fiscal year of at
                    ' least four digits.
                    e.GroupValue = $"FY{d.FinancialYear.ToString.Substring(2, 2)}-W{d.FinancialYearWeek}"
                ElseIf e.Field.Tag = "fyqtrwithfy" Then
                    e.GroupValue = $"FY{d.FinancialYear.ToString.Substring(2, 2)}-Q{d.FinancialYearQtr}"
                End If
            End If

        End If

    End Sub

    Private Sub gcPivot_CustomCellDisplayText(sender As Object, e As PivotCellDisplayTextEventArgs) Handles gcPivot.CustomCellDisplayText
        ' Empty cells show a formatted zero or date instead of blank text. The field's own format
        ' string is applied, so a numeric format of "n2" shows 0.00. Cells without a data field,
        ' or with a format type other than Numeric or DateTime, keep their text.
        If String.IsNullOrEmpty(e.DisplayText) OrElse e.Value Is Nothing OrElse String.IsNullOrEmpty(e.Value.ToString) Then
            If Not e.DataField Is Nothing Then
                Dim format As String = e.DataField.CellFormat.FormatString
                Select Case e.DataField.CellFormat.FormatType
                    Case FormatType.Numeric
                        e.DisplayText = CInt(0).ToString(format)
                    Case FormatType.DateTime
                        e.DisplayText = Date.MinValue.ToString(format)
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same lazy creation and reuse as the toolbar designer button.
    ''' </summary>
    Private Sub btnShowDesigner_Click(sender As Object, e As EventArgs) Handles btnShowDesigner.Click
        If PivotChartDesigner Is Nothing Then
            PivotChartDesigner = New ChartDesigner(chartMain)
        End If
        PivotChartDesigner.ShowDialog()
    End Sub

    Private Sub chartMain_BoundDataChanged(sender As Object, e As EventArgs) Handles chartMain.BoundDataChanged
        ' After the bound data changes, the chart-type combo is set to the series template's
        ' current view type, so it reflects designer or data changes.
        Me.comboChartType.EditValue = DevExpress.XtraCharts.Native.SeriesViewFactory.GetViewType(Me.chartMain.SeriesTemplate.View)
    End Sub

    Private Sub luYAxisPreset_EditValueChanged(sender As Object, e As EventArgs) Handles luYAxisPreset.EditValueChanged
        ' A chosen preset is copied into the format box and applied. The lookup is then cleared so
        ' the same preset can be picked again; the change event this raises is stopped by the
        ' empty-value test.
        If luYAxisPreset.EditValue IsNot Nothing AndAlso Not String.IsNullOrEmpty(luYAxisPreset.EditValue.ToString) Then
            txtYAxisFormat.EditValue = luYAxisPreset.EditValue.ToString
            ApplyYAxisFormat()
            luYAxisPreset.EditValue = Nothing
        End If


    End Sub
    Private Sub txtYAxisFormat_ButtonClick(sender As Object, e As ButtonPressedEventArgs) Handles txtYAxisFormat.ButtonClick
        ApplyYAxisFormat()
    End Sub

    Private Sub ApplyYAxisFormat()
        ' The format applies only to an XY diagram, since only that diagram has an AxisY here. An
        ' empty format is ignored and the current pattern is kept.
        If Not String.IsNullOrEmpty(txtYAxisFormat.EditValue) AndAlso TypeOf chartMain.Diagram Is XYDiagram Then
            Dim c As XYDiagram = chartMain.Diagram
            c.AxisY.Label.TextPattern = txtYAxisFormat.EditValue.ToString
        End If
    End Sub
End Class
