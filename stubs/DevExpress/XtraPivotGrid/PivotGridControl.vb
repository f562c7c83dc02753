' Stand-in for DevExpress.XtraPivotGrid and DevExpress.Data.PivotGrid: a pivot table computed from the data source, shown in a plain grid.
Imports System.IO
Imports DevExpress.Data.PivotGrid
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu

Namespace DevExpress.Data.PivotGrid

    Public Enum PivotSummaryType
        Count
        Sum
        Min
        Max
        Average
    End Enum

End Namespace

Namespace DevExpress.XtraPivotGrid

    Public Enum PivotArea
        RowArea
        ColumnArea
        FilterArea
        DataArea
    End Enum

    Public Enum PivotGroupInterval
        [Default]
        [Date]
        DateDay
        DateMonth
        DateQuarter
        DateYear
        DateMonthYear
        DateDayMonthYear
        Custom
    End Enum

    Public Enum PivotTotalsVisibility
        AutomaticTotals
        CustomTotals
        None
    End Enum

    Public Enum PivotGridMenuType
        Header
        HeaderArea
        FieldValue
        Cell
    End Enum

    Public Enum PivotChartFieldValuesProvideMode
        [Default]
        Value
        DisplayText
    End Enum

    ''' <summary>What the pivot gives a bound chart; a change fills the chart data again.</summary>
    Public Class PivotGridOptionsChartDataSource
        Friend Owner As PivotGridControl
        Private fColumnGrandTotals As Boolean, fByColumns As Boolean = True, fRowGrandTotals As Boolean, fSelectionOnly As Boolean = True

        Public Property FieldValuesProvideMode As PivotChartFieldValuesProvideMode
        Public Property ProvideColumnTotals As Boolean
        Public Property ProvideRowTotals As Boolean

        Public Property ProvideColumnGrandTotals As Boolean
            Get
                Return fColumnGrandTotals
            End Get
            Set(value As Boolean)
                fColumnGrandTotals = value
                Owner?.FillChartData()
            End Set
        End Property

        Public Property ProvideDataByColumns As Boolean
            Get
                Return fByColumns
            End Get
            Set(value As Boolean)
                fByColumns = value
                Owner?.FillChartData()
            End Set
        End Property

        Public Property ProvideRowGrandTotals As Boolean
            Get
                Return fRowGrandTotals
            End Get
            Set(value As Boolean)
                fRowGrandTotals = value
                Owner?.FillChartData()
            End Set
        End Property

        Public Property SelectionOnly As Boolean
            Get
                Return fSelectionOnly
            End Get
            Set(value As Boolean)
                fSelectionOnly = value
                Owner?.FillChartData()
            End Set
        End Property
    End Class

    Public Class PivotGridOptionsView
        Friend Owner As PivotGridControl
        Private fCols As Boolean = True, fRows As Boolean = True

        Public Property ShowColumnGrandTotals As Boolean
            Get
                Return fCols
            End Get
            Set(value As Boolean)
                fCols = value
                Owner?.RefreshData()
            End Set
        End Property

        Public Property ShowRowGrandTotals As Boolean
            Get
                Return fRows
            End Get
            Set(value As Boolean)
                fRows = value
                Owner?.RefreshData()
            End Set
        End Property
    End Class

    Public Class PivotGridField
        Inherits Component

        Private fArea As PivotArea = PivotArea.FilterArea
        Private fAreaIndex As Integer = -1
        Private fGroupInterval As PivotGroupInterval
        Private fSummaryType As PivotSummaryType = PivotSummaryType.Sum
        Private fCaption As String
        Friend Owner As PivotGridControl

        Public Sub New()
        End Sub

        Public Sub New(fieldName As String, area As PivotArea)
            Me.FieldName = fieldName
            fArea = area
        End Sub

        Public Property Name As String = String.Empty
        Public Property FieldName As String = String.Empty
        Public Property Tag As Object
        Public Property UnboundExpression As String = String.Empty
        Public Property UnboundType As DevExpress.Data.UnboundColumnType
        Public Property TotalsVisibility As PivotTotalsVisibility
        Public ReadOnly Property CellFormat As New FormatInfo

        Public Property Caption As String
            Get
                Return If(String.IsNullOrEmpty(fCaption), FieldName, fCaption)
            End Get
            Set(value As String)
                fCaption = value
                Changed()
            End Set
        End Property

        Public Property Area As PivotArea
            Get
                Return fArea
            End Get
            Set(value As PivotArea)
                fArea = value
                Changed()
            End Set
        End Property

        Public Property AreaIndex As Integer
            Get
                Return fAreaIndex
            End Get
            Set(value As Integer)
                fAreaIndex = value
                Changed()
            End Set
        End Property

        Public Property GroupInterval As PivotGroupInterval
            Get
                Return fGroupInterval
            End Get
            Set(value As PivotGroupInterval)
                fGroupInterval = value
                Changed()
            End Set
        End Property

        Public Property SummaryType As PivotSummaryType
            Get
                Return fSummaryType
            End Get
            Set(value As PivotSummaryType)
                fSummaryType = value
                Changed()
            End Set
        End Property

        Public Sub Assign(source As PivotGridField)
            Name = source.Name
            FieldName = source.FieldName
            fCaption = source.fCaption
            Tag = source.Tag
            UnboundExpression = source.UnboundExpression
            UnboundType = source.UnboundType
            TotalsVisibility = source.TotalsVisibility
            CellFormat.Assign(source.CellFormat)
            fArea = source.Area
            fAreaIndex = source.AreaIndex
            fGroupInterval = source.GroupInterval
            fSummaryType = source.SummaryType
            Changed()
        End Sub

        Private Sub Changed()
            Owner?.RefreshData()
        End Sub

        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    Public Class PivotGridFieldCollection
        Inherits ObjectModel.Collection(Of PivotGridField)

        Private ReadOnly fOwner As PivotGridControl

        Friend Sub New(owner As PivotGridControl)
            fOwner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(fieldName As String) As PivotGridField
            Get
                Return Me.FirstOrDefault(Function(f) f.FieldName = fieldName)
            End Get
        End Property

        Public Sub AddRange(fields As PivotGridField())
            For Each f In fields
                Add(f)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As PivotGridField)
            MyBase.InsertItem(index, item)
            item.Owner = fOwner
            fOwner.RefreshData()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            fOwner.RefreshData()
        End Sub
    End Class

    Public Class PivotCellDisplayTextEventArgs
        Inherits EventArgs
        Friend Sub New(dataField As PivotGridField, value As Object, text As String)
            Me.DataField = dataField
            Me.Value = value
            DisplayText = text
        End Sub
        Public ReadOnly Property DataField As PivotGridField
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
    End Class

    Public Class PivotCustomGroupIntervalEventArgs
        Inherits EventArgs
        Friend Sub New(field As PivotGridField, value As Object)
            Me.Field = field
            Me.Value = value
            GroupValue = value
        End Sub
        Public ReadOnly Property Field As PivotGridField
        Public ReadOnly Property Value As Object
        Public Property GroupValue As Object
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Friend Sub New(menu As DXPopupMenu, menuType As PivotGridMenuType, area As PivotArea, field As PivotGridField)
            Me.Menu = menu
            Me.MenuType = menuType
            Me.Area = area
            Me.Field = field
        End Sub
        Public ReadOnly Property Menu As DXPopupMenu
        Public ReadOnly Property MenuType As PivotGridMenuType
        Public ReadOnly Property Area As PivotArea
        Public ReadOnly Property Field As PivotGridField
        Public Property Allow As Boolean = True
    End Class

    Public Class PivotDataViewInfo
        Private ReadOnly fOwner As PivotGridControl
        Friend Sub New(owner As PivotGridControl)
            fOwner = owner
        End Sub
        ''' <summary>The type of the field's values in the data source (Nothing when unknown).</summary>
        Public Function GetFieldSourceType(field As PivotGridField) As Type
            Dim p = fOwner.FindProperty(field.FieldName)
            If p Is Nothing Then Return Nothing
            Return If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
        End Function
    End Class

    Public Interface IPivotGridViewInfoDataOwner
        ReadOnly Property DataViewInfo As PivotDataViewInfo
    End Interface

    ''' <summary>
    ''' Groups the data source's rows by the row- and column-area fields and shows the data-area fields
    ''' summarised per group (with grand totals) in a read-only grid. Field headers above the grid open the
    ''' field menu (area, group interval and the PopupMenuShowing additions). As a list source it gives a chart its cells
    ''' as Series, Arguments and Values rows (OptionsChartDataSource).
    ''' </summary>
    Public Class PivotGridControl
        Inherits Control
        Implements ISupportInitialize, IPivotGridViewInfoDataOwner, IListSource

        Private fDataSource As Object
        Private fLock As Integer
        Private ReadOnly fHeaders As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .WrapContents = True}
        Private ReadOnly fGrid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .RowHeadersVisible = False, .BackgroundColor = SystemColors.Window, .SelectionMode = DataGridViewSelectionMode.CellSelect}
        Private fRowFieldCount As Integer
        Private ReadOnly fChartCells As New List(Of ChartCell)
        Private ReadOnly fChartData As New DataTable

        ''' <summary>A shown cell: its place in the table, its summary value, and whether it is in the grand total row or a grand total column.</summary>
        Private Class ChartCell
            Public Row, Column As Integer
            Public Value As Object
            Public TotalRow, TotalColumn As Boolean
        End Class

        Public Event CustomCellDisplayText(sender As Object, e As PivotCellDisplayTextEventArgs)
        Public Event CustomGroupInterval(sender As Object, e As PivotCustomGroupIntervalEventArgs)
        Public Event PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)

        Public Sub New()
            Fields = New PivotGridFieldCollection(Me)
            OptionsView.Owner = Me
            DataViewInfo = New PivotDataViewInfo(Me)
            Controls.Add(fGrid)
            Controls.Add(fHeaders)
            AddHandler fGrid.CellMouseClick, AddressOf Grid_CellMouseClick
            fChartData.Columns.Add("Series", GetType(String))
            fChartData.Columns.Add("Arguments", GetType(String))
            fChartData.Columns.Add("Values", GetType(Double))
            OptionsChartDataSource.Owner = Me
            AddHandler fGrid.SelectionChanged, Sub() If OptionsChartDataSource.SelectionOnly Then FillChartData()
        End Sub

        Public ReadOnly Property Fields As PivotGridFieldCollection
        Public ReadOnly Property OptionsChartDataSource As New PivotGridOptionsChartDataSource
        Public ReadOnly Property OptionsView As New PivotGridOptionsView
        Public ReadOnly Property DataViewInfo As PivotDataViewInfo Implements IPivotGridViewInfoDataOwner.DataViewInfo

        Public Property DataSource As Object
            Get
                Return fDataSource
            End Get
            Set(value As Object)
                fDataSource = value
                RefreshData()
            End Set
        End Property

        Private Function SourceList() As IList
            Return TryCast(ListBindingHelper.GetList(fDataSource), IList)
        End Function

        Friend Function FindProperty(path As String) As PropertyDescriptor
            Dim list = SourceList()
            If list Is Nothing OrElse String.IsNullOrEmpty(path) Then Return Nothing
            Dim props = ListBindingHelper.GetListItemProperties(list)
            Dim p = props.Find(path, True)
            If p IsNot Nothing OrElse Not path.Contains(".") Then Return p
            Dim parts = path.Split("."c)
            p = props.Find(parts(0), True)
            For i = 1 To parts.Length - 1
                If p Is Nothing Then Return Nothing
                p = TypeDescriptor.GetProperties(p.PropertyType).Find(parts(i), True)
            Next
            Return p
        End Function

        Private Function ReadValue(row As Object, field As PivotGridField) As Object
            Dim props = ListBindingHelper.GetListItemProperties(SourceList())
            Dim p = props.Find(field.FieldName, True)
            If p IsNot Nothing Then Return p.GetValue(row)
            Dim v = row
            For Each part In field.FieldName.Split("."c)
                If v Is Nothing Then Return Nothing
                p = TypeDescriptor.GetProperties(v).Find(part, True)
                If p Is Nothing Then Return Nothing
                v = p.GetValue(v)
            Next
            Return v
        End Function

        Private Function GroupValue(field As PivotGridField, value As Object) As Object
            If TypeOf value Is Date Then
                Dim d = CDate(value)
                Select Case field.GroupInterval
                    Case PivotGroupInterval.Date : Return d.Date
                    Case PivotGroupInterval.DateDay : Return d.Day
                    Case PivotGroupInterval.DateMonth : Return d.Month
                    Case PivotGroupInterval.DateQuarter : Return (d.Month - 1) \ 3 + 1
                    Case PivotGroupInterval.DateYear : Return d.Year
                    Case PivotGroupInterval.DateMonthYear : Return New Date(d.Year, d.Month, 1)
                    Case PivotGroupInterval.DateDayMonthYear : Return d.Date
                End Select
            End If
            If field.GroupInterval = PivotGroupInterval.Custom Then
                Dim e As New PivotCustomGroupIntervalEventArgs(field, value)
                RaiseEvent CustomGroupInterval(Me, e)
                Return e.GroupValue
            End If
            Return value
        End Function

        Private Function AreaFields(area As PivotArea) As List(Of PivotGridField)
            Return Fields.Where(Function(f) f.Area = area).OrderBy(Function(f) If(f.AreaIndex < 0, Integer.MaxValue, f.AreaIndex)).ToList()
        End Function

        Private Shared Function Summarise(values As List(Of Object), type As PivotSummaryType) As Object
            Dim nums = values.Where(Function(v) v IsNot Nothing AndAlso Not TypeOf v Is DBNull).ToList()
            If type = PivotSummaryType.Count Then Return nums.Count
            If nums.Count = 0 Then Return Nothing
            Try
                Select Case type
                    Case PivotSummaryType.Sum : Return nums.Sum(Function(v) Convert.ToDecimal(v))
                    Case PivotSummaryType.Average : Return nums.Average(Function(v) Convert.ToDecimal(v))
                    Case PivotSummaryType.Min : Return nums.Min(Function(v) DirectCast(v, IComparable))
                    Case PivotSummaryType.Max : Return nums.Max(Function(v) DirectCast(v, IComparable))
                End Select
            Catch
                Return nums.Count
            End Try
            Return Nothing
        End Function

        Private Function CellText(field As PivotGridField, value As Object) As String
            Dim text As String = String.Empty
            If value IsNot Nothing Then
                Dim fmt = field.CellFormat.FormatString
                ' The format string is used whenever it is set and the value is IFormattable.
                ' DevExpress applies a FormatInfo's FormatString only when its FormatType is not
                ' None, and this stub makes no such check.
                text = If(Not String.IsNullOrEmpty(fmt) AndAlso TypeOf value Is IFormattable, DirectCast(value, IFormattable).ToString(fmt, Nothing), value.ToString())
            End If
            Dim e As New PivotCellDisplayTextEventArgs(field, value, text)
            RaiseEvent CustomCellDisplayText(Me, e)
            Return e.DisplayText
        End Function

        Private Shared Function KeyOf(values As IEnumerable(Of Object)) As String
            Return String.Join(ChrW(1), values.Select(Function(v) If(v Is Nothing, "", v.ToString())))
        End Function

        ''' <summary>Computes the table again from the data source and the fields' areas.</summary>
        Public Sub RefreshData()
            If fLock > 0 Then Return
            BuildHeaders()
            Dim table As New DataTable
            Dim list = SourceList()
            Dim rowFields = AreaFields(PivotArea.RowArea), colFields = AreaFields(PivotArea.ColumnArea), dataFields = AreaFields(PivotArea.DataArea)
            fRowFieldCount = rowFields.Count
            fChartCells.Clear()
            For Each f In rowFields
                table.Columns.Add(f.Caption, GetType(String))
            Next
            If list Is Nothing OrElse dataFields.Count = 0 Then
                fGrid.DataSource = table
                FillChartData()
                Return
            End If
            Dim rows = list.Cast(Of Object).Select(Function(r) New With {
                .Row = rowFields.Select(Function(f) GroupValue(f, ReadValue(r, f))).ToList(),
                .Col = colFields.Select(Function(f) GroupValue(f, ReadValue(r, f))).ToList(),
                .Data = dataFields.Select(Function(f) ReadValue(r, f)).ToList()}).ToList()
            Dim colKeys = rows.Select(Function(r) r.Col).GroupBy(Function(c) KeyOf(c)).Select(Function(g) g.First()).
                OrderBy(Function(c) c, New ListComparer).ToList()
            Dim colNames As New List(Of Tuple(Of String, Integer, String))
            For Each ck In colKeys
                For di = 0 To dataFields.Count - 1
                    Dim name = String.Join(" | ", ck.Select(Function(v) Convert.ToString(v)).Concat(If(dataFields.Count > 1 OrElse ck.Count = 0, {dataFields(di).Caption}, {})))
                    colNames.Add(Tuple.Create(KeyOf(ck), di, name))
                Next
            Next
            If OptionsView.ShowRowGrandTotals AndAlso colKeys.Count > 1 Then
                For di = 0 To dataFields.Count - 1
                    colNames.Add(Tuple.Create(CStr(Nothing), di, "Grand Total" & If(dataFields.Count > 1, " | " & dataFields(di).Caption, "")))
                Next
            End If
            For Each c In colNames
                Dim n = c.Item3
                While table.Columns.Contains(n)
                    n &= " "
                End While
                table.Columns.Add(n, GetType(String))
            Next
            Dim groups = rows.GroupBy(Function(r) KeyOf(r.Row)).OrderBy(Function(g) g.First().Row, New ListComparer).ToList()
            Dim addRow = Sub(labels As IEnumerable(Of Object), members As IEnumerable(Of Object), total As Boolean)
                             Dim values As New List(Of Object)(labels.Select(Function(v) CObj(Convert.ToString(v))))
                             For Each c In colNames
                                 Dim di = c.Item2
                                 Dim key = c.Item1
                                 Dim cell = members.Where(Function(m) key Is Nothing OrElse KeyOf(CObj(m).Col) = key).Select(Function(m) CObj(m).Data(di)).ToList()
                                 Dim value = Summarise(cell, dataFields(di).SummaryType)
                                 fChartCells.Add(New ChartCell With {.Row = table.Rows.Count, .Column = values.Count, .Value = value, .TotalRow = total, .TotalColumn = key Is Nothing})
                                 values.Add(CellText(dataFields(di), value))
                             Next
                             table.Rows.Add(values.ToArray())
                         End Sub
            For Each g In groups
                addRow(g.First().Row, g.Cast(Of Object), False)
            Next
            If OptionsView.ShowColumnGrandTotals AndAlso (groups.Count > 1 OrElse rowFields.Count = 0) Then
                addRow(rowFields.Select(Function(f, i) CObj(If(i = 0, "Grand Total", ""))), rows.Cast(Of Object), True)
            End If
            fGrid.DataSource = table
            FillChartData()
        End Sub

        ''' <summary>
        ''' The chart data: a row per shown numeric cell, its series the row's field values and its argument the column's
        ''' (the other way round with ProvideDataByColumns); grand totals only where asked for, and with SelectionOnly and
        ''' more than one cell selected only the selected cells.
        ''' </summary>
        Friend Sub FillChartData()
            fChartData.Clear()
            Dim table = TryCast(fGrid.DataSource, DataTable)
            If table Is Nothing Then Return
            Dim o = OptionsChartDataSource
            ' The selected cells by table row and column (the shown rows follow the grid's sort).
            Dim selected = If(o.SelectionOnly AndAlso fGrid.SelectedCells.Count > 1, fGrid.SelectedCells.Cast(Of DataGridViewCell).
                Select(Function(x) Tuple.Create(table.Rows.IndexOf(DirectCast(x.OwningRow.DataBoundItem, DataRowView).Row), x.ColumnIndex)).ToList(), Nothing)
            For Each c In fChartCells
                If Not IsNumeric(c.Value) OrElse c.TotalRow AndAlso Not o.ProvideColumnGrandTotals OrElse c.TotalColumn AndAlso Not o.ProvideRowGrandTotals Then Continue For
                If selected IsNot Nothing AndAlso Not selected.Contains(Tuple.Create(c.Row, c.Column)) Then Continue For
                Dim row = table.Rows(c.Row)
                Dim rowText = String.Join(" | ", Enumerable.Range(0, fRowFieldCount).Select(Function(i) CStr(row(i))).Where(Function(t) t <> ""))
                Dim columnText = table.Columns(c.Column).ColumnName.TrimEnd()
                fChartData.Rows.Add(If(o.ProvideDataByColumns, columnText, rowText), If(o.ProvideDataByColumns, rowText, columnText), CDbl(c.Value))
            Next
        End Sub

        Private Function GetList() As IList Implements IListSource.GetList
            Return fChartData.DefaultView
        End Function

        Private ReadOnly Property ContainsListCollection As Boolean Implements IListSource.ContainsListCollection
            Get
                Return False
            End Get
        End Property

        Private Class ListComparer
            Implements IComparer(Of List(Of Object))
            Public Function Compare(x As List(Of Object), y As List(Of Object)) As Integer Implements IComparer(Of List(Of Object)).Compare
                For i = 0 To Math.Min(x.Count, y.Count) - 1
                    Dim r As Integer
                    Try
                        r = Comparer.Default.Compare(x(i), y(i))
                    Catch
                        r = String.Compare(Convert.ToString(x(i)), Convert.ToString(y(i)))
                    End Try
                    If r <> 0 Then Return r
                Next
                Return x.Count.CompareTo(y.Count)
            End Function
        End Class

        Private Sub BuildHeaders()
            fHeaders.SuspendLayout()
            fHeaders.Controls.Clear()
            For Each area In {PivotArea.FilterArea, PivotArea.ColumnArea, PivotArea.RowArea, PivotArea.DataArea}
                fHeaders.Controls.Add(New Label With {.Text = area.ToString().Replace("Area", "") & ":", .AutoSize = True, .ForeColor = SystemColors.GrayText, .Margin = New Padding(6, 6, 0, 0)})
                For Each f In AreaFields(area)
                    Dim field = f
                    ' The frame is drawn here: Mono leaves a bordered label's text unpainted.
                    Dim l As New Label With {.Text = f.Caption, .AutoSize = True, .Padding = New Padding(3), .BackColor = SystemColors.Control}
                    AddHandler l.Paint, Sub(s, e) e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, l.Width - 1, l.Height - 1)
                    ' Here the field menu opens when any mouse button is released over a header.
                    ' In the DevExpress pivot grid, a field header's menu opens on a right click.
                    AddHandler l.MouseUp, Sub(s, e) ShowFieldMenu(field, l, e.Location)
                    fHeaders.Controls.Add(l)
                Next
            Next
            fHeaders.ResumeLayout()
        End Sub

        Private Sub ShowFieldMenu(field As PivotGridField, owner As Control, location As Point)
            Dim menu As New DXPopupMenu
            For Each area In {PivotArea.RowArea, PivotArea.ColumnArea, PivotArea.DataArea, PivotArea.FilterArea}
                Dim target = area
                menu.Items.Add(New DXMenuCheckItem(area.ToString().Replace("Area", " Area"), field.Area = area, Nothing, Sub() MoveField(field, target)))
            Next
            If DataViewInfo.GetFieldSourceType(field) Is GetType(Date) AndAlso (field.Area = PivotArea.RowArea OrElse field.Area = PivotArea.ColumnArea) Then
                For Each gi In {Tuple.Create("Year", PivotGroupInterval.DateYear), Tuple.Create("Quarter", PivotGroupInterval.DateQuarter),
                                Tuple.Create("Month", PivotGroupInterval.DateMonth), Tuple.Create("Day", PivotGroupInterval.DateDay),
                                Tuple.Create("Month-Year", PivotGroupInterval.DateMonthYear), Tuple.Create("Day-Month-Year", PivotGroupInterval.DateDayMonthYear)}
                    Dim interval = gi.Item2
                    menu.Items.Add(New DXMenuCheckItem(gi.Item1, field.GroupInterval = interval, Nothing, Sub() field.GroupInterval = interval) With {.BeginGroup = gi.Item1 = "Year"})
                Next
            End If
            Dim e As New PopupMenuShowingEventArgs(menu, PivotGridMenuType.Header, field.Area, field)
            RaiseEvent PopupMenuShowing(Me, e)
            If e.Allow Then DevExpress.XtraTreeList.TreeList.ShowDXMenu(menu, owner, location)
        End Sub

        Private Sub MoveField(field As PivotGridField, area As PivotArea)
            fLock += 1
            field.AreaIndex = AreaFields(area).Where(Function(f) f IsNot field).Count()
            field.Area = area
            fLock -= 1
            RefreshData()
        End Sub

        Private Sub Grid_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            ' Here PopupMenuShowing is raised only for right clicks on row field value cells.
            ' DevExpress also raises it for column field values, data cells and header areas.
            If e.Button <> MouseButtons.Right OrElse e.RowIndex < 0 OrElse e.ColumnIndex >= fRowFieldCount Then Return
            Dim field = AreaFields(PivotArea.RowArea)(e.ColumnIndex)
            Dim menu As New DXPopupMenu
            menu.Items.Add(New DXMenuItem("Refresh", Sub() RefreshData()))
            Dim args As New PopupMenuShowingEventArgs(menu, PivotGridMenuType.FieldValue, PivotArea.RowArea, field)
            RaiseEvent PopupMenuShowing(Me, args)
            If args.Allow Then DevExpress.XtraTreeList.TreeList.ShowDXMenu(menu, fGrid, fGrid.PointToClient(Cursor.Position))
        End Sub

        ''' <summary>Writes the shown table to an .xlsx workbook (one sheet, cells as shown).</summary>
        Public Sub ExportToXlsx(filePath As String)
            Dim table = TryCast(fGrid.DataSource, DataTable)
            DevExpress.Spreadsheet.XlsxWriter.Write(filePath, table)
        End Sub

        Public Sub BeginUpdate()
            fLock += 1
        End Sub

        Public Sub EndUpdate()
            fLock -= 1
            RefreshData()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            fLock += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            fLock -= 1
            RefreshData()
        End Sub
    End Class

End Namespace
