Namespace Actions
    ''' <summary>The actions handed to a form when it opens.</summary>
    Public Class FormActionCollection
        Public ReadOnly Property Actions As New List(Of BaseAction)

        Public Sub New(ParamArray actions As BaseAction())
            If actions IsNot Nothing Then Me.Actions.AddRange(actions.Where(Function(a) a IsNot Nothing))
        End Sub

        ''' <summary>The first action of this type, or Nothing.</summary>
        Public Function [Get](Of T As BaseAction)() As T
            Return Actions.OfType(Of T).FirstOrDefault
        End Function

        Public Function Contains(Of T As BaseAction)() As Boolean
            Return Actions.OfType(Of T).Any
        End Function
    End Class
End Namespace
