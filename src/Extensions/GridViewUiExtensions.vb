' Builds GridView columns for XPO-backed objects. Each builder turns its source into a ColumnInfo:
' a property, a dotted field path, an aggregate over a collection property, a free criteria
' expression or a join. It then passes that ColumnInfo, with the host type, the edit flag and the
' locked-column set, to the AddColumn overload that takes a ColumnInfo. The OperandProperty
' overloads only supply default sorting (None, index -1) or a default summary (None) and forward
' to the full overload. SetColumnInfo fills an IColumnInfo from XPO member metadata, chaining
' field paths and captions through a parent item for navigation members. ToHTMLImg renders an
' image as an inline PNG img tag.
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports Belnorex.xUi
Imports Belnorex.xUtils
Imports DevExpress.Data
Imports DevExpress.Xpo.Metadata
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Namespace Extensions
    Partial Public Module GridViewUiExtensions

#Region "Grid"

        ''' <summary>
        ''' Convenience form with neither sorting nor summary; index -1 goes with
        ''' ColumnSortOrder.None, as in the field-name overload's defaults.
        ''' </summary>
        <Runtime.CompilerServices.Extension>
        Public Function AddColumn(gridView As GridView, hostObjectType As Type, prop As OperandProperty,
                                  Optional Locked As Boolean = False,
                                Optional BindMode As BindType = BindType.Normal,
                                   Optional Edit As RepositoryItem = Nothing,
                         Optional IsEditable As Boolean = False, Optional LockedColumns As HashSet(Of GridColumn) = Nothing) As GridColumn

            Return AddColumn(gridView, hostObjectType, prop, ColumnSortOrder.None, -1, SummaryItemType.None, Locked, BindMode, Edit, IsEditable, LockedColumns)
        End Function

        ''' <summary>
        ''' Summary-only form: sorting stays off (None, index -1) and the chosen summary type is
        ''' forwarded.
        ''' </summary>
        <Runtime.CompilerServices.Extension>
        Public Function AddColumn(gridView As GridView, hostObjectType As Type, prop As OperandProperty, summary As SummaryItemType, Optional Locked As Boolean = False,
                                Optional BindMode As BindType = BindType.Normal,
                                  Optional Edit As RepositoryItem = Nothing,
                         Optional IsEditable As Boolean = False, Optional LockedColumns As HashSet(Of GridColumn) = Nothing) As GridColumn

            Return AddColumn(gridView, hostObjectType, prop, ColumnSortOrder.None, -1, summary, Locked, BindMode, Edit, IsEditable, LockedColumns)
        End Function

        ''' <summary>
        ''' Sort-only form: forwards the sort order and index with SummaryItemType.None.
        ''' </summary>
        <Runtime.CompilerServices.Extension>
        Public Function AddColumn(gridView As GridView, hostObjectType As Type, prop As OperandProperty, sortOrder As ColumnSortOrder, sortingIndex As Integer, Optional Locked As Boolean = False,
                                Optional BindMode As BindType = BindType.Normal,
                                  Optional Edit As RepositoryItem = Nothing,
                         Optional IsEditable As Boolean = False, Optional LockedColumns As HashSet(Of GridColumn) = Nothing) As GridColumn

            Return AddColumn(gridView, hostObjectType, prop, sortOrder, sortingIndex, SummaryItemType.None, Locked, BindMode, Edit, IsEditable, LockedColumns)
        End Function


        <Runtime.CompilerServices.Extension>
        Public Function AddColumn(gridView As GridView, hostObjectType As Type, fieldName As String, Optional sortOrder As ColumnSortOrder = ColumnSortOrder.None, Optional sortingIndex As Integer = -1, Optional Locked As Boolean = False,
                                Optional BindMode As BindType = BindType.Normal,
                                 Optional Edit As RepositoryItem = Nothing,
                         Optional IsEditable As Boolean = False, Optional LockedColumns As HashSet(Of GridColumn) = Nothing) As GridColumn
            ' Field keeps the path as given, and Name drops the dots, so Customer.City gets the
            ' name colCustomerCity. Caption is the path split at PascalCase boundaries.
            Dim col As New ColumnInfo With {.Caption = DevExpress.Data.Helpers.SplitStringHelper.SplitPascalCaseString(fieldName),
                                          .Name = $"col{fieldName.Replace(".", String.Empty)}",
                                             .Field = $"{fieldName}", .Sorting = sortOrder, .SortingIndex = sortingIndex, .Locked = Locked, .Edit = Edit
                    }
            ' The header text is Caption with underscores turned into spaces, while Caption itself
            ' keeps the underscores.
            col.ColumnCaption = col.Caption.Replace("_", " ")
            Return AddColumn(gridView, hostObjectType, col, IsEditable, LockedColumns)
        End Function


        <Runtime.CompilerServices.Extension>
        Public Function AddColumnAggregate(gridView As GridView, hostObjectType As Type, Caption As String, collectionProperty As OperandProperty, aggregateProperty As OperandProperty, functionType As Aggregate, Optional aggregateCriteria As CriteriaOperator = Nothing,
                         Optional IsEditable As Boolean = False, Optional LockedColumns As HashSet(Of GridColumn) = Nothing) As GridColumn
            ' Field has the form Collection[criteria].Function(property). With collectionProperty
            ' Orders, no criteria, Sum and Amount it becomes Orders[].Sum(Amount), and a Count
            ' with no aggregate property gives Orders[].Count(). The default header for the first
            ' case is Orders Sum Amount, while Caption keeps the raw argument, which may be empty.
            ' Name appends the current tick count, so it depends on the time of the call and not
            ' only on the collection.
            Dim col As New ColumnInfo With {.Field = $"{collectionProperty.PropertyName}[{If(aggregateCriteria Is Nothing, String.Empty, aggregateCriteria.ToString)}].{[Enum].GetName(GetType(Aggregate), functionType)}({If(aggregateProperty Is Nothing, String.Empty, aggregateProperty.PropertyName)})",
                                       .IsOperatorField = True,
                                       .ColumnCaption = If(String.IsNullOrEmpty(Caption), $"{collectionProperty.PropertyName} {[Enum].GetName(GetType(Aggregate), functionType)} {If(aggregateProperty Is Nothing, String.Empty, aggregateProperty?.PropertyName)}", Caption),
                                       .Name = $"{collectionProperty.PropertyName}{Date.Now.Ticks}",
                                          .Caption = Caption
                                        }
            Return AddColumn(gridView, hostObjectType, col, IsEditable, LockedColumns)
        End Function

        <Runtime.CompilerServices.Extension>
        Public Function AddColumnExpression(gridView As GridView, hostObjectType As Type, Caption As String, expression As CriteriaOperator, Optional IsEditable As Boolean = False, Optional LockedColumns As HashSet(Of GridColumn) = Nothing) As GridColumn
            ' A missing expression adds nothing and returns Nothing, so callers must check the
            ' result.
            If expression Is Nothing Then Return Nothing
            ' The expression's criteria-language text becomes the field, flagged with
            ' IsOperatorField as the aggregate and join columns are.
            Dim col As New ColumnInfo With {.Field = expression.ToString,
                                       .IsOperatorField = True,
                                       .ColumnCaption = Caption,
                                       .Name = $"Expression{Date.Now.Ticks}",
                                          .Caption = Caption
                                        }
            Return AddColumn(gridView, hostObjectType, col, IsEditable, LockedColumns)
        End Function

        <Runtime.CompilerServices.Extension>
        Public Function AddColumnJoin(gridView As GridView, hostObjectType As Type, Caption As String, JoinTypeName As String, JoinExpression As String, functionType As Aggregate, Optional aggregateExpression As CriteriaOperator = Nothing,
                         Optional IsEditable As Boolean = False, Optional LockedColumns As HashSet(Of GridColumn) = Nothing) As GridColumn
            ' JoinExpression is parsed here, so malformed criteria text throws before any column
            ' is built. The join operand combines the joined type name, that condition, the
            ' aggregate function and the optional aggregated expression.
            Dim joinOperand As New JoinOperand(JoinTypeName, CriteriaOperator.Parse(JoinExpression), functionType, aggregateExpression)
            ' The field is the join operand's criteria text; the name is the join type name plus
            ' the current tick count.
            Dim col As New ColumnInfo With {.Field = joinOperand.ToString,
                                           .IsOperatorField = True,
                                           .ColumnCaption = Caption,
                                           .Name = $"{JoinTypeName}{Date.Now.Ticks}",
                                              .Caption = Caption
                                            }
            Return AddColumn(gridView, hostObjectType, col, IsEditable, LockedColumns)
        End Function

        <Runtime.CompilerServices.Extension>
        Public Function AddColumnJoin(gridView As GridView, hostObjectType As Type, Caption As String, JoinType As Type, ParentID As OperandProperty, LinkID As CriteriaOperator, functionType As Aggregate, Optional aggregateExpression As CriteriaOperator = Nothing,
                    Optional IsEditable As Boolean = False, Optional LockedColumns As HashSet(Of GridColumn) = Nothing) As GridColumn
            ' The condition compares ^.ParentID, a property of the outer row object, with LinkID
            ' evaluated on the joined type. Only the short type Name is used, not the
            ' namespace-qualified one.
            Dim joinOperand As New JoinOperand(JoinType.Name, New BinaryOperator(New OperandProperty($"^.{ParentID.PropertyName}"), LinkID, BinaryOperatorType.Equal), functionType, aggregateExpression)
            Dim col As New ColumnInfo With {.Field = joinOperand.ToString,
                                       .IsOperatorField = True,
                                       .ColumnCaption = Caption,
                                       .Name = $"{JoinType.Name}{Date.Now.Ticks}",
                                          .Caption = Caption
                                        }
            Return AddColumn(gridView, hostObjectType, col, IsEditable, LockedColumns)
        End Function

        ''' <summary>
        ''' Set ColumnInfo properties for the specific item providing the property info
        ''' </summary>
        ''' <param name="ParentItem">optional parent item for navigation properties. For aggregated properties just put the field path</param>
        <Runtime.CompilerServices.Extension>
        Public Sub SetColumnInfo(item As IColumnInfo, prop As XPMemberInfo, Optional ParentItem As IColumnInfo = Nothing)
            ' DisplayName is used when present, otherwise the member name; the chosen text is
            ' split at PascalCase boundaries.
            item.Caption = DevExpress.Data.Helpers.SplitStringHelper.SplitPascalCaseString(If(String.IsNullOrEmpty(prop.DisplayName), prop.Name, prop.DisplayName))
            item.Name = prop.Name

            item.ParentItem = ParentItem
            ' A navigation member extends the parent's path and header. A parent with Field
            ' Customer and Caption Customer, plus member City, gives Field Customer.City and
            ' header Customer City. Only the parent's own Caption is used, so a three-level path
            ' shows just the last two levels in the header.
            If ParentItem IsNot Nothing Then
                item.Field = $"{ParentItem.Field}.{prop.Name}"
                item.ColumnCaption = $"{ParentItem.Caption.Replace("_", " ")} {item.Caption.Replace("_", " ")}"
            Else
                ' A top-level member uses its bare name as the field.
                item.Field = prop.Name
                item.ColumnCaption = item.Caption.Replace("_", " ")
            End If
        End Sub

#End Region

        <Runtime.CompilerServices.Extension>
        Public Function ToHTMLImg(img As Image) As String

            Using _MemoryStream As New System.IO.MemoryStream

                ' The image is written as PNG whatever format it came from.
                img.Save(_MemoryStream, System.Drawing.Imaging.ImageFormat.Png)

                _MemoryStream.Seek(0, System.IO.SeekOrigin.Begin)

                ' The bytes are base64-encoded into a data URI, so the returned img element
                ' carries the picture inline; the doubled quotes put src in quotes in the output.
                Return $"<img src=""data:image/png;base64,{ Convert.ToBase64String(_MemoryStream.ToArray)}""/>"

            End Using

        End Function
    End Module
End Namespace
