' Stands in for the program's application server: record locks, users awaiting a record and chat between the users signed in to it
' (served over TCP by AppServerProgram.vb).
Namespace AppServer

    ''' <summary>The state the application server program (AppServerProgram) keeps for the programs connected to it.</summary>
    Public Class AppServerHost
        Private ReadOnly Locks As New Dictionary(Of String, RecordLock)
        Private ReadOnly Awaiting As New Dictionary(Of String, List(Of AwaitingEntry))
        Private ReadOnly Sessions As New List(Of ServerSession)

        Public Function SignIn(userId As Integer, username As String, fullname As String,
                               onMessage As Action(Of ChatMessage), onPresence As Action(Of ServerSession, Boolean)) As ServerSession
            Dim s As New ServerSession With {.UserId = userId, .Username = username, .Fullname = fullname, .OnMessage = onMessage, .OnPresence = onPresence}
            Dim others As List(Of ServerSession)
            SyncLock Me
                others = Sessions.ToList()
                Sessions.Add(s)
            End SyncLock
            For Each o In others
                o.OnPresence?.Invoke(s, True)
            Next
            Return s
        End Function

        Public Sub SignOut(session As ServerSession)
            Dim others As List(Of ServerSession)
            SyncLock Me
                If Not Sessions.Remove(session) Then Return
                For Each k In Locks.Where(Function(l) l.Value.UserId = session.UserId).Select(Function(l) l.Key).ToList()
                    Locks.Remove(k)
                Next
                others = Sessions.ToList()
            End SyncLock
            For Each o In others
                o.OnPresence?.Invoke(session, False)
            Next
        End Sub

        Public Function ConnectedUsers() As List(Of ServerSession)
            SyncLock Me
                Return Sessions.ToList()
            End SyncLock
        End Function

        ''' <summary>Takes (lock True) or releases the lock of a record for a user; returns who holds it afterwards, or Nothing.</summary>
        Public Function SetLock(recordKey As String, userId As Integer, lock As Boolean) As RecordLock
            SyncLock Me
                Dim current As RecordLock = Nothing
                Locks.TryGetValue(recordKey, current)
                If lock Then
                    If current Is Nothing Then
                        current = New RecordLock With {.UserId = userId, .LockedOn = Date.Now}
                        Locks(recordKey) = current
                    End If
                ElseIf current IsNot Nothing AndAlso current.UserId = userId Then
                    Locks.Remove(recordKey)
                    current = Nothing
                End If
                Return current
            End SyncLock
        End Function

        Public Function GetLock(recordKey As String) As RecordLock
            SyncLock Me
                Dim current As RecordLock = Nothing
                Locks.TryGetValue(recordKey, current)
                Return current
            End SyncLock
        End Function

        Public Function GetAwaiting(recordKey As String) As List(Of AwaitingEntry)
            SyncLock Me
                Dim list As List(Of AwaitingEntry) = Nothing
                If Awaiting.TryGetValue(recordKey, list) Then Return list.ToList()
                Return New List(Of AwaitingEntry)
            End SyncLock
        End Function

        Public Function SetAwaiting(recordKey As String, userId As Integer, fullname As String, note As String) As List(Of AwaitingEntry)
            SyncLock Me
                Dim list As List(Of AwaitingEntry) = Nothing
                If Not Awaiting.TryGetValue(recordKey, list) Then
                    list = New List(Of AwaitingEntry)
                    Awaiting(recordKey) = list
                End If
                list.RemoveAll(Function(a) a.UserId = userId)
                list.Add(New AwaitingEntry With {.UserId = userId, .Fullname = fullname, .Note = note, .Since = Date.Now})
                Return list.ToList()
            End SyncLock
        End Function

        ''' <summary>Removes the user from those awaiting the record, or everyone when allUsers.</summary>
        Public Function ClearAwaiting(recordKey As String, userId As Integer, allUsers As Boolean) As List(Of AwaitingEntry)
            SyncLock Me
                Dim list As List(Of AwaitingEntry) = Nothing
                If Awaiting.TryGetValue(recordKey, list) Then list.RemoveAll(Function(a) allUsers OrElse a.UserId = userId)
                Return If(list?.ToList(), New List(Of AwaitingEntry))
            End SyncLock
        End Function

        ''' <summary>Delivers a message to the named user, or for a group message to every other signed-in user.</summary>
        Public Sub Send(from As ServerSession, message As ChatMessage)
            Dim targets As List(Of ServerSession)
            SyncLock Me
                targets = Sessions.Where(Function(s) s IsNot from AndAlso
                                             If(message.ToGroup <> Guid.Empty, True, String.Equals(s.Username, message.ToUser, StringComparison.OrdinalIgnoreCase))).ToList()
            End SyncLock
            For Each t In targets
                t.OnMessage?.Invoke(message)
            Next
        End Sub
    End Class

    Public Class ServerSession
        Public Property UserId As Integer
        Public Property Username As String
        Public Property Fullname As String
        Friend OnMessage As Action(Of ChatMessage)
        Friend OnPresence As Action(Of ServerSession, Boolean)
    End Class

    Public Class RecordLock
        Public Property UserId As Integer
        Public Property LockedOn As Date
    End Class

    Public Class AwaitingEntry
        Public Property UserId As Integer
        Public Property Fullname As String
        Public Property Note As String
        Public Property Since As Date
    End Class

    Public Class ChatMessage
        Public Property Id As Guid
        Public Property From As String
        Public Property ToUser As String
        Public Property ToGroup As Guid
        Public Property Message As String
        Public Property Sent As Date
    End Class
End Namespace
