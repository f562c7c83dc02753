Imports Belnorex.Communication.Services
Imports Belnorex.Communication.SignalR

Namespace xUi.Chat
''' <summary>
''' Interface exposing various methods for communication with Chat ChatUc
''' </summary>
Public Interface IChatController
    ''' <summary>
    ''' Raise when a Chat Msg is received by controller
    ''' </summary>
    Event OnChatMessageReceived As ChatMessageReceivedEventHandler

    ''' <summary>
    ''' Send Msg from a ChatUc
    ''' </summary>
    ''' <param name="msg">Msg being sent</param>
    Function SendMessage(msg As ChatMessageModel) As Threading.Tasks.Task

    ''' <summary>
    ''' Start Chat
    ''' </summary>
    Sub StartChat(username As String)

    ''' <summary>
    ''' User (In the form of CoreClient) using the Chat Container
    ''' </summary>
    ReadOnly Property Client As ICoreClient
    ''' <summary>
    ''' Chat ChatUc Owner
    ''' </summary>
    ReadOnly Property OwnerUser As String

End Interface
End Namespace
