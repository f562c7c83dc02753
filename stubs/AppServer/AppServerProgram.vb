' Stands in for the program's application server as a program of its own: AppServer.exe listens on a TCP port of this
' machine and serves each connected copy of the program, one line per request, reply or pushed chat message/presence.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace AppServer

    ''' <summary>AppServer.exe [port]: serves one AppServerHost on the port (7700 when none is given, a free one for 0) until ended.</summary>
    Public Module AppServerProgram
        Public Const DefaultPort As Integer = 7700

        Public Sub Main(args As String())
            Dim port = Listen(New AppServerHost, If(args.Length > 0, CInt(args(0)), DefaultPort))
            Console.WriteLine($"Application server listening on port {port}")
            Thread.Sleep(Timeout.Infinite)
        End Sub

        ''' <summary>Serves the host on a port of this machine from background threads; returns the port (the free one taken for 0).</summary>
        Public Function Listen(host As AppServerHost, port As Integer) As Integer
            Dim listener As New TcpListener(IPAddress.Loopback, port)
            listener.Start()
            Dim accept As New Thread(Sub()
                                         Do
                                             Dim c As New ClientConnection(host, listener.AcceptTcpClient())
                                             Call New Thread(AddressOf c.Serve) With {.IsBackground = True}.Start()
                                         Loop
                                     End Sub) With {.IsBackground = True}
            accept.Start()
            Return DirectCast(listener.LocalEndpoint, IPEndPoint).Port
        End Function

        ''' <summary>A line of fields: tab-separated, with backslash, tab and line breaks escaped.</summary>
        Public Function JoinFields(fields As IEnumerable(Of String)) As String
            Return String.Join(vbTab, fields.Select(Function(f) If(f, "").Replace("\", "\\").Replace(vbTab, "\t").Replace(vbCr, "\r").Replace(vbLf, "\n")))
        End Function

        Public Function SplitFields(line As String) As String()
            Return line.Split(vbTab(0)).Select(Function(f) Text.RegularExpressions.Regex.Replace(f, "\\(.)",
                Function(m) If(m.Groups(1).Value = "t", vbTab, If(m.Groups(1).Value = "r", vbCr, If(m.Groups(1).Value = "n", vbLf, m.Groups(1).Value))))).ToArray()
        End Function
    End Module

    ''' <summary>
    ''' One connected program. Requests "id, command, arguments..." are answered "R, id, results...";
    ''' chat messages ("M", ...) and presence ("P", 1/0, user id, username, full name) are pushed as they happen.
    ''' The program's session is signed out when it signs out or its connection closes.
    ''' </summary>
    Friend Class ClientConnection
        Private ReadOnly Host As AppServerHost
        Private ReadOnly Client As TcpClient
        Private ReadOnly Writer As StreamWriter
        Private Session As ServerSession

        Public Sub New(host As AppServerHost, client As TcpClient)
            Me.Host = host
            Me.Client = client
            Writer = New StreamWriter(client.GetStream(), New UTF8Encoding(False)) With {.AutoFlush = True}
        End Sub

        Public Sub Serve()
            Try
                Dim reader As New StreamReader(Client.GetStream(), New UTF8Encoding(False))
                Do
                    Dim line = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    Dim f = SplitFields(line)
                    Write({"R", f(0)}.Concat(Handle(f(1), f.Skip(2).ToArray())))
                Loop
            Catch ex As IOException
            Finally
                If Session IsNot Nothing Then Host.SignOut(Session)
                Client.Close()
            End Try
        End Sub

        Private Function Handle(command As String, a As String()) As IEnumerable(Of String)
            Select Case command
                Case "SignIn"
                    Session = Host.SignIn(CInt(a(0)), a(1), a(2), AddressOf PushMessage, AddressOf PushPresence)
                Case "SignOut"
                    Host.SignOut(Session)
                    Session = Nothing
                Case "Users"
                    Return Host.ConnectedUsers().SelectMany(Function(s) {CStr(s.UserId), s.Username, s.Fullname})
                Case "SetLock"
                    Return LockFields(Host.SetLock(a(0), CInt(a(1)), a(2) = "1"))
                Case "GetLock"
                    Return LockFields(Host.GetLock(a(0)))
                Case "GetAwaiting"
                    Return AwaitingFields(Host.GetAwaiting(a(0)))
                Case "SetAwaiting"
                    Return AwaitingFields(Host.SetAwaiting(a(0), CInt(a(1)), a(2), a(3)))
                Case "ClearAwaiting"
                    Return AwaitingFields(Host.ClearAwaiting(a(0), CInt(a(1)), a(2) = "1"))
                Case "Send"
                    Host.Send(Session, New ChatMessage With {.Id = Guid.Parse(a(0)), .From = a(1), .ToUser = a(2), .ToGroup = Guid.Parse(a(3)),
                                                             .Message = a(4), .Sent = Date.FromBinary(CLng(a(5)))})
            End Select
            Return New String() {}
        End Function

        Private Shared Function LockFields(l As RecordLock) As String()
            Return If(l Is Nothing, New String() {}, {CStr(l.UserId), CStr(l.LockedOn.ToBinary())})
        End Function

        Private Shared Function AwaitingFields(list As List(Of AwaitingEntry)) As IEnumerable(Of String)
            Return list.SelectMany(Function(e) {CStr(e.UserId), e.Fullname, e.Note, CStr(e.Since.ToBinary())})
        End Function

        Private Sub PushMessage(m As ChatMessage)
            Write({"M", m.Id.ToString(), m.From, m.ToUser, m.ToGroup.ToString(), m.Message, CStr(m.Sent.ToBinary())})
        End Sub

        Private Sub PushPresence(s As ServerSession, connected As Boolean)
            Write({"P", If(connected, "1", "0"), CStr(s.UserId), s.Username, s.Fullname})
        End Sub

        Private Sub Write(fields As IEnumerable(Of String))
            SyncLock Writer
                Try
                    Writer.WriteLine(JoinFields(fields))
                Catch ex As IOException
                Catch ex As ObjectDisposedException
                End Try
            End SyncLock
        End Sub
    End Class
End Namespace
