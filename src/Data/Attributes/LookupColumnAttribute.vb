Imports DevExpress.Data

Namespace Attributes.Data
    ''' <summary>Shows the property as a column of lookups of its type.</summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class LookupColumnAttribute
        Inherits Attribute
        ''' <summary>
        ''' Only the order and the caption are required; width defaults to 200, the sort to none and
        ''' the custom field to Nothing.
        ''' </summary>
        Public Sub New(order As Integer, caption As String, Optional width As Integer = 200, Optional sortMode As ColumnSortOrder = ColumnSortOrder.None, Optional customField As String = Nothing)
            Me.Order = order
            Me.Caption = caption
            Me.Width = width
            Me.SortMode = sortMode
            Me.CustomField = customField
        End Sub
        Public ReadOnly Property Order As Integer
        Public ReadOnly Property Caption As String
        Public ReadOnly Property Width As Integer
        ''' <summary>
        ''' Uses DevExpress's ColumnSortOrder, where None leaves the column unsorted.
        ''' </summary>
        Public ReadOnly Property SortMode As ColumnSortOrder
        Public ReadOnly Property CustomField As String
    End Class
End Namespace
