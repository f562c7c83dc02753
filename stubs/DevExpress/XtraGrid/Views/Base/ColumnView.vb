' Stand-in for DevExpress.XtraGrid.Views.Base.ColumnView: rows of a data source with columns, filter, sort, groups, summaries, focus and selection.
Imports DevExpress.Data
Imports DevExpress.Data.Filtering

Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid.Views.Base

    ''' <summary>A group row: the rows sharing one value of a grouped column (inside the parent group).</summary>
    Friend Class GroupRowData
        Public Handle As Integer
        Public Level As Integer
        Public Column As GridColumn
        Public Value As Object
        Public Key As String
        Public Parent As GroupRowData
        Public FirstData As Integer
        Public DataCount As Integer
        Public Children As New List(Of GroupRowData)
        Public Summaries As New Dictionary(Of GridGroupSummaryItem, Object)
    End Class

    Public MustInherit Class ColumnView
        Inherits BaseView

        Protected fDataSource As Object
        Protected fDataMember As String = ""
        Protected fList As IList
        Protected fProps As PropertyDescriptorCollection
        Private fBindingList As IBindingList
        Friend fRows As New List(Of Integer)
        Private fHandleOf As New Dictionary(Of Integer, Integer)
        Friend fGroups As New List(Of GroupRowData)
        Friend fDisplay As New List(Of Integer)
        Private fExpanded As New Dictionary(Of String, Boolean)
        Protected fFocused As Integer = GridControl.InvalidRowHandle
        Private fSelected As New HashSet(Of Object)(RowComparer.Instance)
        Private fHandleOfRow As New Dictionary(Of Object, Integer)(RowComparer.Instance)
        Private fSelectedGroups As New HashSet(Of String)
        Private fFilter As CriteriaOperator
        Private fFilterEnabled As Boolean = True
        Private fFindText As String = ""
        Private fFocusedColumn As GridColumn
        Private fUnboundCache As New Dictionary(Of GridColumn, ExpressionEvaluator)
        Private fDirty As Boolean
        Private fPathCache As New Dictionary(Of String, PropertyDescriptor)
        Friend fAutoFilter As New Dictionary(Of GridColumn, String)
        Protected fEditingRow As Integer = GridControl.InvalidRowHandle
        Private fRowModified As Boolean
        Private fNewRow As Object

        Public Event FocusedRowChanged As FocusedRowChangedEventHandler
        Public Event FocusedColumnChanged As FocusedColumnChangedEventHandler
        Public Event FocusedRowObjectChanged As EventHandler
        Public Event CustomUnboundColumnData As CustomColumnDataEventHandler
        Public Event CustomColumnDisplayText As CustomColumnDisplayTextEventHandler
        Public Event CustomColumnSort As CustomColumnSortEventHandler
        Public Event CustomColumnGroup As CustomColumnSortEventHandler
        Public Event CustomRowFilter As RowFilterEventHandler
        Public Event CustomSummaryCalculate As CustomSummaryEventHandler
        Public Event InitNewRow As Grid.InitNewRowEventHandler
        Public Event ValidateRow As ValidateRowEventHandler
        Public Event RowUpdated As RowObjectEventHandler
        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event CellValueChanging As CellValueChangedEventHandler
        Public Event ShowingEditor As CancelEventHandler
        Public Event ShownEditor As EventHandler
        Public Event HiddenEditor As EventHandler
        Public Event ValidatingEditor As BaseContainerValidateEditorEventHandler
        Public Event SelectionChanged As SelectionChangedEventHandler
        Public Event ColumnFilterChanged As EventHandler
        Public Event StartSorting As EventHandler
        Public Event EndSorting As EventHandler
        Public Event StartGrouping As EventHandler
        Public Event EndGrouping As EventHandler
        Public Event RowCountChanged As EventHandler
        Public Event ColumnPositionChanged As EventHandler
        Public Event ColumnWidthChanged As ColumnEventHandler

        Public Sub New()
            Columns = CreateColumnCollection()
            SortInfo = New GridColumnSortInfoCollection(Me)
            GroupSummary = New GridGroupSummaryItemCollection With {.Owner = Me}
            FormatConditions = New StyleFormatConditionCollection
            FormatRules = New GridFormatRuleCollection
        End Sub

        Protected Overridable Function CreateColumnCollection() As GridColumnCollection
            Return New GridColumnCollection(Me)
        End Function

        Protected Friend Overridable Function CreateColumn() As GridColumn
            Return New GridColumn
        End Function

        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property SortInfo As GridColumnSortInfoCollection
        Public ReadOnly Property GroupSummary As GridGroupSummaryItemCollection
        Public ReadOnly Property FormatConditions As StyleFormatConditionCollection
        Public ReadOnly Property FormatRules As GridFormatRuleCollection
        Public ReadOnly Property OptionsBehavior As New ColumnViewOptionsBehavior
        Public ReadOnly Property OptionsFilter As New ColumnViewOptionsFilter
        Public ReadOnly Property OptionsFind As New ColumnViewOptionsFind
        Public ReadOnly Property OptionsSelection As New ColumnViewOptionsSelection
        Public ReadOnly Property DataController As New DataControllerOptions
        Public Property ActiveEditor As BaseEdit
        Public Property EditingValue As Object

        ' ---- data source ----

        Public ReadOnly Property DataSource As Object
            Get
                Return fList
            End Get
        End Property

        Friend Overrides Sub SetDataSource(grid As GridControl, dataSource As Object, dataMember As String)
            fDataSource = dataSource
            fDataMember = If(dataMember, "")
            If fBindingList IsNot Nothing Then RemoveHandler fBindingList.ListChanged, AddressOf List_ListChanged
            fBindingList = Nothing
            fList = Nothing
            fProps = Nothing
            If dataSource IsNot Nothing Then
                Try
                    fList = TryCast(ListBindingHelper.GetList(dataSource, fDataMember), IList)
                Catch ex As ArgumentException
                    fList = Nothing
                End Try
                If fList Is Nothing AndAlso TypeOf dataSource Is IEnumerable Then fList = CType(dataSource, IEnumerable).Cast(Of Object)().ToList()
            End If
            If fList IsNot Nothing Then
                fProps = If(TypeOf fList Is ITypedList, CType(fList, ITypedList).GetItemProperties(Nothing), ListBindingHelper.GetListItemProperties(fList))
                fBindingList = TryCast(fList, IBindingList)
                If fBindingList IsNot Nothing Then AddHandler fBindingList.ListChanged, AddressOf List_ListChanged
            End If
            fPathCache.Clear()
            fUnboundCache.Clear()
            fSelected.Clear()
            fFocused = GridControl.InvalidRowHandle
            If fInitializing = 0 AndAlso OptionsBehavior.AutoPopulateColumns AndAlso Columns.Count = 0 Then PopulateColumns()
            RaiseDataSourceChanged()
            RefreshData()
            If fFocused = GridControl.InvalidRowHandle AndAlso fDisplay.Count > 0 Then FocusedRowHandle = fDisplay(0)
        End Sub

        Private fAddingNew As Boolean

        Private Sub List_ListChanged(sender As Object, e As ListChangedEventArgs)
            If fAddingNew Then Return
            If e.ListChangedType = ListChangedType.PropertyDescriptorAdded OrElse e.ListChangedType = ListChangedType.PropertyDescriptorDeleted OrElse e.ListChangedType = ListChangedType.PropertyDescriptorChanged Then
                fProps = If(TypeOf fList Is ITypedList, CType(fList, ITypedList).GetItemProperties(Nothing), ListBindingHelper.GetListItemProperties(fList))
                fPathCache.Clear()
            End If
            If e.ListChangedType = ListChangedType.ItemChanged AndAlso fUpdating = 0 AndAlso e.NewIndex >= 0 AndAlso fHandleOf.ContainsKey(e.NewIndex) AndAlso Columns.All(Function(c) c.SortOrder = ColumnSortOrder.None) AndAlso fFilter Is Nothing AndAlso CustomRowFilterEvent Is Nothing Then
                RecalcSummaries()
                OnRowRefresh(fHandleOf(e.NewIndex))
                Return
            End If
            If e.ListChangedType = ListChangedType.Reset Then fSelected.Clear()
            RefreshData()
        End Sub

        Public Sub PopulateColumns()
            If fProps Is Nothing Then Return
            BeginUpdate()
            For Each p As PropertyDescriptor In fProps
                If Not p.IsBrowsable Then Continue For
                If GetType(IList).IsAssignableFrom(p.PropertyType) AndAlso p.PropertyType IsNot GetType(String) Then Continue For
                Dim c = CreateColumn()
                c.FieldName = p.Name
                c.Caption = p.DisplayName
                Columns.Add(c)
                c.Visible = True
            Next
            EndUpdate()
        End Sub

        ''' <summary>The list index of each data row (in row-handle order).</summary>
        Protected Friend ReadOnly Property ListSource As IList
            Get
                Return fList
            End Get
        End Property

        Public Function GetListSourceRowCount() As Integer
            Return If(fList Is Nothing, 0, fList.Count)
        End Function

        ' ---- field access ----

        Private Function FindDescriptor(owner As Object, name As String, top As Boolean) As PropertyDescriptor
            If top AndAlso fProps IsNot Nothing Then
                Dim p = fProps.Find(name, True)
                If p IsNot Nothing Then Return p
            End If
            If owner Is Nothing Then Return Nothing
            Return TypeDescriptor.GetProperties(owner).Find(name, True)
        End Function

        Private Shared Function KeyOf(o As Object) As Object
            If o Is Nothing Then Return Nothing
            For Each p As PropertyDescriptor In TypeDescriptor.GetProperties(o)
                For Each a As Attribute In p.Attributes
                    If a.GetType().Name = "KeyAttribute" Then Return p.GetValue(o)
                Next
            Next
            Dim oid = TypeDescriptor.GetProperties(o).Find("Oid", True)
            Return If(oid Is Nothing, o, oid.GetValue(o))
        End Function

        ''' <summary>The value of a field of a row: a property, a path A.B, or A!Key / A! (the referenced object's key / the object).</summary>
        Public Function GetFieldValue(row As Object, fieldName As String) As Object
            If row Is Nothing OrElse String.IsNullOrEmpty(fieldName) Then Return Nothing
            If fProps IsNot Nothing Then
                Dim whole = fProps.Find(fieldName, True)
                If whole IsNot Nothing Then Return SafeGet(whole, row)
            End If
            Dim current = row
            Dim parts = fieldName.Split("."c)
            For i = 0 To parts.Length - 1
                If current Is Nothing OrElse TypeOf current Is DBNull Then Return Nothing
                Dim part = parts(i)
                Dim key = part.EndsWith("!Key", StringComparison.Ordinal)
                part = part.Replace("!Key", "").TrimEnd("!"c)
                If part = "This" OrElse part = "" Then Continue For
                Dim p = FindDescriptor(current, part, i = 0 AndAlso current Is row)
                If p Is Nothing Then Return Nothing
                current = SafeGet(p, current)
                If key Then current = KeyOf(current)
            Next
            Return current
        End Function

        Private Shared Function SafeGet(p As PropertyDescriptor, o As Object) As Object
            Try
                Dim v = p.GetValue(o)
                Return If(TypeOf v Is DBNull, Nothing, v)
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is NullReferenceException OrElse TypeOf ex Is Reflection.TargetException OrElse TypeOf ex Is Reflection.TargetInvocationException
                Return Nothing
            End Try
        End Function

        Private Function FindSetter(row As Object, fieldName As String, ByRef target As Object) As PropertyDescriptor
            target = row
            If fProps IsNot Nothing Then
                Dim whole = fProps.Find(fieldName, True)
                If whole IsNot Nothing Then Return whole
            End If
            Dim parts = fieldName.Split("."c)
            For i = 0 To parts.Length - 2
                target = GetFieldValue(target, parts(i))
                If target Is Nothing Then Return Nothing
            Next
            Dim last = parts(parts.Length - 1)
            Dim exact = TypeDescriptor.GetProperties(target).Find(last, True)
            Return If(exact, FindDescriptor(target, last.Replace("!Key", "").TrimEnd("!"c), parts.Length = 1))
        End Function

        Friend Shared Function ConvertTo(value As Object, t As Type) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return If(t.IsValueType AndAlso Nullable.GetUnderlyingType(t) Is Nothing, Activator.CreateInstance(t), Nothing)
            Dim u = If(Nullable.GetUnderlyingType(t), t)
            If u.IsInstanceOfType(value) Then Return value
            If TypeOf value Is String AndAlso CStr(value) = "" AndAlso (u.IsValueType) Then Return If(Nullable.GetUnderlyingType(t) Is Nothing, Activator.CreateInstance(t), Nothing)
            Try
                If u.IsEnum Then Return [Enum].ToObject(u, value)
                If TypeOf value Is IConvertible AndAlso GetType(IConvertible).IsAssignableFrom(u) Then Return Convert.ChangeType(value, u, Globalization.CultureInfo.CurrentCulture)
                Dim tc = TypeDescriptor.GetConverter(u)
                If tc.CanConvertFrom(value.GetType()) Then Return tc.ConvertFrom(value)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            End Try
            Return value
        End Function

        Friend Sub SetFieldValue(row As Object, fieldName As String, value As Object)
            Dim target As Object = Nothing
            Dim p = FindSetter(row, fieldName, target)
            If p Is Nothing OrElse p.IsReadOnly OrElse target Is Nothing Then Return
            Dim v = ConvertTo(value, p.PropertyType)
            If v Is Nothing AndAlso TypeOf target Is DataRowView Then v = DBNull.Value
            p.SetValue(target, v)
        End Sub

        Protected Friend Function GetColumnType(column As GridColumn) As Type
            If column.IsUnbound Then Return GetType(Object)
            Dim p As PropertyDescriptor = Nothing
            If Not fPathCache.TryGetValue(column.FieldName, p) Then
                p = If(fProps Is Nothing, Nothing, fProps.Find(column.FieldName, True))
                If p Is Nothing AndAlso fList IsNot Nothing AndAlso fList.Count > 0 AndAlso Not column.FieldName.Contains("!") Then
                    Dim owner As Object = fList(0)
                    Dim parts = column.FieldName.Split("."c)
                    For i = 0 To parts.Length - 2
                        owner = GetFieldValue(owner, parts(i))
                    Next
                    If owner IsNot Nothing Then p = TypeDescriptor.GetProperties(owner).Find(parts(parts.Length - 1), True)
                End If
                fPathCache(column.FieldName) = p
            End If
            Return If(p Is Nothing, GetType(Object), p.PropertyType)
        End Function

        ''' <summary>A cell value by list index: bound field, CustomUnboundColumnData or UnboundExpression.</summary>
        Public Function GetListSourceRowCellValue(listSourceRowIndex As Integer, column As GridColumn) As Object
            If fList Is Nothing OrElse column Is Nothing OrElse listSourceRowIndex < 0 OrElse listSourceRowIndex >= fList.Count Then Return Nothing
            Dim row = fList(listSourceRowIndex)
            Return GetRowValue(row, listSourceRowIndex, column)
        End Function

        Public Function GetListSourceRowCellValue(listSourceRowIndex As Integer, fieldName As String) As Object
            Dim c = Columns.ColumnByFieldName(fieldName)
            If c IsNot Nothing Then Return GetListSourceRowCellValue(listSourceRowIndex, c)
            If fList Is Nothing OrElse listSourceRowIndex < 0 OrElse listSourceRowIndex >= fList.Count Then Return Nothing
            Return GetFieldValue(fList(listSourceRowIndex), fieldName)
        End Function

        Friend Function GetRowValue(row As Object, listIndex As Integer, column As GridColumn) As Object
            If Not column.IsUnbound Then Return GetFieldValue(row, column.FieldName)
            If column.UnboundExpression <> "" Then
                Dim ev As ExpressionEvaluator = Nothing
                If Not fUnboundCache.TryGetValue(column, ev) Then
                    Try
                        ev = New ExpressionEvaluator(fProps, CriteriaOperator.Parse(column.UnboundExpression))
                    Catch ex As Exception
                        ev = Nothing
                    End Try
                    fUnboundCache(column) = ev
                End If
                If ev Is Nothing Then Return Nothing
                Try
                    Return ev.Evaluate(row)
                Catch ex As Exception
                    Return Nothing
                End Try
            End If
            Dim e As New CustomColumnDataEventArgs(column, listIndex, Nothing, True, row)
            RaiseEvent CustomUnboundColumnData(Me, e)
            Return e.Value
        End Function

        Private Sub SetRowValue(row As Object, listIndex As Integer, column As GridColumn, value As Object)
            If column.IsUnbound Then
                RaiseEvent CustomUnboundColumnData(Me, New CustomColumnDataEventArgs(column, listIndex, value, False, row))
            Else
                SetFieldValue(row, column.FieldName, value)
            End If
        End Sub

        ' ---- rows ----

        Protected Overridable Function HasNewItemRow() As Boolean
            Return False
        End Function

        Public Overrides Function GetRow(rowHandle As Integer) As Object
            If fList Is Nothing Then Return Nothing
            If rowHandle = GridControl.NewItemRowHandle Then Return fNewRow
            If rowHandle >= 0 AndAlso rowHandle < fRows.Count Then
                Dim i = fRows(rowHandle)
                Return If(i < fList.Count, fList(i), Nothing)
            End If
            Return Nothing
        End Function

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            Dim v = TryCast(GetRow(rowHandle), DataRowView)
            Return If(v Is Nothing, Nothing, v.Row)
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(fFocused)
        End Function

        Public Function GetFocusedDataRow() As DataRow
            Return GetDataRow(fFocused)
        End Function

        Public Function GetRowHandle(listSourceRowIndex As Integer) As Integer
            Dim h As Integer
            Return If(fHandleOf.TryGetValue(listSourceRowIndex, h), h, GridControl.InvalidRowHandle)
        End Function

        Public Function GetDataSourceRowIndex(rowHandle As Integer) As Integer
            If rowHandle >= 0 AndAlso rowHandle < fRows.Count Then Return fRows(rowHandle)
            Return -1
        End Function

        Public ReadOnly Property DataRowCount As Integer
            Get
                Return fRows.Count
            End Get
        End Property

        ''' <summary>Visible rows: group rows and the data rows of expanded groups.</summary>
        Public ReadOnly Property RowCount As Integer
            Get
                Return fDisplay.Count
            End Get
        End Property

        Public Function GetVisibleRowHandle(rowVisibleIndex As Integer) As Integer
            If rowVisibleIndex >= 0 AndAlso rowVisibleIndex < fDisplay.Count Then Return fDisplay(rowVisibleIndex)
            Return GridControl.InvalidRowHandle
        End Function

        Public Function GetVisibleIndex(rowHandle As Integer) As Integer
            Return fDisplay.IndexOf(rowHandle)
        End Function

        Public Function IsDataRow(rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < fRows.Count
        End Function

        Public Function IsGroupRow(rowHandle As Integer) As Boolean
            Return rowHandle < 0 AndAlso rowHandle > GridControl.AutoFilterRowHandle AndAlso -rowHandle - 1 < fGroups.Count
        End Function

        Public Function IsNewItemRow(rowHandle As Integer) As Boolean
            Return rowHandle = GridControl.NewItemRowHandle
        End Function

        Public Function IsFilterRow(rowHandle As Integer) As Boolean
            Return rowHandle = GridControl.AutoFilterRowHandle
        End Function

        Public Function IsValidRowHandle(rowHandle As Integer) As Boolean
            Return IsDataRow(rowHandle) OrElse IsGroupRow(rowHandle) OrElse (rowHandle = GridControl.NewItemRowHandle AndAlso (HasNewItemRow() OrElse fNewRow IsNot Nothing))
        End Function

        Public ReadOnly Property IsFirstRow As Boolean
            Get
                Return fDisplay.Count > 0 AndAlso fDisplay(0) = fFocused
            End Get
        End Property

        Public ReadOnly Property IsLastRow As Boolean
            Get
                Return fDisplay.Count > 0 AndAlso fDisplay(fDisplay.Count - 1) = fFocused
            End Get
        End Property

        Friend Function GroupOf(rowHandle As Integer) As GroupRowData
            If Not IsGroupRow(rowHandle) Then Return Nothing
            Return fGroups(-rowHandle - 1)
        End Function

        Public Function GetRowLevel(rowHandle As Integer) As Integer
            Dim g = GroupOf(rowHandle)
            If g IsNot Nothing Then Return g.Level
            Return Columns.Where(Function(c) c.GroupIndex >= 0).Count()
        End Function

        Public Function GetParentRowHandle(rowHandle As Integer) As Integer
            Dim g = GroupOf(rowHandle)
            If g IsNot Nothing Then Return If(g.Parent Is Nothing, GridControl.InvalidRowHandle, g.Parent.Handle)
            For i = fGroups.Count - 1 To 0 Step -1
                Dim gr = fGroups(i)
                If gr.Children.Count = 0 AndAlso rowHandle >= gr.FirstData AndAlso rowHandle < gr.FirstData + gr.DataCount Then Return gr.Handle
            Next
            Return GridControl.InvalidRowHandle
        End Function

        Public Function GetChildRowCount(rowHandle As Integer) As Integer
            Dim g = GroupOf(rowHandle)
            If g Is Nothing Then Return 0
            Return If(g.Children.Count > 0, g.Children.Count, g.DataCount)
        End Function

        Public Function GetChildRowHandle(rowHandle As Integer, childIndex As Integer) As Integer
            Dim g = GroupOf(rowHandle)
            If g Is Nothing Then Return GridControl.InvalidRowHandle
            If g.Children.Count > 0 Then Return If(childIndex < g.Children.Count, g.Children(childIndex).Handle, GridControl.InvalidRowHandle)
            Return If(childIndex < g.DataCount, g.FirstData + childIndex, GridControl.InvalidRowHandle)
        End Function

        Public Function GetDataRowHandleByGroupRowHandle(groupRowHandle As Integer) As Integer
            Dim g = GroupOf(groupRowHandle)
            Return If(g Is Nothing, GridControl.InvalidRowHandle, g.FirstData)
        End Function

        Public Function GetGroupRowValue(rowHandle As Integer) As Object
            Dim g = GroupOf(rowHandle)
            Return If(g Is Nothing, Nothing, g.Value)
        End Function

        Public Function GetGroupRowValue(rowHandle As Integer, column As GridColumn) As Object
            Dim g = GroupOf(rowHandle)
            While g IsNot Nothing AndAlso g.Column IsNot column
                g = g.Parent
            End While
            Return If(g Is Nothing, Nothing, g.Value)
        End Function

        Public Function GetGroupRowDisplayText(rowHandle As Integer) As String
            Dim g = GroupOf(rowHandle)
            If g Is Nothing Then Return ""
            Return FormatCellText(g.Column, g.Value, -1, rowHandle)
        End Function

        Public Function GetRowExpanded(rowHandle As Integer) As Boolean
            Dim g = GroupOf(rowHandle)
            Return g IsNot Nothing AndAlso IsExpanded(g)
        End Function

        Private Function IsExpanded(g As GroupRowData) As Boolean
            Dim v As Boolean
            If fExpanded.TryGetValue(g.Key, v) Then Return v
            Return OptionsBehavior.AutoBelnorexAllGroups
        End Function

        Public Sub SetRowExpanded(rowHandle As Integer, expanded As Boolean, Optional recursive As Boolean = False)
            Dim g = GroupOf(rowHandle)
            If g Is Nothing Then Return
            If Not expanded AndAlso Not OnGroupRowCollapsing(rowHandle) Then Return
            fExpanded(g.Key) = expanded
            If recursive Then
                For Each c In g.Children
                    SetRowExpanded(c.Handle, expanded, True)
                Next
            End If
            RebuildDisplay()
        End Sub

        Protected Overridable Function OnGroupRowCollapsing(rowHandle As Integer) As Boolean
            Return True
        End Function

        Public Sub ExpandAllGroups()
            For Each g In fGroups
                fExpanded(g.Key) = True
            Next
            RebuildDisplay()
        End Sub

        Public Sub CollapseAllGroups()
            For Each g In fGroups
                fExpanded(g.Key) = False
            Next
            RebuildDisplay()
        End Sub

        Public Sub ExpandGroupRow(rowHandle As Integer, Optional recursive As Boolean = False)
            SetRowExpanded(rowHandle, True, recursive)
        End Sub

        Public Sub CollapseGroupRow(rowHandle As Integer, Optional recursive As Boolean = False)
            SetRowExpanded(rowHandle, False, recursive)
        End Sub

        Friend fGroupCountToSet As Integer
        ''' <summary>Set (by designer code before SortInfo is filled): the first so many sorted columns are grouped.</summary>
        Public Property GroupCount As Integer
            Get
                Return Columns.Where(Function(c) c.GroupIndex >= 0).Count()
            End Get
            Set(value As Integer)
                fGroupCountToSet = value
                For i = 0 To SortInfo.Count - 1 : SortInfo(i).Column.GroupIndex = If(i < value, i, -1) : Next
            End Set
        End Property

        Public ReadOnly Property GroupedColumns As GridColumn()
            Get
                Return Columns.Where(Function(c) c.GroupIndex >= 0).OrderBy(Function(c) c.GroupIndex).ToArray()
            End Get
        End Property

        Public ReadOnly Property SortedColumns As GridColumn()
            Get
                Return Columns.Where(Function(c) c.SortOrder <> ColumnSortOrder.None).OrderBy(Function(c) c.SortIndex).ToArray()
            End Get
        End Property

        ''' <summary>Returns the handle of the first data row whose value in the column equals the value.</summary>
        Public Function LocateByValue(fieldName As String, value As Object) As Integer
            Dim c = Columns.ColumnByFieldName(fieldName)
            For h = 0 To fRows.Count - 1
                Dim v = If(c Is Nothing, GetFieldValue(GetRow(h), fieldName), GetRowCellValue(h, c))
                If Object.Equals(v, value) OrElse (v IsNot Nothing AndAlso value IsNot Nothing AndAlso v.ToString() = value.ToString() AndAlso v.GetType() Is value.GetType()) Then Return h
            Next
            Return GridControl.InvalidRowHandle
        End Function

        Public Function FindRow(row As Object) As Integer
            Dim h As Integer
            If row IsNot Nothing AndAlso fHandleOfRow.TryGetValue(row, h) Then Return h
            Return GridControl.InvalidRowHandle
        End Function

        Private Function RowAt(rowHandle As Integer) As Object
            Return fList(fRows(rowHandle))
        End Function

        ' ---- cell values ----

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            If column Is Nothing Then Return Nothing
            If IsGroupRow(rowHandle) Then Return GetGroupRowValue(rowHandle, column)
            If rowHandle = GridControl.NewItemRowHandle AndAlso fNewRow IsNot Nothing Then Return GetRowValue(fNewRow, fList.IndexOf(fNewRow), column)
            If Not IsDataRow(rowHandle) Then Return Nothing
            Return GetRowValue(GetRow(rowHandle), fRows(rowHandle), column)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim c = Columns.ColumnByFieldName(fieldName)
            If c IsNot Nothing Then Return GetRowCellValue(rowHandle, c)
            Return GetFieldValue(GetRow(rowHandle), fieldName)
        End Function

        Public Function GetFocusedRowCellValue(column As GridColumn) As Object
            Return GetRowCellValue(fFocused, column)
        End Function

        Public Function GetFocusedRowCellValue(fieldName As String) As Object
            Return GetRowCellValue(fFocused, fieldName)
        End Function

        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            If column Is Nothing OrElse Not (IsDataRow(rowHandle) OrElse (rowHandle = GridControl.NewItemRowHandle AndAlso fNewRow IsNot Nothing)) Then Return
            Dim row = GetRow(rowHandle)
            RaiseEvent CellValueChanging(Me, New CellValueChangedEventArgs(rowHandle, column, value))
            SetRowValue(row, fList.IndexOf(row), column, value)
            fRowModified = True
            fEditingRow = rowHandle
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(rowHandle, column, GetRowCellValue(rowHandle, column)))
            RecalcSummaries()
            OnRowRefresh(rowHandle)
        End Sub

        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
            Dim c = Columns.ColumnByFieldName(fieldName)
            If c IsNot Nothing Then
                SetRowCellValue(rowHandle, c, value)
            ElseIf GetRow(rowHandle) IsNot Nothing Then
                SetFieldValue(GetRow(rowHandle), fieldName, value)
                fRowModified = True
                OnRowRefresh(rowHandle)
            End If
        End Sub

        Public Sub SetFocusedRowCellValue(column As GridColumn, value As Object)
            SetRowCellValue(fFocused, column, value)
        End Sub

        Public Sub SetFocusedRowCellValue(fieldName As String, value As Object)
            SetRowCellValue(fFocused, fieldName, value)
        End Sub

        Public Sub SetFocusedValue(value As Object)
            SetRowCellValue(fFocused, FocusedColumn, value)
        End Sub

        Public Function GetFocusedValue() As Object
            Return GetRowCellValue(fFocused, FocusedColumn)
        End Function

        Public Function GetFocusedDisplayText() As String
            Return GetRowCellDisplayText(fFocused, FocusedColumn)
        End Function

        ''' <summary>The text a cell shows: CustomColumnDisplayText, the column editor's text or DisplayFormat.</summary>
        Public Function GetRowCellDisplayText(rowHandle As Integer, column As GridColumn) As String
            If column Is Nothing Then Return ""
            Return FormatCellText(column, GetRowCellValue(rowHandle, column), If(IsDataRow(rowHandle), fRows(rowHandle), -1), rowHandle)
        End Function

        Public Function GetRowCellDisplayText(rowHandle As Integer, fieldName As String) As String
            Return GetRowCellDisplayText(rowHandle, Columns.ColumnByFieldName(fieldName))
        End Function

        Public Function GetListSourceRowCellDisplayText(listIndex As Integer, column As GridColumn) As String
            Return FormatCellText(column, GetListSourceRowCellValue(listIndex, column), listIndex, GetRowHandle(listIndex))
        End Function

        Friend Function FormatCellText(column As GridColumn, value As Object, listIndex As Integer, rowHandle As Integer) As String
            Dim text = FormatValue(column, value, rowHandle)
            Dim e As New CustomColumnDisplayTextEventArgs(column, value, text, listIndex, rowHandle)
            RaiseEvent CustomColumnDisplayText(Me, e)
            Return If(e.DisplayText, "")
        End Function

        Protected Friend Overridable Function GetRowCellRepositoryItem(rowHandle As Integer, column As GridColumn) As RepositoryItem
            Return column.ColumnEdit
        End Function

        Friend Function FormatValue(column As GridColumn, value As Object, rowHandle As Integer) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                Dim ri0 = GetRowCellRepositoryItem(rowHandle, column)
                If ri0 IsNot Nothing Then Return EditorText(ri0, column, Nothing)
                Return ""
            End If
            Dim ri = GetRowCellRepositoryItem(rowHandle, column)
            If ri IsNot Nothing AndAlso Not (TypeOf ri Is RepositoryItemTextEdit AndAlso ri.GetType() Is GetType(RepositoryItemTextEdit)) Then
                Dim t = EditorText(ri, column, value)
                If t IsNot Nothing Then Return t
            End If
            Return FormatWith(column.DisplayFormat, value)
        End Function

        Private Shared Function EditorText(ri As RepositoryItem, column As GridColumn, value As Object) As String
            Return ri.GetDisplayText(If(column.DisplayFormat.FormatType = FormatType.None AndAlso column.DisplayFormat.FormatString = "", Nothing, column.DisplayFormat), value)
        End Function

        Friend Shared Function FormatWith(fi As FormatInfo, value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            Dim fs = If(fi Is Nothing, "", fi.FormatString)
            If Not String.IsNullOrEmpty(fs) AndAlso fi.FormatType <> FormatType.None Then
                Try
                    If fs.Contains("{") Then Return String.Format(fs, value)
                    Return String.Format("{0:" & fs & "}", value)
                Catch ex As FormatException
                End Try
            End If
            If TypeOf value Is Date Then
                Dim d = CDate(value)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString("g"))
            End If
            If TypeOf value Is Boolean Then Return If(CBool(value), "Checked", "Unchecked")
            Return value.ToString()
        End Function

        ' ---- focus ----

        Public Overridable Property FocusedRowHandle As Integer
            Get
                Return fFocused
            End Get
            Set(value As Integer)
                SetFocusedRow(value, True)
            End Set
        End Property

        Protected Sub SetFocusedRow(value As Integer, updateUi As Boolean)
            If Not IsValidRowHandle(value) AndAlso value <> GridControl.InvalidRowHandle AndAlso value <> GridControl.AutoFilterRowHandle Then
                If value >= fRows.Count AndAlso fRows.Count > 0 Then value = fRows.Count - 1 Else Return
            End If
            If value = fFocused Then
                If updateUi Then OnFocusedRowMoved()
                Return
            End If
            CloseEditor()
            If (IsDataRow(fFocused) OrElse fFocused = GridControl.NewItemRowHandle) AndAlso fFocused <> value AndAlso Not UpdateCurrentRow() Then
                If updateUi Then OnFocusedRowMoved()
                Return
            End If
            Dim prev = fFocused
            fFocused = value
            If IsDataRow(value) Then EnsureRowShown(value)
            If Not OptionsSelection.MultiSelect Then
                fSelected.Clear()
                fSelectedGroups.Clear()
                If IsDataRow(value) Then fSelected.Add(RowAt(value))
            End If
            If updateUi Then OnFocusedRowMoved()
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, value))
            RaiseEvent FocusedRowObjectChanged(Me, EventArgs.Empty)
            NotifyGrid()
        End Sub

        Private Sub EnsureRowShown(rowHandle As Integer)
            If fDisplay.Contains(rowHandle) Then Return
            Dim p = GetParentRowHandle(rowHandle)
            Dim changed = False
            While IsGroupRow(p)
                Dim g = GroupOf(p)
                If Not IsExpanded(g) Then fExpanded(g.Key) = True : changed = True
                p = If(g.Parent Is Nothing, GridControl.InvalidRowHandle, g.Parent.Handle)
            End While
            If changed Then RebuildDisplay()
        End Sub

        Public Sub MoveFirst()
            If fDisplay.Count > 0 Then FocusedRowHandle = fDisplay(0)
        End Sub

        Public Sub MoveLast()
            If fDisplay.Count > 0 Then FocusedRowHandle = fDisplay(fDisplay.Count - 1)
        End Sub

        Public Sub MoveNext()
            Dim i = fDisplay.IndexOf(fFocused)
            If i >= 0 AndAlso i < fDisplay.Count - 1 Then FocusedRowHandle = fDisplay(i + 1)
        End Sub

        Public Sub MovePrev()
            Dim i = fDisplay.IndexOf(fFocused)
            If i > 0 Then FocusedRowHandle = fDisplay(i - 1)
        End Sub

        Public Property FocusedColumn As GridColumn
            Get
                Return fFocusedColumn
            End Get
            Set(value As GridColumn)
                If value Is fFocusedColumn Then Return
                CloseEditor()
                Dim prev = fFocusedColumn
                fFocusedColumn = value
                OnFocusedColumnMoved()
                RaiseEvent FocusedColumnChanged(Me, New FocusedColumnChangedEventArgs(prev, value))
            End Set
        End Property

        Protected Overridable Sub OnFocusedRowMoved()
        End Sub

        Protected Overridable Sub OnFocusedColumnMoved()
        End Sub

        Protected Overridable Sub OnRowRefresh(rowHandle As Integer)
        End Sub

        Public Sub RefreshRow(rowHandle As Integer)
            OnRowRefresh(rowHandle)
        End Sub

        ' ---- selection ----

        Public Function GetSelectedRows() As Integer()
            If Not OptionsSelection.MultiSelect Then
                Return If(IsValidRowHandle(fFocused), {fFocused}, New Integer() {})
            End If
            Dim result = fSelected.Where(Function(o) fHandleOfRow.ContainsKey(o)).Select(Function(o) fHandleOfRow(o)).ToList()
            result.AddRange(fGroups.Where(Function(g) fSelectedGroups.Contains(g.Key)).Select(Function(g) g.Handle))
            Dim pos As New Dictionary(Of Integer, Integer)
            For i = 0 To fDisplay.Count - 1
                pos(fDisplay(i)) = i
            Next
            Dim p As Integer
            Return result.OrderBy(Function(h) If(pos.TryGetValue(h, p), p, Integer.MaxValue)).ThenBy(Function(h) h).ToArray()
        End Function

        Public ReadOnly Property SelectedRowsCount As Integer
            Get
                Return GetSelectedRows().Length
            End Get
        End Property

        Public Function IsRowSelected(rowHandle As Integer) As Boolean
            If Not OptionsSelection.MultiSelect Then Return rowHandle = fFocused
            If IsDataRow(rowHandle) Then Return fSelected.Contains(RowAt(rowHandle))
            Dim g = GroupOf(rowHandle)
            Return g IsNot Nothing AndAlso fSelectedGroups.Contains(g.Key)
        End Function

        Public Sub SelectRow(rowHandle As Integer)
            If Not ChangeSelection(rowHandle, True) Then Return
            OnSelectionUiChanged()
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(CollectionChangeAction.Add, rowHandle))
        End Sub

        Public Sub UnselectRow(rowHandle As Integer)
            If Not ChangeSelection(rowHandle, False) Then Return
            OnSelectionUiChanged()
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(CollectionChangeAction.Remove, rowHandle))
        End Sub

        Public Sub SelectRange(startHandle As Integer, endHandle As Integer)
            Dim a = fDisplay.IndexOf(startHandle), b = fDisplay.IndexOf(endHandle)
            If a < 0 OrElse b < 0 Then Return
            For i = Math.Min(a, b) To Math.Max(a, b)
                ChangeSelection(fDisplay(i), True)
            Next
            OnSelectionUiChanged()
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle))
        End Sub

        Private Function ChangeSelection(rowHandle As Integer, selected As Boolean) As Boolean
            If IsDataRow(rowHandle) Then
                Return If(selected, fSelected.Add(RowAt(rowHandle)), fSelected.Remove(RowAt(rowHandle)))
            End If
            Dim g = GroupOf(rowHandle)
            If g Is Nothing Then Return False
            Return If(selected, fSelectedGroups.Add(g.Key), fSelectedGroups.Remove(g.Key))
        End Function

        Public Sub SelectAll()
            If Not OptionsSelection.MultiSelect Then Return
            For Each i In fRows
                fSelected.Add(fList(i))
            Next
            OnSelectionUiChanged()
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle))
        End Sub

        Public Sub ClearSelection()
            If fSelected.Count = 0 AndAlso fSelectedGroups.Count = 0 Then Return
            fSelected.Clear()
            fSelectedGroups.Clear()
            OnSelectionUiChanged()
            RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle))
        End Sub

        Public Sub InvertRowSelection(rowHandle As Integer)
            If IsRowSelected(rowHandle) Then UnselectRow(rowHandle) Else SelectRow(rowHandle)
        End Sub

        Protected Overridable Sub OnSelectionUiChanged()
        End Sub

        ' ---- filter ----

        Public Property ActiveFilterCriteria As CriteriaOperator
            Get
                Return fFilter
            End Get
            Set(value As CriteriaOperator)
                fFilter = value
                OnFilterChanged()
            End Set
        End Property

        Public Property ActiveFilterString As String
            Get
                Return If(fFilter Is Nothing, "", fFilter.ToString())
            End Get
            Set(value As String)
                ActiveFilterCriteria = If(String.IsNullOrWhiteSpace(value), Nothing, CriteriaOperator.Parse(value))
            End Set
        End Property

        Public Property ActiveFilterEnabled As Boolean
            Get
                Return fFilterEnabled
            End Get
            Set(value As Boolean)
                fFilterEnabled = value
                OnFilterChanged()
            End Set
        End Property

        Public ReadOnly Property ActiveFilter As ViewFilter
            Get
                Return New ViewFilter(Me)
            End Get
        End Property

        Public Sub ClearColumnsFilter()
            fFilter = Nothing
            fAutoFilter.Clear()
            OnFilterChanged()
        End Sub

        Public Sub SetAutoFilterValue(column As GridColumn, value As Object)
            ' Auto-filter values are kept apart from fFilter. RowFits matches each one as a
            ' case-insensitive substring of the column's display text. They stay out of
            ' ActiveFilterCriteria and ActiveFilterString, and ActiveFilterEnabled does not switch
            ' them off. In DevExpress, by contrast, auto-filter row conditions become part of the
            ' view's active filter criteria.
            If value Is Nothing OrElse value.ToString() = "" Then fAutoFilter.Remove(column) Else fAutoFilter(column) = value.ToString()
            OnFilterChanged()
        End Sub

        Public ReadOnly Property FindFilterText As String
            Get
                Return fFindText
            End Get
        End Property

        Public Sub ApplyFindFilter(text As String)
            fFindText = If(text, "").Trim()
            OnFindTextApplied()
            RefreshData()
        End Sub

        Protected Overridable Sub OnFindTextApplied()
        End Sub

        Private Sub OnFilterChanged()
            If fInitializing > 0 Then Return
            RefreshData()
            RaiseEvent ColumnFilterChanged(Me, EventArgs.Empty)
        End Sub

        ' ---- building rows ----

        Friend Sub OnColumnsChanged(column As GridColumn)
            If column IsNot Nothing AndAlso column.Visible AndAlso fInitializing = 0 Then SetColumnVisibleIndex(column, column.RawVisibleIndex)
            fUnboundCache.Clear()
            If fInitializing = 0 Then LayoutChanged()
        End Sub

        Friend Sub OnColumnChanged(column As GridColumn, data As Boolean)
            If data Then
                fUnboundCache.Remove(column)
                fPathCache.Clear()
                OnDataSettingsChanged()
            ElseIf fInitializing = 0 AndAlso fUpdating = 0 Then
                LayoutChanged()
            End If
        End Sub

        Friend Sub InvalidateSummaries()
            OnRowRefresh(GridControl.InvalidRowHandle)
        End Sub

        Friend Sub OnDataSettingsChanged()
            If fInitializing > 0 OrElse fUpdating > 0 Then
                fDirty = True
                Return
            End If
            RefreshData()
        End Sub

        ''' <summary>Puts a column at a visible position (or hides it with -1) and renumbers the rest.</summary>
        Friend Sub SetColumnVisibleIndex(column As GridColumn, index As Integer)
            If fInitializing > 0 Then
                column.SetVisibleIndexCore(If(index = Integer.MaxValue, Columns.Where(Function(c) c.Visible).Count(), index))
                Return
            End If
            Dim visible = Columns.Where(Function(c) c.Visible AndAlso c IsNot column).OrderBy(Function(c) c.RawVisibleIndex).ToList()
            If index >= 0 Then visible.Insert(Math.Min(index, visible.Count), column) Else column.SetVisibleIndexCore(-1)
            For i = 0 To visible.Count - 1
                visible(i).SetVisibleIndexCore(i)
            Next
            If fUpdating = 0 Then LayoutChanged()
            RaiseEvent ColumnPositionChanged(column, EventArgs.Empty)
        End Sub

        Public ReadOnly Property VisibleColumns As GridColumn()
            Get
                Return Columns.Where(Function(c) c.Visible).OrderBy(Function(c) If(c.Fixed = FixedStyle.Left, 0, If(c.Fixed = FixedStyle.Right, 2, 1))).ThenBy(Function(c) c.VisibleIndex).ToArray()
            End Get
        End Property

        Public Function GetVisibleColumn(index As Integer) As GridColumn
            Dim v = VisibleColumns
            Return If(index >= 0 AndAlso index < v.Length, v(index), Nothing)
        End Function

        Public Overrides Sub EndUpdate()
            If fUpdating > 0 Then fUpdating -= 1
            If fUpdating = 0 Then
                LayoutChanged()
                If fDirty Then RefreshData()
            End If
        End Sub

        Protected Overrides Sub OnEndInit()
            fGroupCountToSet = 0
            Dim visible = Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.RawVisibleIndex).ToList()
            For i = 0 To visible.Count - 1
                visible(i).SetVisibleIndexCore(i)
            Next
            LayoutChanged()
            If fList IsNot Nothing OrElse fDirty Then RefreshData()
        End Sub

        ''' <summary>The row's preview text when the find panel also searches it (a grid view's PreviewFieldName).</summary>
        Protected Overridable Function FindPreviewText(row As Object) As String
            Return ""
        End Function

        Private Function RowFits(i As Integer, ev As ExpressionEvaluator, words As String(), searchCols As GridColumn()) As Boolean
            Dim row = fList(i)
            If fNewRow IsNot Nothing AndAlso row Is fNewRow Then Return False
            Dim visible = True
            If ev IsNot Nothing Then
                Try
                    visible = ev.Fit(row)
                Catch ex As Exception
                    visible = True
                End Try
            End If
            If visible Then
                For Each kv In fAutoFilter
                    Dim t = FormatCellText(kv.Key, GetRowValue(row, i, kv.Key), i, GridControl.InvalidRowHandle)
                    If t.IndexOf(kv.Value, StringComparison.CurrentCultureIgnoreCase) < 0 Then visible = False : Exit For
                Next
            End If
            If visible AndAlso words.Length > 0 Then
                Dim texts = searchCols.Select(Function(c) FormatCellText(c, GetRowValue(row, i, c), i, GridControl.InvalidRowHandle)).Concat({FindPreviewText(row)}).ToArray()
                visible = words.All(Function(w) texts.Any(Function(t) t.IndexOf(w, StringComparison.CurrentCultureIgnoreCase) >= 0))
            End If
            Dim e As New RowFilterEventArgs(i, visible)
            RaiseEvent CustomRowFilter(Me, e)
            Return If(e.Handled, e.Visible, visible)
        End Function

        Private Function CompareValues(a As Object, b As Object) As Integer
            If a Is Nothing OrElse TypeOf a Is DBNull Then Return If(b Is Nothing OrElse TypeOf b Is DBNull, 0, -1)
            If b Is Nothing OrElse TypeOf b Is DBNull Then Return 1
            If a.GetType() Is b.GetType() AndAlso TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
            If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b))
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase)
        End Function

        Private Shared Function IsNumber(o As Object) As Boolean
            Return TypeOf o Is Integer OrElse TypeOf o Is Decimal OrElse TypeOf o Is Double OrElse TypeOf o Is Long OrElse TypeOf o Is Single OrElse TypeOf o Is Short OrElse TypeOf o Is Byte
        End Function

        Private Function GroupValue(c As GridColumn, v As Object) As Object
            ' Here GroupInterval only affects dates. DateMonth and DateYear truncate to the first
            ' of the month or year, and any other interval on a date groups by calendar day. A
            ' non-date value groups by its whole value, whatever the interval. DevExpress also
            ' groups by first character for Alphabetical and into relative periods for DateRange;
            ' this stub does neither.
            If TypeOf v Is Date AndAlso c.GroupInterval <> ColumnGroupInterval.Value Then
                Dim d = CDate(v)
                Select Case c.GroupInterval
                    Case ColumnGroupInterval.DateMonth : Return New Date(d.Year, d.Month, 1)
                    Case ColumnGroupInterval.DateYear : Return New Date(d.Year, 1, 1)
                    Case Else : Return d.Date
                End Select
            End If
            Return v
        End Function

        ''' <summary>Rebuilds the rows: filter, sort, groups, summaries; keeps the focused and selected rows.</summary>
        Public Overrides Sub RefreshData()
            fDirty = False
            Dim focusedIndex = If(IsDataRow(fFocused), fRows(fFocused), -1)
            ' After a removal the focused row's list index may lie past the list's end.
            Dim focusedRow = If(IsDataRow(fFocused) AndAlso fRows(fFocused) < fList.Count, RowAt(fFocused), Nothing)
            Dim focusedGroup = GroupOf(fFocused)?.Key
            Dim oldCount = fRows.Count
            fRows.Clear()
            fHandleOf.Clear()
            fHandleOfRow.Clear()
            fGroups.Clear()
            If fList IsNot Nothing Then
                Dim ev As ExpressionEvaluator = Nothing
                If fFilter IsNot Nothing AndAlso fFilterEnabled Then ev = New ExpressionEvaluator(fProps, fFilter)
                ' The find text is only split on spaces, and every word must occur in some visible
                ' column's display text or in the preview text. DevExpress's find panel also gives
                ' quotes, + and - prefixes and column-name prefixes a meaning; here they are
                ' matched as plain characters.
                Dim words = If(fFindText = "", New String() {}, fFindText.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))
                Dim searchCols = VisibleColumns
                Dim keep As New List(Of Integer)
                For i = 0 To fList.Count - 1
                    If RowFits(i, ev, words, searchCols) Then keep.Add(i)
                Next
                SortRows(keep)
                fRows.AddRange(keep)
                For h = 0 To fRows.Count - 1
                    fHandleOf(fRows(h)) = h
                    fHandleOfRow(fList(fRows(h))) = h
                Next
                BuildGroups()
                CalcSummaries()
            End If
            fSelected.RemoveWhere(Function(o) Not fHandleOfRow.ContainsKey(o))
            RebuildDisplay(False)
            Dim nf = GridControl.InvalidRowHandle
            If focusedRow IsNot Nothing AndAlso fHandleOfRow.ContainsKey(focusedRow) Then
                nf = fHandleOfRow(focusedRow)
            ElseIf focusedGroup IsNot Nothing Then
                Dim g = fGroups.FirstOrDefault(Function(x) x.Key = focusedGroup)
                If g IsNot Nothing Then nf = g.Handle
            End If
            If nf = GridControl.InvalidRowHandle AndAlso fDisplay.Count > 0 AndAlso fFocused <> GridControl.NewItemRowHandle Then
                nf = If(IsDataRow(fFocused) AndAlso fFocused < fRows.Count, fFocused, fDisplay(Math.Min(Math.Max(fDisplay.IndexOf(fFocused), 0), fDisplay.Count - 1)))
            End If
            Dim prev = fFocused
            If fFocused <> GridControl.NewItemRowHandle Then fFocused = nf
            If Not OptionsSelection.MultiSelect Then
                fSelected.Clear()
                If IsDataRow(fFocused) Then fSelected.Add(RowAt(fFocused))
            End If
            OnRowsRebuilt()
            If prev <> fFocused OrElse (focusedRow IsNot Nothing AndAlso IsDataRow(fFocused) AndAlso Not RowComparer.Instance.Equals(RowAt(fFocused), focusedRow)) Then
                RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, fFocused))
            End If
            If oldCount <> fRows.Count Then RaiseEvent RowCountChanged(Me, EventArgs.Empty)
            NotifyGrid()
        End Sub

        Private Sub NotifyGrid()
            If GridControl IsNot Nothing AndAlso GridControl.CurrentMainView Is Me Then GridControl.OnViewRowsChanged()
        End Sub

        Private Sub SortRows(keep As List(Of Integer))
            Dim keys As New List(Of KeyValuePair(Of GridColumn, Boolean))
            For Each c In GroupedColumns
                keys.Add(New KeyValuePair(Of GridColumn, Boolean)(c, c.SortOrder = ColumnSortOrder.Descending))
            Next
            For Each c In SortedColumns
                If c.GroupIndex < 0 Then keys.Add(New KeyValuePair(Of GridColumn, Boolean)(c, c.SortOrder = ColumnSortOrder.Descending))
            Next
            If keys.Count = 0 Then Return
            RaiseEvent StartSorting(Me, EventArgs.Empty)
            Dim cache As New Dictionary(Of Long, Object)
            Dim valueOf = Function(i As Integer, k As Integer) As Object
                              Dim id = CLng(i) * 64 + k
                              Dim v As Object = Nothing
                              If Not cache.TryGetValue(id, v) Then
                                  Dim c = keys(k).Key
                                  v = GetRowValue(fList(i), i, c)
                                  If c.SortMode = ColumnSortMode.DisplayText Then v = FormatCellText(c, v, i, GridControl.InvalidRowHandle)
                                  If c.GroupIndex >= 0 Then v = GroupValue(c, v)
                                  cache(id) = v
                              End If
                              Return v
                          End Function
            Dim arr = keep.ToArray()
            Dim order = Enumerable.Range(0, arr.Length).ToArray()
            Array.Sort(order, Function(x, y)
                                  For k = 0 To keys.Count - 1
                                      Dim c = keys(k).Key
                                      Dim r As Integer
                                      Dim handled = False
                                      If (c.SortMode = ColumnSortMode.Custom AndAlso CustomColumnSortEvent IsNot Nothing) OrElse (c.GroupIndex >= 0 AndAlso CustomColumnGroupEvent IsNot Nothing) Then
                                          Dim e As New CustomColumnSortEventArgs(c, fList(arr(x)), fList(arr(y)), valueOf(arr(x), k), valueOf(arr(y), k), arr(x), arr(y))
                                          If c.GroupIndex >= 0 Then RaiseEvent CustomColumnGroup(Me, e)
                                          If Not e.Handled AndAlso c.SortMode = ColumnSortMode.Custom Then RaiseEvent CustomColumnSort(Me, e)
                                          If e.Handled Then r = e.Result : handled = True
                                      End If
                                      If Not handled Then r = CompareValues(valueOf(arr(x), k), valueOf(arr(y), k))
                                      If keys(k).Value Then r = -r
                                      If r <> 0 Then Return r
                                  Next
                                  Return x.CompareTo(y)
                              End Function)
            keep.Clear()
            For Each o In order
                keep.Add(arr(o))
            Next
            RaiseEvent EndSorting(Me, EventArgs.Empty)
        End Sub

        Private Sub BuildGroups()
            Dim gcols = GroupedColumns
            If gcols.Length = 0 Then Return
            RaiseEvent StartGrouping(Me, EventArgs.Empty)
            Dim chain(gcols.Length - 1) As GroupRowData
            For h = 0 To fRows.Count - 1
                Dim row = fList(fRows(h))
                Dim startLevel = -1
                For lvl = 0 To gcols.Length - 1
                    Dim v = GroupValue(gcols(lvl), GetRowValue(row, fRows(h), gcols(lvl)))
                    If startLevel < 0 AndAlso (chain(lvl) Is Nothing OrElse GroupCompare(gcols(lvl), chain(lvl), v, row, fRows(h)) <> 0) Then startLevel = lvl
                    If startLevel >= 0 AndAlso lvl >= startLevel Then
                        Dim parent = If(lvl = 0, Nothing, chain(lvl - 1))
                        Dim g As New GroupRowData With {.Level = lvl, .Column = gcols(lvl), .Value = v, .Parent = parent, .FirstData = h}
                        g.Key = If(parent Is Nothing, "", parent.Key & ChrW(1)) & gcols(lvl).FieldName & "=" & If(v Is Nothing, "", v.ToString())
                        fGroups.Add(g)
                        g.Handle = -fGroups.Count
                        parent?.Children.Add(g)
                        chain(lvl) = g
                    End If
                    chain(lvl).DataCount += 1
                Next
            Next
            RaiseEvent EndGrouping(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Whether a row belongs to the current group: CustomColumnGroup decides when handled.</summary>
        Private Function GroupCompare(c As GridColumn, g As GroupRowData, v As Object, row As Object, listIndex As Integer) As Integer
            If CustomColumnGroupEvent IsNot Nothing Then
                Dim first = fRows(g.FirstData)
                Dim e As New CustomColumnSortEventArgs(c, fList(first), row, g.Value, v, first, listIndex)
                RaiseEvent CustomColumnGroup(Me, e)
                If e.Handled Then Return e.Result
            End If
            Return CompareValues(g.Value, v)
        End Function

        Friend Sub RebuildDisplay(Optional notify As Boolean = True)
            fDisplay.Clear()
            If fGroups.Count = 0 Then
                For h = 0 To fRows.Count - 1
                    fDisplay.Add(h)
                Next
            Else
                For Each g In fGroups.Where(Function(x) x.Parent Is Nothing)
                    AddGroupToDisplay(g)
                Next
            End If
            If notify Then OnRowsRebuilt()
        End Sub

        Private Sub AddGroupToDisplay(g As GroupRowData)
            fDisplay.Add(g.Handle)
            If Not IsExpanded(g) Then Return
            If g.Children.Count > 0 Then
                For Each c In g.Children
                    AddGroupToDisplay(c)
                Next
            Else
                For h = g.FirstData To g.FirstData + g.DataCount - 1
                    fDisplay.Add(h)
                Next
            End If
        End Sub

        ''' <summary>Called when the row list has been rebuilt; the view redraws.</summary>
        Protected Overridable Sub OnRowsRebuilt()
        End Sub

        ' ---- summaries ----

        Private Function Summarize(item As GridSummaryItem, first As Integer, count As Integer, isTotal As Boolean, groupHandle As Integer) As Object
            If item.SummaryType = SummaryItemType.None Then Return Nothing
            Dim col = If(Columns.ColumnByFieldName(item.FieldName), Nothing)
            If item.SummaryType = SummaryItemType.Custom Then
                Dim e As New CustomSummaryEventArgs(item, isTotal, groupHandle)
                e.SummaryProcess = DevExpress.XtraGrid.CustomSummaryProcess.Start
                RaiseEvent CustomSummaryCalculate(Me, e)
                e.SummaryProcess = DevExpress.XtraGrid.CustomSummaryProcess.Calculate
                For h = first To first + count - 1
                    e.SetRow(h, If(col Is Nothing, GetFieldValue(GetRow(h), item.FieldName), GetRowCellValue(h, col)))
                    RaiseEvent CustomSummaryCalculate(Me, e)
                Next
                e.SummaryProcess = DevExpress.XtraGrid.CustomSummaryProcess.Finalize
                e.SetRow(GridControl.InvalidRowHandle, Nothing)
                RaiseEvent CustomSummaryCalculate(Me, e)
                Return e.TotalValue
            End If
            If item.SummaryType = SummaryItemType.Count Then Return count
            Dim values As New List(Of Object)
            For h = first To first + count - 1
                Dim v = If(col Is Nothing, GetFieldValue(GetRow(h), item.FieldName), GetRowCellValue(h, col))
                If v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso (IsNumber(v) OrElse (item.SummaryType <> SummaryItemType.Sum AndAlso item.SummaryType <> SummaryItemType.Average)) Then values.Add(v)
            Next
            Select Case item.SummaryType
                Case SummaryItemType.Sum, SummaryItemType.Average
                    Dim total As Decimal = 0
                    For Each v In values
                        total += Convert.ToDecimal(v)
                    Next
                    If item.SummaryType = SummaryItemType.Average Then Return If(values.Count = 0, CObj(Nothing), total / values.Count)
                    If values.Count > 0 AndAlso values.All(Function(v) TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte) Then Return CLng(total)
                    Return total
                Case SummaryItemType.Min
                    Return values.OrderBy(Function(v) v, Comparer(Of Object).Create(AddressOf CompareValues)).FirstOrDefault()
                Case SummaryItemType.Max
                    Return values.OrderByDescending(Function(v) v, Comparer(Of Object).Create(AddressOf CompareValues)).FirstOrDefault()
            End Select
            Return Nothing
        End Function

        Private Sub RecalcSummaries()
            If GroupSummary.Count > 0 OrElse Columns.Any(Function(c) c.Summary.Count > 0) Then CalcSummaries()
        End Sub

        Private Sub CalcSummaries()
            For Each c In Columns
                For Each s In c.Summary
                    s.SummaryValue = Summarize(s, 0, fRows.Count, True, GridControl.InvalidRowHandle)
                Next
            Next
            For Each g In fGroups
                For Each s In GroupSummary
                    g.Summaries(s) = Summarize(s, g.FirstData, g.DataCount, False, g.Handle)
                Next
            Next
        End Sub

        Public Function GetGroupSummaryValue(rowHandle As Integer, item As GridGroupSummaryItem) As Object
            Dim g = GroupOf(rowHandle)
            Dim v As Object = Nothing
            If g IsNot Nothing Then g.Summaries.TryGetValue(item, v)
            Return v
        End Function

        Public Function GetGroupSummaryText(rowHandle As Integer) As String
            Dim g = GroupOf(rowHandle)
            If g Is Nothing Then Return ""
            Dim parts = GroupSummary.Where(Function(s) s.SummaryType <> SummaryItemType.None AndAlso s.ShowInGroupColumnFooter Is Nothing).Select(Function(s) GroupSummaryText(s, g.Summaries(s)))
            Dim t = String.Join(", ", parts)
            Return If(t = "", "", "(" & t & ")")
        End Function

        Private Shared Function GroupSummaryText(s As GridGroupSummaryItem, v As Object) As String
            If String.IsNullOrEmpty(s.DisplayFormat) Then
                Return s.SummaryType.ToString() & "=" & GridSummaryItem.FormatSummary("", v, s.SummaryType)
            End If
            Return GridSummaryItem.FormatSummary(s.DisplayFormat, v, s.SummaryType)
        End Function

        ''' <summary>The text of a group row: column caption, value and group summaries.</summary>
        Protected Friend Function GetGroupRowText(rowHandle As Integer) As String
            Dim g = GroupOf(rowHandle)
            If g Is Nothing Then Return ""
            Dim value = FormatCellText(g.Column, g.Value, -1, rowHandle)
            If g.Column.GroupFormat IsNot Nothing AndAlso g.Column.GroupFormat.FormatString <> "" AndAlso g.Column.GroupFormat.FormatString.Contains("{") Then
                Try
                    Return String.Format(g.Column.GroupFormat.FormatString, g.Column.GetCaption(), value, GetGroupSummaryText(rowHandle))
                Catch ex As FormatException
                End Try
            End If
            Return (g.Column.GetCaption() & ": " & value & " " & GetGroupSummaryText(rowHandle)).TrimEnd()
        End Function

        Public Function GetRowSummaryItem(rowHandle As Integer, column As GridColumn) As KeyValuePair(Of GridGroupSummaryItem, Object)
            Dim g = GroupOf(rowHandle)
            If g IsNot Nothing Then
                For Each s In GroupSummary
                    If s.ShowInGroupColumnFooter Is column Then Return New KeyValuePair(Of GridGroupSummaryItem, Object)(s, g.Summaries(s))
                Next
            End If
            Return Nothing
        End Function

        ''' <summary>Hit information for a point in the grid control's client coordinates.</summary>
        Public Function CalcHitInfo(pt As Point) As ViewInfo.BaseHitInfo
            Return CalcHitInfoCore(pt)
        End Function

        Protected Overridable Function CalcHitInfoCore(pt As Point) As ViewInfo.BaseHitInfo
            Return New ViewInfo.BaseHitInfo
        End Function

        ' ---- editing ----

        Public Overridable Sub ShowEditor()
        End Sub

        Public Overridable Sub HideEditor()
        End Sub

        Public Overridable Sub CloseEditor()
            If PostEditor() Then HideEditor()
        End Sub

        Public ReadOnly Property IsEditing As Boolean
            Get
                Return ActiveEditor IsNot Nothing
            End Get
        End Property

        Protected Function RaiseShowingEditor() As Boolean
            Dim e As New CancelEventArgs
            RaiseEvent ShowingEditor(Me, e)
            Return Not e.Cancel
        End Function

        Protected Sub RaiseShownEditor()
            RaiseEvent ShownEditor(Me, EventArgs.Empty)
        End Sub

        Protected Sub RaiseHiddenEditor()
            RaiseEvent HiddenEditor(Me, EventArgs.Empty)
        End Sub

        Protected Function RaiseValidatingEditor(value As Object, ByRef result As Object) As Boolean
            Dim e As New BaseContainerValidateEditorEventArgs(value)
            RaiseEvent ValidatingEditor(Me, e)
            result = e.Value
            Return e.Valid
        End Function

        Public ReadOnly Property IsEditorFocused As Boolean
            Get
                Return ActiveEditor IsNot Nothing AndAlso ActiveEditor.ContainsFocus
            End Get
        End Property

        Public ReadOnly Property FocusedRowModified As Boolean
            Get
                Return fRowModified
            End Get
        End Property

        ''' <summary>Ends editing of the focused row: ValidateRow, then RowUpdated. A new row becomes a data row.</summary>
        Public Overrides Function UpdateCurrentRow() As Boolean
            If Not PostEditor() Then Return False
            If Not fRowModified Then Return True
            Dim h = If(IsDataRow(fEditingRow) OrElse fEditingRow = GridControl.NewItemRowHandle, fEditingRow, fFocused)
            Dim row = GetRow(h)
            Dim e As New ValidateRowEventArgs(h, row)
            RaiseEvent ValidateRow(Me, e)
            If Not e.Valid Then
                ' When ValidateRow marks the row invalid, this stub shows only the ErrorText in an
                ' OK box, or nothing when ErrorText is empty, and keeps the row in edit.
                ' DevExpress instead raises InvalidRowException, whose default handling shows the
                ' error and asks whether to correct the values, cancelling the row's changes on
                ' No.
                If Not String.IsNullOrEmpty(e.ErrorText) Then MessageBox.Show(e.ErrorText, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            fRowModified = False
            fEditingRow = GridControl.InvalidRowHandle
            If TypeOf row Is IEditableObject Then CType(row, IEditableObject).EndEdit()
            If row IsNot Nothing AndAlso row Is fNewRow Then
                fNewRow = Nothing
                If TypeOf fList Is ICancelAddNew Then CType(fList, ICancelAddNew).EndNew(fList.IndexOf(row))
                Dim wasFocused = fFocused = GridControl.NewItemRowHandle
                RefreshData()
                h = FindRow(row)
                If wasFocused AndAlso IsDataRow(h) Then
                    fFocused = h
                    OnFocusedRowMoved()
                    RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(GridControl.NewItemRowHandle, h))
                End If
            End If
            RaiseEvent RowUpdated(Me, New RowObjectEventArgs(h, row))
            If fFilter IsNot Nothing OrElse SortedColumns.Length > 0 Then RefreshData()
            Return True
        End Function

        Public Sub CancelUpdateCurrentRow()
            HideEditor()
            Dim row = GetRow(fFocused)
            If TypeOf row Is IEditableObject Then CType(row, IEditableObject).CancelEdit()
            If row IsNot Nothing AndAlso row Is fNewRow Then
                fNewRow = Nothing
                fRowModified = False
                fEditingRow = GridControl.InvalidRowHandle
                If TypeOf fList Is ICancelAddNew Then CType(fList, ICancelAddNew).CancelNew(fList.IndexOf(row)) Else fList.Remove(row)
                RefreshData()
                Return
            End If
            fRowModified = False
            fEditingRow = GridControl.InvalidRowHandle
            OnRowRefresh(fFocused)
        End Sub

        ''' <summary>Whether a new row has been added and not yet posted (it has the handle NewItemRowHandle).</summary>
        Protected Friend ReadOnly Property NewRowPending As Boolean
            Get
                Return fNewRow IsNot Nothing
            End Get
        End Property

        ''' <summary>Adds a row to the data source; until posted it is the new item row (NewItemRowHandle). Raises InitNewRow.</summary>
        Public Overridable Sub AddNewRow()
            If fList Is Nothing Then Return
            If Not UpdateCurrentRow() Then Return
            Dim item As Object = Nothing
            Dim t = ListBindingHelper.GetListItemType(fList)
            If fBindingList IsNot Nothing AndAlso fBindingList.AllowNew Then
                fAddingNew = True
                Try
                    item = fBindingList.AddNew()
                Finally
                    fAddingNew = False
                End Try
            Else
                If t Is Nothing OrElse t Is GetType(Object) OrElse t.IsAbstract Then Return
                item = Activator.CreateInstance(t)
                fList.Add(item)
            End If
            If item Is Nothing Then Return
            fNewRow = item
            RefreshData()
            SetFocusedRow(GridControl.NewItemRowHandle, True)
            fRowModified = True
            fEditingRow = GridControl.NewItemRowHandle
            RaiseEvent InitNewRow(Me, New Grid.InitNewRowEventArgs(GridControl.NewItemRowHandle))
            OnRowRefresh(GridControl.NewItemRowHandle)
        End Sub

        Public Overridable Sub DeleteRow(rowHandle As Integer)
            If rowHandle = GridControl.NewItemRowHandle AndAlso fNewRow IsNot Nothing Then
                CancelUpdateCurrentRow()
                Return
            End If
            If Not IsDataRow(rowHandle) OrElse fList Is Nothing Then Return
            Dim i = fRows(rowHandle)
            If rowHandle = fFocused Then HideEditor()
            fRowModified = False
            If TypeOf fList(i) Is DataRowView Then
                CType(fList(i), DataRowView).Delete()
            Else
                fList.RemoveAt(i)
            End If
            If fBindingList Is Nothing Then RefreshData()
        End Sub

        Public Sub DeleteSelectedRows()
            Dim rows = GetSelectedRows().Where(Function(h) IsDataRow(h)).Select(Function(h) GetRow(h)).ToList()
            BeginUpdate()
            Try
                For Each r In rows
                    Dim h = FindRow(r)
                    If IsDataRow(h) Then DeleteRow(h)
                Next
            Finally
                EndUpdate()
            End Try
            RefreshData()
        End Sub

        Protected Sub MarkRowModified(rowHandle As Integer)
            fRowModified = True
            fEditingRow = rowHandle
        End Sub

        Protected Sub RaiseCellValueChanging(rowHandle As Integer, column As GridColumn, value As Object)
            RaiseEvent CellValueChanging(Me, New CellValueChangedEventArgs(rowHandle, column, value))
        End Sub

        Protected Sub RaiseColumnPositionChanged(column As GridColumn)
            RaiseEvent ColumnPositionChanged(column, EventArgs.Empty)
        End Sub

        Protected Sub RaiseColumnWidthChanged(column As GridColumn)
            RaiseEvent ColumnWidthChanged(Me, New ColumnEventArgs(column))
        End Sub

        Protected Friend Overridable Sub BestFitColumn(column As GridColumn)
        End Sub

        Public Sub BestFitColumns()
            For Each c In VisibleColumns
                BestFitColumn(c)
            Next
        End Sub

        ' ---- layout persistence ----

        Protected Overrides Sub SaveLayoutCore(root As XElement)
            ' The layout is written in this class's own Column, Filter and Expanded elements, not
            ' in the serializer format DevExpress uses. So a layout saved by the real grid is not
            ' read by RestoreLayoutCore here, and the other way round.
            For Each c In Columns
                root.Add(New XElement("Column",
                    New XAttribute("Name", c.Name), New XAttribute("FieldName", c.FieldName),
                    New XAttribute("Visible", c.Visible), New XAttribute("VisibleIndex", c.VisibleIndex),
                    New XAttribute("Width", c.Width), New XAttribute("SortOrder", CInt(c.SortOrder)),
                    New XAttribute("SortIndex", c.SortIndex), New XAttribute("GroupIndex", c.GroupIndex),
                    New XAttribute("Caption", c.Caption), New XAttribute("Fixed", CInt(c.Fixed)),
                    New XAttribute("UnboundType", CInt(c.UnboundType)), New XAttribute("UnboundExpression", c.UnboundExpression),
                    New XAttribute("ColumnEdit", If(c.ColumnEdit?.Name, "")), New XAttribute("FormatType", CInt(c.DisplayFormat.FormatType)), New XAttribute("FormatString", If(c.DisplayFormat.FormatString, "")),
                    If(fAutoFilter.ContainsKey(c), New XAttribute("AutoFilter", fAutoFilter(c)), Nothing)))
            Next
            root.Add(New XElement("Filter", New XAttribute("Enabled", fFilterEnabled), ActiveFilterString))
            For Each g In fGroups.Where(Function(x) fExpanded.ContainsKey(x.Key))
                root.Add(New XElement("Expanded", New XAttribute("Key", g.Key), New XAttribute("Value", fExpanded(g.Key))))
            Next
        End Sub

        Protected Overrides Sub RestoreLayoutCore(root As XElement, options As OptionsLayoutGrid)
            Dim order As New List(Of KeyValuePair(Of GridColumn, Integer))
            Dim seen As New HashSet(Of GridColumn)
            fAutoFilter.Clear()
            For Each x In root.Elements("Column")
                Dim name = CStr(x.Attribute("Name"))
                Dim field = CStr(x.Attribute("FieldName"))
                Dim c = If(Not String.IsNullOrEmpty(name), Columns.ColumnByName(name), Nothing)
                If c Is Nothing Then c = Columns.FirstOrDefault(Function(k) k.FieldName = field AndAlso (String.IsNullOrEmpty(name) OrElse k.Name = ""))
                If c Is Nothing Then
                    If options.Columns.RemoveOldColumns Then Continue For
                    c = If(Columns.TakeDropped(name), CreateColumn())
                    c.Name = name
                    c.FieldName = field
                    Columns.Add(c)
                End If
                c.Caption = CStr(x.Attribute("Caption"))
                If x.Attribute("UnboundType") IsNot Nothing Then c.UnboundType = CType(CInt(x.Attribute("UnboundType")), UnboundColumnType)
                If x.Attribute("UnboundExpression") IsNot Nothing Then c.UnboundExpression = CStr(x.Attribute("UnboundExpression"))
                c.Width = CInt(x.Attribute("Width"))
                Dim editName = CStr(x.Attribute("ColumnEdit"))
                If c.ColumnEdit Is Nothing AndAlso Not String.IsNullOrEmpty(editName) Then c.ColumnEdit = GridControl?.RepositoryItems.Cast(Of DevExpress.XtraEditors.Repository.RepositoryItem).FirstOrDefault(Function(r) r.Name = editName)
                If x.Attribute("FormatType") IsNot Nothing AndAlso c.DisplayFormat.FormatType = FormatType.None Then c.DisplayFormat.FormatType = CType(CInt(x.Attribute("FormatType")), FormatType) : c.DisplayFormat.FormatString = CStr(x.Attribute("FormatString"))
                c.Fixed = CType(CInt(If(x.Attribute("Fixed"), New XAttribute("Fixed", 0))), FixedStyle)
                c.SortOrder = CType(CInt(x.Attribute("SortOrder")), ColumnSortOrder)
                c.SortIndex = CInt(x.Attribute("SortIndex"))
                c.GroupIndex = CInt(x.Attribute("GroupIndex"))
                If x.Attribute("AutoFilter") IsNot Nothing Then fAutoFilter(c) = CStr(x.Attribute("AutoFilter"))
                order.Add(New KeyValuePair(Of GridColumn, Integer)(c, If(CBool(x.Attribute("Visible")), CInt(x.Attribute("VisibleIndex")), -1)))
                seen.Add(c)
            Next
            If Not options.Columns.AddNewColumns Then
                For Each c In Columns.Where(Function(k) Not seen.Contains(k)).ToList()
                    Columns.Remove(c)
                Next
            End If
            For Each kv In order
                kv.Key.SetVisibleIndexCore(kv.Value)
            Next
            Dim f = root.Element("Filter")
            If f IsNot Nothing Then
                fFilterEnabled = CBool(f.Attribute("Enabled"))
                Try
                    fFilter = If(f.Value = "", Nothing, CriteriaOperator.Parse(f.Value))
                Catch ex As Exception
                    fFilter = Nothing
                End Try
            End If
            For Each x In root.Elements("Expanded")
                fExpanded(CStr(x.Attribute("Key"))) = CBool(x.Attribute("Value"))
            Next
            fDirty = True
        End Sub

        Public Overrides Sub Assign(v As BaseView, copyEvents As Boolean)
            MyBase.Assign(v, copyEvents)
            Dim cv = TryCast(v, ColumnView)
            If cv Is Nothing Then Return
            BeginUpdate()
            Columns.Clear()
            For Each c In cv.Columns
                Dim n = CreateColumn()
                n.Name = c.Name : n.FieldName = c.FieldName : n.Caption = c.Caption : n.Width = c.Width
                n.ColumnEdit = c.ColumnEdit : n.UnboundType = c.UnboundType : n.UnboundExpression = c.UnboundExpression
                n.DisplayFormat.FormatType = c.DisplayFormat.FormatType : n.DisplayFormat.FormatString = c.DisplayFormat.FormatString
                Grid.GridView.CopyOptions(c.OptionsColumn, n.OptionsColumn)
                n.AppearanceCell.Assign(c.AppearanceCell)
                n.Fixed = c.Fixed
                n.FilterMode = c.FilterMode
                n.SortMode = c.SortMode
                For Each si In c.Summary
                    n.Summary.Add(New GridColumnSummaryItem(si.SummaryType, si.FieldName, si.DisplayFormat))
                Next
                n.Tag = c.Tag
                Columns.Add(n)
                n.SetVisibleIndexCore(c.VisibleIndex)
                n.SortOrder = c.SortOrder : n.GroupIndex = c.GroupIndex
            Next
            Grid.GridView.CopyOptions(cv.OptionsBehavior, OptionsBehavior)
            Grid.GridView.CopyOptions(cv.OptionsSelection, OptionsSelection)
            Grid.GridView.CopyOptions(cv.OptionsFilter, OptionsFilter)
            EndUpdate()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso fBindingList IsNot Nothing Then RemoveHandler fBindingList.ListChanged, AddressOf List_ListChanged
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Compares rows by reference (values such as strings by value).</summary>
    Friend Class RowComparer
        Implements IEqualityComparer(Of Object)
        Public Shared ReadOnly Instance As New RowComparer
        Public Overloads Function Equals(x As Object, y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals
            If TypeOf x Is ValueType OrElse TypeOf x Is String Then Return Object.Equals(x, y)
            Return x Is y
        End Function
        Public Overloads Function GetHashCode(obj As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode
            If TypeOf obj Is ValueType OrElse TypeOf obj Is String Then Return obj.GetHashCode()
            Return Runtime.CompilerServices.RuntimeHelpers.GetHashCode(obj)
        End Function
    End Class

    ''' <summary>The active filter of a view (read through ActiveFilter).</summary>
    Public Class ViewFilter
        Private ReadOnly fView As ColumnView
        Friend Sub New(view As ColumnView)
            fView = view
        End Sub
        Public ReadOnly Property Criteria As CriteriaOperator
            Get
                Return fView.ActiveFilterCriteria
            End Get
        End Property
        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return fView.ActiveFilterCriteria Is Nothing AndAlso fView.fAutoFilter.Count = 0
            End Get
        End Property
        Public Sub Clear()
            fView.ClearColumnsFilter()
        End Sub
        Public Overrides Function ToString() As String
            Return fView.ActiveFilterString
        End Function
    End Class

    Public Class DataControllerOptions
        Public Property AllowIEnumerableDetails As Boolean
    End Class

    Public Class ColumnViewOptionsBehavior
        Public Property Editable As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowPartialRedrawOnScrolling As Boolean = True
        Public Property AllowPixelScrolling As DefaultBoolean = DefaultBoolean.Default
        Public Property AutoBelnorexAllGroups As Boolean
        Public Property AutoPopulateColumns As Boolean = True
        Public Property AutoSelectAllInEditor As Boolean = True
        Public Property EditorShowMode As EditorShowMode = EditorShowMode.Default
        Public Property FocusLeaveOnTab As Boolean
        Public Property ImmediateUpdateRowPosition As Boolean = True
        Public Property AllowIncrementalSearch As Boolean
        Public Property KeepFocusedRowOnUpdate As Boolean = True
        Public Property CopyToClipboardWithColumnHeaders As Boolean = True
        Public Property AutoExpandAllGroups As Boolean
            Get
                Return AutoBelnorexAllGroups
            End Get
            Set(value As Boolean)
                AutoBelnorexAllGroups = value
            End Set
        End Property
    End Class

    Public Class ColumnViewOptionsFilter
        Public Property AllowFilterEditor As Boolean = True
        Public Property AllowColumnMRUFilterList As Boolean = True
        Public Property AllowMRUFilterList As Boolean = True
        Public Property AllowFilterIncrementalSearch As Boolean = True
        Public Property ShowAllTableValuesInFilterPopup As Boolean
    End Class

    Public Class ColumnViewOptionsFind
        Public Property AlwaysVisible As Boolean
        Public Property FindNullPrompt As String = "Enter text to search..."
        Public Property SearchInPreview As Boolean
        Public Property ShowClearButton As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowFindButton As Boolean = True
        Public Property FindDelay As Integer = 1000
        ''' <summary>
        ''' FindMode is a plain Integer with default 0 here, whereas DevExpress types it as the
        ''' FindMode enumeration. Nothing in this class reads it.
        ''' </summary>
        Public Property FindMode As Integer
        Public Property AllowFindPanel As Boolean = True
    End Class

    Public Class ColumnViewOptionsSelection
        Public Property MultiSelect As Boolean
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property EnableAppearanceHideSelection As Boolean = True
        Public Property UseIndicatorForSelection As Boolean = True
        Public Property MultiSelectMode As Grid.GridMultiSelectMode = Grid.GridMultiSelectMode.RowSelect
        Public Property CheckBoxSelectorColumnWidth As Integer = 30
        Public Property ShowCheckBoxSelectorInColumnHeader As DefaultBoolean = DefaultBoolean.Default
    End Class

End Namespace
