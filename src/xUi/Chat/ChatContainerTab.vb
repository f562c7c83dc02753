' Hosts one tab page per conversation in a tab control, showing a placeholder label instead of the
' tabs whenever no page is open. Each entry point marshals onto the control's UI thread with
' Invoke, then works under a lock on ActiveChats, which maps a recipient name or group id to its
' page. ReceiveMessage creates a page only for an unseen key and then passes the message on;
' closing a chat removes its tab and entry and disposes the page.
Imports Belnorex.Communication.SignalR
Imports DevExpress.XtraBars.Navigation

Namespace xUi.Chat
''' <summary>
''' A container that is used to host a group of chats
''' </summary>
Public Class ChatContainerTab
    Implements IChatContainer

    ''' <summary>
    ''' Stores the active chats
    ''' </summary>
    Private ActiveChats As New Dictionary(Of String, ChatTabPage)

#Region "Properties"
    Public Sub UserConnected(controller As IChatController, user As String) Implements IChatContainer.UserConnected
        ' Invoke waits for the UI thread to rerun the call; only chats that already have a page
        ' receive the notice.
        If Me.InvokeRequired Then
            Me.Invoke(Sub() UserConnected(controller, user))
        Else
            SyncLock ActiveChats
                If ActiveChats.ContainsKey(user) Then
                    ActiveChats(user).Chat.UserConnected(controller, user)
                End If
            End SyncLock
        End If
    End Sub

    Public Sub UserDisconnected(controller As IChatController, user As String) Implements IChatContainer.UserDisconnected
        If Me.InvokeRequired Then
            Me.Invoke(Sub() UserDisconnected(controller, user))
        Else
            SyncLock ActiveChats
                If ActiveChats.ContainsKey(user) Then
                    ActiveChats(user).Chat.UserDisconnected(controller, user)
                End If
            End SyncLock
        End If
    End Sub

    Private Sub ChatContainerTab_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Creates a new instance of the chat container.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Every change other than Add, such as a removal or refresh, goes to tabs_PageRemoved,
        ' which acts only when the count is zero; both handlers ignore their args, so Nothing is
        ' passed.
        AddHandler tabs.TabPages.CollectionChanged, Sub(s, e) If e.Action = System.ComponentModel.CollectionChangeAction.Add Then tabs_PageAdded(s, Nothing) Else tabs_PageRemoved(s, Nothing)
    End Sub
#End Region

#Region "Chats"
    Private Overloads Sub ReceiveMessage(controller As IChatController, msg As ChatMessageModel) Implements IChatContainer.ReceiveMessage
        If Me.InvokeRequired Then
            Me.Invoke(Sub() ReceiveMessage(controller, msg))
        Else
            SyncLock ActiveChats
                ' Determine the recipient(s)
                Dim fRecipient As String
                ' Group messages are keyed by the group's string form, direct ones by the sender,
                ' matching the key StartChat stores.
                If msg.IsGroupRecipient Then
                    fRecipient = msg.ToGroup.ToString
                Else
                    fRecipient = msg.From
                End If

                ' Startt the chat
                If Not ActiveChats.ContainsKey(fRecipient) Then
                    ' StartChat always builds a new page and Dictionary.Add throws on a duplicate,
                    ' so it is called only for an unknown key; re-entering the lock is allowed on
                    ' the same thread.
                    StartChat(controller, fRecipient)
                End If

                ' Notify the chat of the message received
                ActiveChats(fRecipient).Chat.MessageReceived(Me, msg)
            End SyncLock
        End If
    End Sub

    Private Overloads Sub StartChat(controller As IChatController, Recipient As String) Implements IChatContainer.StartChat
        If Me.InvokeRequired Then
            Me.Invoke(Sub() StartChat(controller, Recipient))
        Else
            SyncLock ActiveChats
                Dim NewPage As New ChatTabPage

                ' The close handler looks the entry up by the chat's own Recipient and checks
                ' ContainsKey before Remove; removing the tab fires CollectionChanged, so the
                ' placeholder returns after the last chat closes.
                AddHandler NewPage.CloseChat, New EventHandler(Sub(o, a)
                                                                   SyncLock ActiveChats
                                                                       Dim fChatPage As ChatTabPage = o

                                                                       tabs.TabPages.Remove(fChatPage)

                                                                       If (ActiveChats.ContainsKey(fChatPage.Chat.Recipient)) Then
                                                                           ActiveChats.Remove(fChatPage.Chat.Recipient)
                                                                       End If

                                                                       fChatPage.Dispose()
                                                                   End SyncLock
                                                               End Sub)
                ' The page builds its Chat in InitLayout, so it is added to the tab control before
                ' Chat is used for Attach.
                tabs.TabPages.Add(NewPage)
                ActiveChats.Add(Recipient, NewPage)

                NewPage.Chat.Attach(controller, Recipient)
            End SyncLock
        End If
    End Sub

    Private Sub tabs_PageAdded(sender As Object, e As NavigationPageEventArgs)
        lblNoActiveChat.Visible = False
        tabs.Show()
    End Sub

    Private Sub tabs_PageRemoved(sender As Object, e As NavigationPageEventArgs)
        ' While other pages remain, nothing changes.
        If tabs.TabPages.Count = 0 Then
            lblNoActiveChat.Visible = True
            tabs.Hide()
        End If
    End Sub
#End Region

End Class
End Namespace
