Namespace Communication.Services
    ''' <summary>The users awaiting a record.</summary>
    Public Class AwaitingUsersResult
        Public Property Users As New List(Of AwaitingUser)
    End Class
End Namespace
