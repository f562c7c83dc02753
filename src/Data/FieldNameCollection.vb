Namespace Data
    ''' <summary>Names of fields a view must always load.</summary>
    Public Class FieldNameCollection
        Inherits List(Of String)
    End Class
End Namespace
