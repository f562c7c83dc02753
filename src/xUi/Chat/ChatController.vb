Imports System.ComponentModel
Imports Belnorex.Communication.Services
Imports Belnorex.Communication.SignalR
Imports Belnorex.Security

Namespace xUi.Chat
''' <summary>
''' An instance of an Chat Controller that handles starting chats
''' </summary>
Public Class ChatController
    Inherits Object
    Implements IChatController

#Region "Constructor"
    ''' <summary>
    ''' Creates a new chat controller with the given client
    ''' </summary>
    ''' <param name="client"></param>
    Public Sub New(client As BmsClient)
        MyBase.New()

        fClient = client
        AddHandler client.ChatMessageReceived, AddressOf Client_ChatMessageReceived
        AddHandler client.UserConnected, AddressOf Client_UserConnected
        AddHandler client.UserDisconnected, AddressOf Client_UserDisconnected

        ' The user's security info is looked up once, here, and OwnerUser reads from this cached
        ' value.
        fCurrentUser = SecuritySystem.GetInfo(client.CurrentUserID, False)
    End Sub

#End Region

#Region "Properties"
    Private fChatContainer As IChatContainer
    ''' <summary>
    ''' Gets or sets the chat container (ie: desktop that will host chat forms)
    ''' </summary>
    ''' <value>The chat container.</value>
    <Browsable(False)>
    Public Property ChatContainer As IChatContainer
        Get
            Return fChatContainer
        End Get
        Set(value As IChatContainer)
            fChatContainer = value
        End Set
    End Property

    Private fClient As BmsClient
    ''' <summary>
    ''' Gets the client that this chat controller is connected to.
    ''' </summary>
    ''' <value>The client.</value>
    <Browsable(False)>
    Public ReadOnly Property Client As ICoreClient Implements IChatController.Client
        Get
            Return fClient
        End Get
    End Property

    Private fCurrentUser As UserSecurityInfo
    ''' <summary>
    ''' Gets the Owner of the client this chat controller is connected to.
    ''' </summary>
    ''' <value>The client.</value>
    Public ReadOnly Property OwnerUser As String Implements IChatController.OwnerUser
        Get
            ' Returns the username captured in the constructor.
            Return fCurrentUser.Username
        End Get
    End Property

#End Region

#Region "Chats"
    ''' <summary>
    ''' Begins a new chat with the given recipient.
    ''' </summary>
    ''' <param name="username">The user to chat with.</param>
    Public Sub StartChat(username As String) Implements IChatController.StartChat
        ' ChatContainer must be set before a chat starts or any client event arrives, or this
        ' throws NullReferenceException.
        ChatContainer.StartChat(Me, username)
    End Sub

    Public Async Function SendMessage(msg As ChatMessageModel) As Task Implements IChatController.SendMessage
        ' Sending goes through the client's interface, so the chat controls never touch the
        ' connection directly.
        Await Client.SendMessage(msg)
    End Function
#End Region

    ''' <summary>
    ''' Stores the active chats
    ''' </summary>
    Private ActiveChats As New Dictionary(Of String, BelnorexChat)

#Region "Events"
    Public Event OnChatMessageReceived As ChatMessageReceivedEventHandler Implements IChatController.OnChatMessageReceived

    Private Sub Client_ChatMessageReceived(sender As Object, message As ChatMessageModel)
        ' Passing Me lets the container attach any new chat to this controller.
        ChatContainer.ReceiveMessage(Me, message)
    End Sub

    Private Sub Client_UserConnected(sender As Object, user As ConnectedUserModel)
        ' The container keys chats by username, so only a chat already open with this user is
        ' updated.
        ChatContainer.UserConnected(Me, user.Username)
    End Sub

    Private Sub Client_UserDisconnected(sender As Object, user As ConnectedUserModel)
        ChatContainer.UserDisconnected(Me, user.Username)
    End Sub

#End Region
End Class
End Namespace
