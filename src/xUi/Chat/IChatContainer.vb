Imports Belnorex.Communication.SignalR
Namespace xUi.Chat
''' <summary>
''' Interface exposing methods for ChatUcs to call on its container
''' </summary>
Public Interface IChatContainer

    ''' <summary>
    ''' Message is receieved by the ChatUc related to <paramref name="controller"/>
    ''' </summary>
    ''' <param name="controller">Controller initiating the call</param>
    ''' <param name="msg">Message containing all information for ChatUc</param>
    Sub ReceiveMessage(controller As IChatController, msg As ChatMessageModel)

    ''' <summary>
    ''' Chat ChatUc must be initiated
    ''' </summary>
    ''' <param name="controller">Controller initing the call</param>
    ''' <param name="Recipient">Who we are chatting to</param>
    Sub StartChat(controller As IChatController, Recipient As String)

    ''' <summary>
    ''' User connected related to the Controller
    ''' </summary>
    ''' <param name="controller">Controller initing the call</param>
    ''' <param name="user">User name</param>
    Sub UserConnected(controller As IChatController, user As String)

    ''' <summary>
    ''' User disconnected related to the Controller
    ''' </summary>
    ''' <param name="controller">Controller initing the call</param>
    ''' <param name="user">User name</param>
    Sub UserDisconnected(controller As IChatController, user As String)
End Interface
End Namespace
