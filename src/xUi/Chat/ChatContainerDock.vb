' Hosts one dock panel per conversation inside a DevExpress DockManager, keyed by recipient name
' or group id. Every entry point first marshals itself onto the manager's form thread, then works
' under a lock on ActiveChats. ReceiveMessage picks the key, lets StartChat create or bring
' forward the panel, and hands the message to that panel's chat. Connect and disconnect notices
' reach only chats that already have a panel.
Imports DevExpress.XtraBars.Docking
Imports Belnorex.Communication.SignalR

Namespace xUi.Chat
''' <summary>
''' A container that is used to host a group of chats
''' </summary>
Public Class ChatContainerDock
    Implements IChatContainer

#Region "Constructor"
    Public Sub New(manager As DockManager)
        MyBase.New()

        Me.Manager = manager
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Stores the active chats
    ''' </summary>
    Private ActiveChats As New Dictionary(Of String, ChatDockPanel)

    ''' <summary>
    ''' Stores the tab panel.
    ''' </summary>
    Private Manager As DockManager

    Public Sub ReceiveMessage(controller As IChatController, msg As ChatMessageModel) Implements IChatContainer.ReceiveMessage
        ' Invoke blocks the caller until the form's UI thread has rerun the same call, where
        ' InvokeRequired is False.
        If Manager.Form.InvokeRequired Then
            Manager.Form.Invoke(Sub() ReceiveMessage(controller, msg))
        Else
            SyncLock ActiveChats
                ' Determine the recipient(s)
                Dim fRecipient As String
                ' Group messages share one panel keyed by the group's string form; direct messages
                ' are keyed by the sender, so a message from alice lands in the panel keyed
                ' "alice".
                If msg.IsGroupRecipient Then
                    fRecipient = msg.ToGroup.ToString
                Else
                    fRecipient = msg.From
                End If

                ' Startt the chat
                StartChat(controller, fRecipient)

                ' Notify the chat of the message received
                ActiveChats(fRecipient).Chat.MessageReceived(Me, msg)
            End SyncLock
        End If
    End Sub
#End Region

#Region "Chats"
    Public Sub StartChat(controller As IChatController, Recipient As String) Implements IChatContainer.StartChat
        If Manager.Form.InvokeRequired Then
            Manager.Form.Invoke(Sub() StartChat(controller, Recipient))
        Else
            SyncLock ActiveChats
                ' An existing entry is reused: the panel is shown, made active and focused, and no
                ' second panel is built, which keeps ActiveChats.Add below from meeting a
                ' duplicate key. Called from ReceiveMessage, the lock is re-entered here, which
                ' Monitor allows on the same thread.
                If ActiveChats.ContainsKey(Recipient) Then
                    ActiveChats(Recipient).Show()
                    Manager.ActivePanel = ActiveChats(Recipient)
                    ActiveChats(Recipient).Focus()

                    Exit Sub
                End If

                Dim NewDockPanel As New ChatDockPanel

                With NewDockPanel
                    ' The panel joins the manager docked right before its layout is suspended and
                    ' its properties set; for recipient "bob" its name becomes "Chatbob".
                    Manager.AddPanel(DockingStyle.Right, NewDockPanel)
                    .SuspendLayout()

                    Dim ImageIndex1 As Integer = 3
                    Dim Location1 As Point = New Point(0, 0)
                    Dim Name1 As String = String.Format("Chat{0}", Recipient)
                    Dim OriginalSize1 As Size = New Size(621, 200)

                    .ImageIndex = ImageIndex1
                    .Location = Location1
                    .Name = Name1
                    .OriginalSize = OriginalSize1
                    .SavedDock = DockingStyle.Right
                    .SavedIndex = 0
                    .Size = New Size(621, 445)
                    .ResumeLayout(False)

                    ' Only one chat panel stays active: whichever other panel was active is closed
                    ' before the new one is shown.
                    If Manager.ActivePanel IsNot Nothing AndAlso Manager.ActivePanel IsNot NewDockPanel Then
                        Manager.ActivePanel.Close()
                    End If

                    .Show()
                    Manager.ActivePanel = NewDockPanel

                    ActiveChats.Add(Recipient, NewDockPanel)
                    .Chat.Attach(controller, Recipient)
                End With
            End SyncLock
        End If
    End Sub

    Public Sub UserConnected(controller As IChatController, user As String) Implements IChatContainer.UserConnected
        If Manager.Form.InvokeRequired Then
            Manager.Form.Invoke(Sub() UserConnected(controller, user))
        Else
            SyncLock ActiveChats
                ' Users without a panel are ignored; no panel is created for them.
                If ActiveChats.ContainsKey(user) Then
                    ActiveChats(user).Chat.UserConnected(controller, user)
                End If
            End SyncLock
        End If
    End Sub

    Public Sub UserDisconnected(controller As IChatController, user As String) Implements IChatContainer.UserDisconnected
        If Manager.Form.InvokeRequired Then
            Manager.Form.Invoke(Sub() UserDisconnected(controller, user))
        Else
            SyncLock ActiveChats
                If ActiveChats.ContainsKey(user) Then
                    ActiveChats(user).Chat.UserDisconnected(controller, user)
                End If
            End SyncLock
        End If
    End Sub
#End Region

End Class
End Namespace
