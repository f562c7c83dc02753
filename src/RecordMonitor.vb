Imports DevExpress.Data.Filtering
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.Data
Imports Belnorex.xUi

''' <summary>
''' The monitors of the program's records: filters (date, list, field values and a filter
''' editor) beside a list of the records and a pivot of the same list.
''' </summary>
Public Class RecordMonitor
    Inherits BaseMonitor

    Friend WithEvents grdMain As GridControl
    Friend WithEvents grdvMain As GridView
    Friend WithEvents FilterDate As BelnorexFilterDate
    Friend WithEvents FilterList As BelnorexFilterList
    Friend WithEvents FilterDetail As BelnorexFilterDetail
    Friend WithEvents FilterControl As BelnorexFilterControl
    Friend PivotGrid As Control
    Private ListField As OperandProperty

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        grdMain = New GridControl With {.Name = "grdMain", .Height = 500}
        grdvMain = New GridView(grdMain) With {.Name = "grdvMain"}
        grdMain.MainView = grdvMain
        grdMain.ViewCollection.AddRange({grdvMain})
        FilterDate = New BelnorexFilterDate With {.Name = "FilterDate", .Dock = DockStyle.Top, .Height = 130}
        FilterList = New BelnorexFilterList With {.Name = "FilterList", .Dock = DockStyle.Top, .Height = 160}
        FilterDetail = New BelnorexFilterDetail With {.Name = "FilterDetail", .Dock = DockStyle.Top, .Height = 120}
        FilterControl = New BelnorexFilterControl With {.Name = "FilterControl", .Dock = DockStyle.Fill}
        PivotGrid = NewControl("BelnorexPivotGrid")
        PivotGrid.Height = 500
        Dim filters As New Panel With {.Name = "pnlFilters", .Dock = DockStyle.Left, .Width = 260}
        filters.Controls.AddRange({FilterControl, FilterDetail, FilterList, FilterDate})
        Controls.Add(filters)
        filters.BringToFront()
        Dim layout = CreateLayout(Me, New Size(820, 580))
        Dim tabs = AddTabs(layout)
        AddPage(tabs, "List", grdMain)
        AddPage(tabs, "Pivot", PivotGrid)
        Size = New Size(1100, 700)
        GridControl = grdMain
        ' Both filters count from the start, so the first load waits for the list filter's items.
        RegisterFilterControl(FilterDate)
        RegisterFilterControl(FilterList)
        LoadDataOnOpen = True
    End Sub

    Private ReadOnly DefaultColumns As New List(Of String)

    ''' <summary>The list's columns in the default view, by field path.</summary>
    Protected Sub AddColumns(ParamArray fields As String())
        DefaultColumns.AddRange(fields)
    End Sub

    Protected Overrides Sub SetupDefaultView()
        For Each f In DefaultColumns
            GridCustomisation.AddColumn(New OperandProperty(f))
        Next
    End Sub

    ''' <summary>The date field the date filter works on (all dates at first).</summary>
    Protected Sub SetDateField(field As OperandProperty)
        FilterDate.FilterBy.Add(field)
        FilterDate.SetFilterBy(field)
        FilterDate.SetDateFilter(BelnorexFilterDate.FilterDateType.ShowAll)
    End Sub

    ''' <summary>The records the list filter offers, and the field (a key path) they filter.</summary>
    Protected Sub SetListFilter(dataType As Type, field As OperandProperty)
        ListField = field
        FilterList.LoadData(dataType)
    End Sub

    Public Overrides Function GetCriteria() As xResult(Of CriteriaOperator)
        Return New xResult(Of CriteriaOperator)(GroupOperator.Combine(GroupOperatorType.And,
            FilterDate.GetCriteria(), If(ListField Is Nothing, Nothing, FilterList.GetCriteria(ListField)), FilterDetail.GetCriteria(), FilterControl.FilterCriteria))
    End Function

    Public Overrides Sub FormLoaded()
        SetMember(PivotGrid, "GridCustomisation", GridCustomisation)
    End Sub

    ''' <summary>The header (and the export's file name and audit) carry the monitor's title.</summary>
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        HeaderTitle = Text
    End Sub

End Class
