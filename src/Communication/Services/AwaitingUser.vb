Namespace Communication.Services
    ''' <summary>A user waiting for a record that someone else has open, with the note left for them.</summary>
    Public Class AwaitingUser
        Public Property UserId As Integer
        Public Property Fullname As String
        Public Property Note As String
        Public Property Since As Date
    End Class
End Namespace
