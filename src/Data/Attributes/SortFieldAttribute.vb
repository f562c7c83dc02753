Imports DevExpress.Xpo

Namespace Attributes.Data
    ''' <summary>Default sort of lookups of the type, in attribute order.</summary>
    <AttributeUsage(AttributeTargets.Class, AllowMultiple:=True)>
    Public Class SortFieldAttribute
        Inherits Attribute
        ''' <summary>
        ''' The sort is ascending unless a direction is given. When a type carries several of these
        ''' attributes, each one names a single field of the sort.
        ''' </summary>
        Public Sub New(fieldName As String, Optional sortOrder As SortDirection = SortDirection.Ascending)
            Me.FieldName = fieldName
            Me.SortOrder = sortOrder
        End Sub
        Public ReadOnly Property FieldName As String
        Public ReadOnly Property SortOrder As SortDirection
    End Class
End Namespace
