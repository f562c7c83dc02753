Namespace Data
    ''' <summary>A value with whether producing it succeeded.</summary>
    Public Class xResult(Of T)
        ''' <summary>
        ''' A new result counts as succeeded until code sets Succeeded to False.
        ''' </summary>
        Public Property Succeeded As Boolean = True
        Public Property Value As T

        Public Sub New()
        End Sub

        Public Sub New(value As T)
            Me.Value = value
        End Sub

        ''' <summary>
        ''' A Nothing result converts to the default of T, for example 0 for Integer. Succeeded is
        ''' not checked.
        ''' </summary>
        Public Shared Widening Operator CType(r As xResult(Of T)) As T
            Return If(r Is Nothing, Nothing, r.Value)
        End Operator
    End Class
End Namespace
