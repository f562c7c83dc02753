Namespace xUtils
    ''' <summary>A success flag that carries the exception when it failed; it reads as a Boolean.</summary>
    Public Class xBoolean
        Public Sub New(value As Boolean)
            Me.Value = value
        End Sub

        ''' <summary>A failure caused by ex.</summary>
        Public Sub New(ex As Exception)
            Exception = ex
        End Sub

        Public ReadOnly Property Value As Boolean
        Public ReadOnly Property Exception As Exception

        Public Shared Widening Operator CType(b As xBoolean) As Boolean
            Return b IsNot Nothing AndAlso b.Value
        End Operator

        Public Shared Operator IsTrue(b As xBoolean) As Boolean
            Return b IsNot Nothing AndAlso b.Value
        End Operator

        Public Shared Operator IsFalse(b As xBoolean) As Boolean
            Return b Is Nothing OrElse Not b.Value
        End Operator

        Public Shared Operator Not(b As xBoolean) As Boolean
            Return b Is Nothing OrElse Not b.Value
        End Operator
    End Class
End Namespace
