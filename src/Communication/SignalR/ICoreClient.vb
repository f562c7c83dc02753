Namespace Communication.SignalR
    ''' <summary>The chat side of the program's connection to its application server.</summary>
    Public Interface ICoreClient
        Function SendMessage(message As ChatMessageModel) As Task
    End Interface
End Namespace
