Namespace Communication.SignalR
    ''' <summary>
    ''' Handlers receive the message object itself, along with its sender.
    ''' </summary>
    Public Delegate Sub ChatMessageReceivedEventHandler(sender As Object, message As ChatMessageModel)
End Namespace
