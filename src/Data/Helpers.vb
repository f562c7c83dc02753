Imports DevExpress.Xpo
Imports Belnorex.Data.Objects

Namespace Data
    Public Module Helpers
        ''' <summary>True when the member path (e.g. "Client.Dealer.TradingName") exists on the type.</summary>
        Public Function ValidateMember(type As Type, memberPath As Object) As Boolean
            ' Accepts either a criteria OperandProperty or a plain string path.
            Dim path = If(TypeOf memberPath Is DevExpress.Data.Filtering.OperandProperty, DirectCast(memberPath, DevExpress.Data.Filtering.OperandProperty).PropertyName, CStr(memberPath))
            If String.IsNullOrEmpty(path) Then Return False
            Dim t = type
            ' Each segment is looked up on the type reached so far. For example, "Client.Dealer"
            ' looks up Client on the given type, then Dealer on Client's property type.
            For Each part In path.Split("."c)
                Dim p = t.GetProperty(part)
                If p Is Nothing Then Return False
                t = p.PropertyType
                ' A generic collection step continues with its first type argument, so paths can
                ' go through a one-to-many property.
                If t.IsGenericType AndAlso GetType(IEnumerable).IsAssignableFrom(t) Then t = t.GetGenericArguments()(0)
            Next
            Return True
        End Function
    End Module
End Namespace
