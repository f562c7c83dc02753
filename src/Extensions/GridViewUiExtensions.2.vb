Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.xUi
Imports Belnorex.xUtils

Namespace Extensions
    Partial Public Module GridViewUiExtensions

        ''' <summary>Adds a column for a field of the grid's records (Key binds to the referenced record's key).</summary>
        <Runtime.CompilerServices.Extension>
        Public Function AddColumn(gridView As GridView, hostObjectType As Type, prop As OperandProperty, sortOrder As ColumnSortOrder, sortingIndex As Integer, summary As SummaryItemType,
                                  Locked As Boolean, BindMode As BindType, Edit As RepositoryItem, IsEditable As Boolean, LockedColumns As HashSet(Of GridColumn)) As GridColumn
            Dim field = If(BindMode = BindType.Key OrElse BindMode = BindType.NestedKey, $"{prop.PropertyName}!Key", prop.PropertyName)
            Dim col As New ColumnInfo(field, DevExpress.Data.Helpers.SplitStringHelper.SplitPascalCaseString(prop.PropertyName.Replace(".", " ")), $"col{prop.PropertyName.Replace(".", String.Empty)}") With {
                .Sorting = sortOrder, .SortingIndex = sortingIndex, .Summary = summary, .Locked = Locked, .Edit = Edit}
            Return AddColumn(gridView, hostObjectType, col, IsEditable, LockedColumns)
        End Function

        ''' <summary>
        ''' Adds the column a column description gives (an expression column when IsOperatorField),
        ''' or shows the one the grid already has for that field.
        ''' </summary>
        <Runtime.CompilerServices.Extension>
        Public Function AddColumn(gridView As GridView, hostObjectType As Type, col As IColumnInfo, IsEditable As Boolean, LockedColumns As HashSet(Of GridColumn)) As GridColumn
            Dim column = If(col.IsOperatorField, gridView.Columns.ColumnByName(col.Name), gridView.Columns.ColumnByFieldName(col.Field))
            If column Is Nothing Then
                column = New GridColumn With {.Name = col.Name, .Caption = If(col.ColumnCaption, col.Caption)}
                If col.IsOperatorField Then
                    column.FieldName = col.Name
                    column.UnboundType = UnboundColumnType.Object
                    column.UnboundExpression = col.Field
                Else
                    column.FieldName = col.Field
                End If
                column.ColumnEdit = col.Edit
                column.OptionsColumn.AllowEdit = IsEditable
                If col.Sorting <> ColumnSortOrder.None Then
                    column.SortOrder = col.Sorting
                    column.SortIndex = col.SortingIndex
                End If
                If col.Summary <> SummaryItemType.None Then column.Summary.Add(col.Summary, column.FieldName, Nothing)
                gridView.Columns.Add(column)
            End If
            column.Visible = True
            If col.Locked AndAlso LockedColumns IsNot Nothing Then LockedColumns.Add(column)
            Return column
        End Function

    End Module
End Namespace
