Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Belnorex.Communication.SignalR

Namespace Communication.Services
    ''' <summary>
    ''' The program's connection to its application server (host:port, the port 7700 when none is given):
    ''' record locks, the users awaiting a record, and chat with the other signed-in users.
    ''' Requests are answered in order; chat messages and presence are pushed by the server as they happen
    ''' and their events come on the thread that connected, when it had a synchronization context, else in
    ''' order on the thread pool (never on the connection's reader, which a waiting request needs).
    ''' </summary>
    Public Class BmsClient
        Implements ICoreClient

        Private ReadOnly Connection As TcpClient
        Private ReadOnly Writer As StreamWriter
        Private ReadOnly Replies As New Dictionary(Of Integer, TaskCompletionSource(Of String()))
        Private LastRequest As Integer
        Private ReadOnly fUserId As Integer
        Private ReadOnly fUsername As String
        Private ReadOnly fFullname As String
        Private ReadOnly Context As SynchronizationContext = SynchronizationContext.Current
        Private Raised As Task = Task.CompletedTask

        Public Event ChatMessageReceived As ChatMessageReceivedEventHandler
        Public Event UserConnected As EventHandler(Of ConnectedUserModel)
        Public Event UserDisconnected As EventHandler(Of ConnectedUserModel)

        Public Sub New(serverAddress As String, userId As Integer, username As String, fullname As String)
            fUserId = userId
            fUsername = username
            fFullname = fullname
            Dim parts = serverAddress.Split(":"c)
            Connection = New TcpClient(parts(0), If(parts.Length > 1, CInt(parts(1)), AppServer.AppServerProgram.DefaultPort))
            Writer = New StreamWriter(Connection.GetStream(), New UTF8Encoding(False)) With {.AutoFlush = True}
            Call New Thread(AddressOf Listen) With {.IsBackground = True}.Start()
            Request("SignIn", userId, username, fullname)
        End Sub

        Public ReadOnly Property CurrentUserID As Integer
            Get
                Return fUserId
            End Get
        End Property

        Public ReadOnly Property Username As String
            Get
                Return fUsername
            End Get
        End Property

        Public ReadOnly Property ConnectedUsers As List(Of ConnectedUserModel)
            Get
                Dim f = Request("Users")
                Return Enumerable.Range(0, f.Length \ 3).Select(Function(i) ToModel(f.Skip(i * 3).ToArray())).ToList()
            End Get
        End Property

        ''' <summary>Signs out: the server releases this user's locks and tells the others. The connection itself ends with the program.</summary>
        Public Sub Disconnect()
            Request("SignOut")
        End Sub

#Region "Connection"
        ''' <summary>Sends a request line and waits for its reply's fields.</summary>
        Private Function Request(command As String, ParamArray args As Object()) As String()
            Dim reply As New TaskCompletionSource(Of String())
            SyncLock Replies
                LastRequest += 1
                Replies(LastRequest) = reply
                Writer.WriteLine(AppServer.AppServerProgram.JoinFields({CStr(LastRequest), command}.Concat(args.Select(Function(a) a?.ToString()))))
            End SyncLock
            Return reply.Task.Result
        End Function

        ''' <summary>Reads the server's lines: replies to requests, and the chat messages and presence it pushes.</summary>
        Private Sub Listen()
            Dim reader As New StreamReader(Connection.GetStream(), New UTF8Encoding(False))
            Try
                Do
                    Dim line = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    Dim f = AppServer.AppServerProgram.SplitFields(line)
                    Select Case f(0)
                        Case "R"
                            Dim reply As TaskCompletionSource(Of String()) = Nothing
                            SyncLock Replies
                                reply = Replies(CInt(f(1)))
                                Replies.Remove(CInt(f(1)))
                            End SyncLock
                            reply.SetResult(f.Skip(2).ToArray())
                        Case "M"
                            OnServerMessage(New ChatMessageModel With {.Id = Guid.Parse(f(1)), .From = f(2), .ToUser = f(3), .ToGroup = Guid.Parse(f(4)),
                                                                        .Message = f(5), .Sent = Date.FromBinary(CLng(f(6)))})
                        Case "P"
                            OnServerPresence(ToModel(f.Skip(2).ToArray()), f(1) = "1")
                    End Select
                Loop
            Catch ex As IOException
            End Try
            SyncLock Replies
                For Each r In Replies.Values
                    r.TrySetException(New IOException("The application server closed the connection."))
                Next
                Replies.Clear()
            End SyncLock
        End Sub
#End Region

#Region "Record locks"
        Private Shared Function RecordKey(type As Type, key As Object) As String
            Return $"{type.FullName}|{key}"
        End Function

        ''' <summary>The lock fields of a reply (holder's user id, when): none when nobody holds it.</summary>
        Private Shared Function ToLockResult(f As String()) As LockObjectResult
            Return If(f.Length = 0, New LockObjectResult, New LockObjectResult With {.LockedByUserId = CInt(f(0)), .LockedOn = Date.FromBinary(CLng(f(1)))})
        End Function

        ''' <summary>Takes (lock True) or releases this user's lock of the record; the result names who holds it afterwards.</summary>
        Public Function SetObjectLock(type As Type, key As Object, lock As Boolean, timeoutSeconds As Integer) As LockObjectResult
            Return ToLockResult(Request("SetLock", RecordKey(type, key), CurrentUserID, If(lock, "1", "0")))
        End Function

        Public Function IsObjectLocked(type As Type, key As Object, timeoutSeconds As Integer) As LockObjectResult
            Return ToLockResult(Request("GetLock", RecordKey(type, key)))
        End Function
#End Region

#Region "Awaiting users"
        ''' <summary>The awaiting users of a reply, four fields each (user id, full name, note, since).</summary>
        Private Shared Function ToAwaitingResult(f As String()) As AwaitingUsersResult
            Return New AwaitingUsersResult With {.Users = Enumerable.Range(0, f.Length \ 4).Select(Function(i) New AwaitingUser With {
                .UserId = CInt(f(i * 4)), .Fullname = f(i * 4 + 1), .Note = f(i * 4 + 2), .Since = Date.FromBinary(CLng(f(i * 4 + 3)))}).ToList()}
        End Function

        Public Function GetAwaitingUsers(type As Type, key As Object) As AwaitingUsersResult
            Return ToAwaitingResult(Request("GetAwaiting", RecordKey(type, key)))
        End Function

        ''' <summary>Adds this user to those awaiting the record, with a note for the user who has it open.</summary>
        Public Function SetAwaitingUser(type As Type, key As Object, note As String) As AwaitingUsersResult
            Return ToAwaitingResult(Request("SetAwaiting", RecordKey(type, key), CurrentUserID, fFullname, note))
        End Function

        ''' <summary>Removes this user, or every user when allUsers, from those awaiting the record.</summary>
        Public Function ClearAwaitingUser(type As Type, key As Object, allUsers As Boolean) As AwaitingUsersResult
            Return ToAwaitingResult(Request("ClearAwaiting", RecordKey(type, key), CurrentUserID, If(allUsers, "1", "0")))
        End Function
#End Region

#Region "Chat"
        Public Function SendMessage(message As ChatMessageModel) As Task Implements ICoreClient.SendMessage
            Return Task.Run(Sub() Request("Send", message.Id, message.From, message.ToUser, message.ToGroup, message.Message, message.Sent.ToBinary()))
        End Function

        Private Sub OnServerMessage(msg As ChatMessageModel)
            Raise(Sub() RaiseEvent ChatMessageReceived(Me, msg))
        End Sub

        Private Sub OnServerPresence(user As ConnectedUserModel, connected As Boolean)
            If connected Then
                Raise(Sub() RaiseEvent UserConnected(Me, user))
            Else
                Raise(Sub() RaiseEvent UserDisconnected(Me, user))
            End If
        End Sub

        ''' <summary>A user from three fields: user id, username, full name.</summary>
        Private Shared Function ToModel(f As String()) As ConnectedUserModel
            Return New ConnectedUserModel With {.UserId = CInt(f(0)), .Username = f(1), .Fullname = f(2)}
        End Function

        Private Sub Raise(action As Action)
            If Context Is Nothing Then Raised = Raised.ContinueWith(Sub(t) action()) Else Context.Post(Sub(o) action(), Nothing)
        End Sub
#End Region
    End Class
End Namespace
