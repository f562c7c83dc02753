Namespace Communication.SignalR
    ''' <summary>A chat message to one user (ToUser) or to a group chat (ToGroup).</summary>
    Public Class ChatMessageModel
        Public Property Id As Guid = Guid.NewGuid()
        Public Property From As String
        Public Property ToUser As String
        Public Property ToGroup As Guid
        Public Property Message As String
        Public Property Sent As Date

        Public ReadOnly Property IsGroupRecipient As Boolean
            Get
                Return ToGroup <> Guid.Empty
            End Get
        End Property
    End Class
End Namespace
