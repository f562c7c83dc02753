' An XtraTabPage that builds a docked BelnorexChat in InitLayout, keeps the tab text equal to the
' chat title and forwards the chat's close request as CloseChat with the page as sender.
Imports DevExpress.XtraTab

Namespace xUi.Chat
''' <summary>
''' A tab page that is used to host a Chat.
''' </summary>
Public Class ChatTabPage
    Inherits XtraTabPage

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Properties"
    Private _chat As BelnorexChat

    ''' <summary>
    ''' Gets the Chat instance for this tab page.
    ''' </summary>
    ''' <value>The chat.</value>
    Public ReadOnly Property Chat As BelnorexChat
        Get
            Return _chat
        End Get
    End Property

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
        SuspendLayout()

        _chat = New BelnorexChat()
        _chat.Name = "chat"
        ' Dock Fill set below overrides this size and location once the chat sits in the page.
        _chat.Size = New Size(586, 458)
        _chat.Location = New Point(525, 0)
        AddHandler Chat.TitleUpdated, AddressOf Chat_TitleUpdated
        AddHandler Chat.CloseChat, AddressOf Chat_CloseChat
        Chat.Dock = DockStyle.Fill
        Controls.Add(Chat)

        ResumeLayout()
    End Sub
#End Region

#Region "Events"
    Public Event CloseChat As EventHandler

    ''' <summary>
    ''' Raising from the page lets a container such as ChatContainerTab cast the sender to
    ''' ChatTabPage.
    ''' </summary>
    Private Sub Chat_CloseChat(sender As Object, e As EventArgs)
        RaiseEvent CloseChat(Me, New EventArgs)
    End Sub

    Private Sub Chat_TitleUpdated(sender As Object, e As EventArgs)
        Text = Chat.Title
    End Sub
#End Region

End Class
End Namespace
