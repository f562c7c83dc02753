Imports DevExpress.XtraBars

Partial Class BelnorexPivotGrid

    ''' <summary>
    ''' Ties the pivot to the grid of its GridCustomisation: the grid's data and columns (again
    ''' whenever its view, columns or data change) and the pivot's toolbar in the grid's bar
    ''' manager: reload columns, chart and its options, export and the chart designer; the chart types.
    ''' </summary>
    Private Sub Init()
        ' Init may run again, so it does nothing until a GridCustomisation with a GridView is set.
        If fGridCustomisation Is Nothing OrElse fGridCustomisation.GridView Is Nothing Then Return
        ' Each handler is removed before it is added, so another Init call does not subscribe it
        ' twice and run it twice per event.
        RemoveHandler fGridCustomisation.ViewChanged, AddressOf GridCustomisation_ViewChanged
        AddHandler fGridCustomisation.ViewChanged, AddressOf GridCustomisation_ViewChanged
        RemoveHandler fGridCustomisation.GridView.ColumnPositionChanged, AddressOf gvSale_ColumnPositionChanged
        AddHandler fGridCustomisation.GridView.ColumnPositionChanged, AddressOf gvSale_ColumnPositionChanged
        RemoveHandler fGridCustomisation.GridView.DataSourceChanged, AddressOf GridCustomisation_GridControl_DataSouceChanged
        AddHandler fGridCustomisation.GridView.DataSourceChanged, AddressOf GridCustomisation_GridControl_DataSouceChanged

        ' The toolbar is built only once, in the grid's bar manager, when one first exists. Later
        ' calls skip this because barPivot is no longer Nothing.
        If barPivot Is Nothing AndAlso fGridCustomisation.BarManager IsNot Nothing Then
            fBarManager = fGridCustomisation.BarManager
            ' The standalone dock control is registered with the bar manager before the bar is
            ' docked into it.
            fBarManager.DockControls.Add(StandaloneBarDockControl1)
            barPivot = New Bar(fBarManager, "Pivot") With {.DockStyle = BarDockStyle.Standalone, .StandaloneBarDockControl = StandaloneBarDockControl1}
            fBarManager.Bars.Add(barPivot)
            btnPivotReloadColumns = AddPivotButton(Of BarButtonItem)("Reload Columns", Resources.Images.RefreshSvg)
            AddHandler btnPivotReloadColumns.ItemClick, AddressOf btnPivotReloadColumns_ItemClick
            btnPivotShowChart = AddPivotButton(Of BarButtonItem)("Show Chart", Resources.Images.ReportsSvg)
            ' Show Chart and Chart Options are check buttons, so their DownChanged handlers react
            ' to being pressed or released, not to clicks.
            btnPivotShowChart.Item.ButtonStyle = BarButtonStyle.Check
            AddHandler btnPivotShowChart.Item.DownChanged, AddressOf btnPivotShowChart_DownChanged
            btnPivotShowChartOptions = AddPivotButton(Of BarButtonItem)("Chart Options", Resources.Images.EditSvg)
            btnPivotShowChartOptions.Item.ButtonStyle = BarButtonStyle.Check
            AddHandler btnPivotShowChartOptions.Item.DownChanged, AddressOf btnShowChartOptions_DownChanged
            ' Chart Options starts hidden.
            btnPivotShowChartOptions.Hide()
            btnPivotExportMenu = AddPivotButton(Of BarSubItem)("Export", Resources.Images.CopySvg)
            ' SubButton links into btnPivotExportMenu, so the Export menu must be created before
            ' these entries.
            btnPivotExportGrid = SubButton("Pivot to Excel", AddressOf btnPivotExportGrid_ItemClick)
            btnPivotExportChartClipboard = SubButton("Chart to Clipboard", AddressOf btnPivotExportChartClipboard_ItemClick)
            btnPivotExportChartFile = SubButton("Chart to File", AddressOf btnPivotExportChartFile_ItemClick)
            btnPivotShowChartDesigner = AddPivotButton(Of BarButtonItem)("Chart Designer", Resources.Images.EditSvg)
            AddHandler btnPivotShowChartDesigner.ItemClick, AddressOf btnPivotShowChartDesigner_ItemClick
        End If

        ' The chart type list holds the chart's view types (its SelectedIndexChanged reads one back).
        If comboChartType.Properties.Items.Count = 0 Then comboChartType.Properties.Items.AddRange([Enum].GetValues(GetType(DevExpress.XtraCharts.ViewType)))
        ' Runs the data-source handler directly, so data already in the grid is loaded now and not
        ' only data set later.
        If fGridCustomisation.GridControl IsNot Nothing Then GridCustomisation_GridControl_DataSouceChanged(Me, EventArgs.Empty)
        ' Runs last, after the grid's data has been picked up.
        SyncPivotFields()
    End Sub

    ''' <summary>
    ''' Creates an item of type T, links it into barPivot, which must already exist, and shows it
    ''' with its caption and image.
    ''' </summary>
    Private Function AddPivotButton(Of T As {BarItem, New})(caption As String, image As DevExpress.Utils.Svg.SvgImage) As BelnorexBarItem(Of T)
        Dim b As New BelnorexBarItem(Of T)
        b.BarLink = barPivot.AddItem(b.Item)
        b.Show(caption, image)
        Return b
    End Function

    ''' <summary>
    ''' Links a plain button into the Export sub-menu with only a caption, and sends its clicks to
    ''' handler.
    ''' </summary>
    Private Function SubButton(caption As String, handler As ItemClickEventHandler) As BelnorexBarItem(Of BarButtonItem)
        Dim b As New BelnorexBarItem(Of BarButtonItem)
        b.BarLink = btnPivotExportMenu.Item.AddItem(b.Item)
        b.Show(caption)
        AddHandler b.ItemClick, handler
        Return b
    End Function

End Class
