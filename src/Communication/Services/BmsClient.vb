Imports System.Threading
Imports Belnorex.Communication.SignalR

Namespace Communication.Services
    ''' <summary>
    ''' The program's connection to its application server (the stand-in in the process, found by name):
    ''' record locks, the users awaiting a record, and chat with the other signed-in users.
    ''' Chat and presence events come on the thread that connected, when it had a synchronization context.
    ''' </summary>
    Public Class BmsClient
        Implements ICoreClient

        Private ReadOnly Server As AppServer.AppServerHost
        Private ReadOnly Session As AppServer.ServerSession
        Private ReadOnly Context As SynchronizationContext = SynchronizationContext.Current

        Public Event ChatMessageReceived As ChatMessageReceivedEventHandler
        Public Event UserConnected As EventHandler(Of ConnectedUserModel)
        Public Event UserDisconnected As EventHandler(Of ConnectedUserModel)

        Public Sub New(serverName As String, userId As Integer, username As String, fullname As String)
            Server = AppServer.AppServerHost.Open(serverName)
            Session = Server.SignIn(userId, username, fullname, AddressOf OnServerMessage, AddressOf OnServerPresence)
        End Sub

        Public ReadOnly Property CurrentUserID As Integer
            Get
                Return Session.UserId
            End Get
        End Property

        Public ReadOnly Property Username As String
            Get
                Return Session.Username
            End Get
        End Property

        Public ReadOnly Property ConnectedUsers As List(Of ConnectedUserModel)
            Get
                Return Server.ConnectedUsers().Select(AddressOf ToModel).ToList()
            End Get
        End Property

        Public Sub Disconnect()
            Server.SignOut(Session)
        End Sub

#Region "Record locks"
        Private Shared Function RecordKey(type As Type, key As Object) As String
            Return $"{type.FullName}|{key}"
        End Function

        Private Shared Function ToResult(l As AppServer.RecordLock) As LockObjectResult
            Return If(l Is Nothing, New LockObjectResult, New LockObjectResult With {.LockedByUserId = l.UserId, .LockedOn = l.LockedOn})
        End Function

        ''' <summary>Takes (lock True) or releases this user's lock of the record; the result names who holds it afterwards.</summary>
        Public Function SetObjectLock(type As Type, key As Object, lock As Boolean, timeoutSeconds As Integer) As LockObjectResult
            Return ToResult(Server.SetLock(RecordKey(type, key), CurrentUserID, lock))
        End Function

        Public Function IsObjectLocked(type As Type, key As Object, timeoutSeconds As Integer) As LockObjectResult
            Return ToResult(Server.GetLock(RecordKey(type, key)))
        End Function
#End Region

#Region "Awaiting users"
        Private Shared Function ToResult(list As List(Of AppServer.AwaitingEntry)) As AwaitingUsersResult
            Return New AwaitingUsersResult With {.Users = list.Select(Function(a) New AwaitingUser With {.UserId = a.UserId, .Fullname = a.Fullname, .Note = a.Note, .Since = a.Since}).ToList()}
        End Function

        Public Function GetAwaitingUsers(type As Type, key As Object) As AwaitingUsersResult
            Return ToResult(Server.GetAwaiting(RecordKey(type, key)))
        End Function

        ''' <summary>Adds this user to those awaiting the record, with a note for the user who has it open.</summary>
        Public Function SetAwaitingUser(type As Type, key As Object, note As String) As AwaitingUsersResult
            Return ToResult(Server.SetAwaiting(RecordKey(type, key), CurrentUserID, Session.Fullname, note))
        End Function

        ''' <summary>Removes this user, or every user when allUsers, from those awaiting the record.</summary>
        Public Function ClearAwaitingUser(type As Type, key As Object, allUsers As Boolean) As AwaitingUsersResult
            Return ToResult(Server.ClearAwaiting(RecordKey(type, key), CurrentUserID, allUsers))
        End Function
#End Region

#Region "Chat"
        Public Function SendMessage(message As ChatMessageModel) As Task Implements ICoreClient.SendMessage
            Return Task.Run(Sub() Server.Send(Session, New AppServer.ChatMessage With {.Id = message.Id, .From = message.From, .ToUser = message.ToUser,
                                                                                        .ToGroup = message.ToGroup, .Message = message.Message, .Sent = message.Sent}))
        End Function

        Private Sub OnServerMessage(m As AppServer.ChatMessage)
            Dim msg As New ChatMessageModel With {.Id = m.Id, .From = m.From, .ToUser = m.ToUser, .ToGroup = m.ToGroup, .Message = m.Message, .Sent = m.Sent}
            Raise(Sub() RaiseEvent ChatMessageReceived(Me, msg))
        End Sub

        Private Sub OnServerPresence(s As AppServer.ServerSession, connected As Boolean)
            Dim user = ToModel(s)
            If connected Then
                Raise(Sub() RaiseEvent UserConnected(Me, user))
            Else
                Raise(Sub() RaiseEvent UserDisconnected(Me, user))
            End If
        End Sub

        Private Shared Function ToModel(s As AppServer.ServerSession) As ConnectedUserModel
            Return New ConnectedUserModel With {.UserId = s.UserId, .Username = s.Username, .Fullname = s.Fullname}
        End Function

        Private Sub Raise(action As Action)
            If Context Is Nothing Then action() Else Context.Post(Sub(o) action(), Nothing)
        End Sub
#End Region
    End Class
End Namespace
