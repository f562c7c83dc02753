' A TabNavigationPage that creates a BelnorexChat filling itself when its layout is initialised,
' mirrors the chat's title into the tab caption and re-raises the chat's close request as its own
' CloseChat event with the page as sender.
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.Utils.Win

Namespace xUi.Chat
''' <summary>
''' A chat tab control
''' </summary>
Public Class ChatTabNavigationPage
    Inherits TabNavigationPage

#Region "Constructor"
    ''' <summary>
    ''' Creates a new instance of a chat tab
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub

    Private Sub ChatTabNavigationPage_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Stays Nothing until InitLayout has run, so Chat must not be used on a page that has not yet
    ''' been laid out.
    ''' </summary>
    Private _chat As BelnorexChat
    ''' <summary>
    ''' Gets the chat instance for this tab
    ''' </summary>
    ''' <value>The chat.</value>
    Public ReadOnly Property Chat As BelnorexChat
        Get
            Return _chat
        End Get
    End Property

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        _chat = New BelnorexChat

        AddHandler Chat.TitleUpdated, AddressOf Chat_TitleUpdated
        AddHandler Chat.CloseChat, AddressOf Chat_CloseChat

        Controls.Add(Chat)
        Chat.Dock = DockStyle.Fill
        Chat.Name = "chat"

    End Sub
#End Region

#Region "Events"
    Protected Overrides Sub OnDisposing()
        MyBase.OnDisposing()

        ' Handlers are detached only when a chat was created, since a page disposed before
        ' InitLayout has none.
        If Chat IsNot Nothing Then
            RemoveHandler Chat.TitleUpdated, AddressOf Chat_TitleUpdated
            RemoveHandler Chat.CloseChat, AddressOf Chat_CloseChat
        End If
    End Sub

    Private Sub Chat_CloseChat(sender As Object, e As EventArgs)
        RaiseEvent CloseChat(Me, New EventArgs)
    End Sub

    Private Sub Chat_TitleUpdated(sender As Object, e As EventArgs)
        Caption = Chat.Title
    End Sub

    Public Event CloseChat As EventHandler

#End Region

End Class
End Namespace
