''' <summary>A list of choices for a lookup: each a key and the title shown for it.</summary>
Public Class KeyValueList(Of T)
    Inherits List(Of KeyValueList(Of T).KeyValueItem)

    Public Overloads Sub Add(key As T, title As String)
        Add(New KeyValueItem With {.Key = key, .Title = title})
    End Sub

    Public Class KeyValueItem
        Public Property Key As T
        Public Property Title As String

        Public Overrides Function ToString() As String
            Return Title
        End Function
    End Class
End Class
