Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports Belnorex.xUi
Imports Belnorex.xUtils

Namespace Extensions
    Partial Public Module GridViewUiExtensions

        ''' <summary>
        ''' Adds a column for a property path of the grid's records (Key binds the referenced
        ''' record's key, Object the record itself) with its sorting, summary, editor and lock.
        ''' </summary>
        <Runtime.CompilerServices.Extension>
        Public Function AddColumn(gridView As GridView, hostObjectType As Type, prop As OperandProperty, sortOrder As ColumnSortOrder, sortingIndex As Integer, summary As SummaryItemType,
                                  Locked As Boolean, BindMode As BindType, Edit As RepositoryItem, IsEditable As Boolean, LockedColumns As HashSet(Of GridColumn)) As GridColumn
            Dim path = prop.PropertyName
            Dim field = If(BindMode = BindType.Key OrElse BindMode = BindType.NestedKey, path & "!Key", If(BindMode = BindType.Object, path & "!", path))
            Dim caption = DevExpress.Data.Helpers.SplitStringHelper.SplitPascalCaseString(path.Split("."c).Last)
            Dim col As New ColumnInfo With {.Field = field, .Name = $"col{path.Replace(".", String.Empty)}", .Caption = caption, .ColumnCaption = caption.Replace("_", " "),
                                           .Sorting = sortOrder, .SortingIndex = sortingIndex, .Summary = summary, .Locked = Locked, .Edit = Edit}
            Return AddColumn(gridView, hostObjectType, col, IsEditable, LockedColumns)
        End Function

        ''' <summary>
        ''' Shows a column as described (the one of that name when the grid has it already): its
        ''' field, or its expression for calculated columns, caption, editor, sorting and summary.
        ''' An expression column stays bound to its own name, so GridDataHelper.LoadData runs the
        ''' expression (an aggregate or join too) in the view's query; the calculated field menu
        ''' makes its column unbound, evaluated by the grid.
        ''' It can be edited only when the grid's columns are editable and it is not locked.
        ''' </summary>
        <Runtime.CompilerServices.Extension>
        Public Function AddColumn(gridView As GridView, hostObjectType As Type, info As IColumnInfo, IsEditable As Boolean, LockedColumns As HashSet(Of GridColumn)) As GridColumn
            Dim col = gridView.Columns.Cast(Of GridColumn).FirstOrDefault(Function(c) c.Name = info.Name)
            If col Is Nothing Then
                col = gridView.Columns.Add()
                col.Name = info.Name
            End If
            If info.IsOperatorField Then
                col.FieldName = info.Name
                col.UnboundExpression = info.Field
            Else
                col.FieldName = info.Field
            End If
            col.Caption = If(info.ColumnCaption, info.Caption)
            col.Tag = info
            If info.Edit IsNot Nothing Then col.ColumnEdit = info.Edit
            If info.Sorting <> ColumnSortOrder.None Then
                col.SortOrder = info.Sorting
                If info.SortingIndex >= 0 Then col.SortIndex = info.SortingIndex
            End If
            If info.Summary <> SummaryItemType.None Then col.Summary.Add(info.Summary, col.FieldName, If(info.Summary = SummaryItemType.Count, "{0}", "{0:n2}"))
            col.OptionsColumn.AllowEdit = IsEditable AndAlso Not info.Locked
            If info.Locked Then LockedColumns?.Add(col)
            col.Visible = True
            Return col
        End Function

    End Module
End Namespace
