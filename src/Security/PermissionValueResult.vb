Namespace Security
    ''' <summary>
    ''' The value a list of roles gives one permission: each role's own value (Results, in the
    ''' order asked) and the one in force (Value), that of the first role defining it, else -1.
    ''' </summary>
    Public Class PermissionValueResult
        Public ReadOnly Property Results As New List(Of RolePermissionValue)

        Public ReadOnly Property Value As Integer
            Get
                Return Results.Where(Function(r) r.Value > -1).Select(Function(r) r.Value).DefaultIfEmpty(-1).First
            End Get
        End Property
    End Class

    Public Class RolePermissionValue
        Public Property RoleId As Integer
        Public Property RoleTitle As String
        Public Property Value As Integer = -1

        Public Overrides Function ToString() As String
            Return $"{RoleTitle}: {If(Value < 0, "Not Defined", If(Value = 0, "Denied", If(Value = 1, "Allowed", Value.ToString)))}"
        End Function
    End Class
End Namespace
