Namespace Communication.SignalR
    ''' <summary>A user signed in to the application server.</summary>
    Public Class ConnectedUserModel
        Public Property UserId As Integer
        Public Property Username As String
        Public Property Fullname As String

        Public ReadOnly Property Initials As String
            Get
                ' Takes the uppercased first letter of each space-separated word of Fullname, or
                ' of Username when Fullname is null: "ann de vries" gives "ADV". An empty Fullname
                ' gives "".
                Return String.Concat(If(Fullname, Username).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(p) Char.ToUpper(p(0))))
            End Get
        End Property
    End Class
End Namespace
