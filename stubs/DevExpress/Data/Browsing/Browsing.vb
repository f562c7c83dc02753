' Stand-in for DevExpress.Data.Browsing (+ .Design): type helpers used by the field tree.
Namespace DevExpress.Data.Browsing

    Public Class DataBrowserHelperBase
        ''' <summary>The element type of an array or typed list (Object when it cannot be told).</summary>
        Public Shared Function GetListItemType(listType As Type) As Type
            If listType Is Nothing Then Return Nothing
            If listType.IsArray Then Return listType.GetElementType()
            Dim enumerable = listType.GetInterfaces().Concat({listType}).FirstOrDefault(Function(i) i.IsGenericType AndAlso i.GetGenericTypeDefinition() Is GetType(IEnumerable(Of )))
            If enumerable IsNot Nothing Then Return enumerable.GetGenericArguments()(0)
            Dim indexer = listType.GetProperty("Item", {GetType(Integer)})
            Return If(indexer IsNot Nothing, indexer.PropertyType, GetType(Object))
        End Function
    End Class

    Public Class DataContext
        ''' <summary>True for primitives, enums, String, Decimal, DateTime, TimeSpan, Guid and their nullable forms.</summary>
        Public Shared Function IsStandardType(type As Type) As Boolean
            If type Is Nothing Then Return False
            type = If(Nullable.GetUnderlyingType(type), type)
            Return type.IsPrimitive OrElse type.IsEnum OrElse type Is GetType(String) OrElse type Is GetType(Decimal) OrElse
                type Is GetType(DateTime) OrElse type Is GetType(TimeSpan) OrElse type Is GetType(Guid)
        End Function
    End Class

    Public Module ListTypeHelper
        Public Function IsListType(type As Type) As Boolean
            Return type IsNot Nothing AndAlso type IsNot GetType(String) AndAlso
                (GetType(IList).IsAssignableFrom(type) OrElse GetType(ITypedList).IsAssignableFrom(type) OrElse GetType(IListSource).IsAssignableFrom(type))
        End Function
    End Module

End Namespace

Namespace DevExpress.Data.Browsing.Design

    Public Enum TypeSpecifics
        [Default]
        [String]
        [Integer]
        Float
        [Date]
        Bool
        Guid
        [Enum]
        Array
        List
        ListSource
        CalcField
    End Enum

    ''' <summary>Field-type images: one image index per TypeSpecifics value.</summary>
    Public Class ColumnImageProvider
        Public Shared ReadOnly Property Instance As New ColumnImageProvider

        ''' <summary>
        ''' Returns an empty collection in this stub, so an index from GetColumnImageIndex points at
        ''' no image; the DevExpress provider fills the collection with its field-type icons.
        ''' </summary>
        Public Function CreateSvgImageCollection() As DevExpress.Utils.SvgImageCollection
            Return New DevExpress.Utils.SvgImageCollection()
        End Function

        Public Function GetColumnImageIndex(descriptor As PropertyDescriptor, specifics As TypeSpecifics) As Integer
            Return CInt(specifics)
        End Function
    End Class

End Namespace
