Imports DevExpress.XtraBars.Docking

Namespace xUi.Chat
''' <summary>
''' Represents a dockable panel that is used to host a Chat.
''' </summary>
Public Class ChatDockPanel
    Inherits DockPanel

#Region "Constructor"
    ''' <summary>
    ''' Constructs a new ChatDockPanel instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        SuspendLayout()

        ' The chat goes inside the ControlContainer, the panel's client area, not directly into
        ' the panel's Controls.
        Controls.Add(New ControlContainer())

        ControlContainer.SuspendLayout()

        ' Unlike the tab pages, the chat is created in the constructor, so Chat is never Nothing.
        _chat = New BelnorexChat()
        ControlContainer.Controls.Add(_chat)

        Chat.Name = "chat"
        Chat.Size = New Size(586, 458)
        Chat.Location = New Point(525, 0)
        AddHandler Chat.TitleUpdated, AddressOf Chat_TitleUpdated
        AddHandler Chat.CloseChat, AddressOf Chat_CloseChat
        ' Fill docking makes the chat take its size and position from the container, replacing the
        ' values set above.
        Chat.Dock = DockStyle.Fill

        ControlContainer.ResumeLayout()
        ResumeLayout()
    End Sub
#End Region

#Region "Prooperties"
    Private _chat As BelnorexChat

    Protected Overrides Sub CreateControlContainer()
        MyBase.CreateControlContainer()
    End Sub

    Protected Overrides Sub InitLayout()
        MyBase.InitLayout()
    End Sub

    ''' <summary>
    ''' Gets the Chat instance for this Panel.
    ''' </summary>
    ''' <value>The chat.</value>
    Public ReadOnly Property Chat As BelnorexChat
        Get
            Return _chat
        End Get
    End Property
#End Region

    Public Event CloseChat As EventHandler

    Private Sub Chat_CloseChat(sender As Object, e As EventArgs)
        ' Closing the chat closes this panel directly, without raising CloseChat.
        Close()
    End Sub

    Private Sub Chat_TitleUpdated(sender As Object, e As EventArgs)
        ' The panel caption follows the chat title.
        Text = Chat.Title
    End Sub

End Class
End Namespace
