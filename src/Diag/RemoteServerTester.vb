Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Namespace Diag
    ''' <summary>
    ''' Tests the connection to a remote site: its name resolves, its server port answers, and the proxy answers
    ''' when one is set. Reads ServerAddress/ServerPort from the site setting and ProxyAddress/ProxyPort from the proxy setting.
    ''' </summary>
    Public Class RemoteServerTester
        ''' <summary>
        ''' The site setting is held as a plain Object, and its values are read by property name
        ''' through Member, so any setting object with ServerAddress and ServerPort properties
        ''' works.
        ''' </summary>
        Private ReadOnly Site As Object
        ''' <summary>
        ''' Captured by Start and used by Raise, so that results and events reach whichever thread
        ''' called Start.
        ''' </summary>
        Private Context As SynchronizationContext

        Public Event TestCompleted As EventHandler
        Public Event AllTestsComplete As EventHandler

        Public Sub New(settings As Core.Setting.IRemoteSiteSetting)
            Site = settings
        End Sub

        Public Property ProxySettings As Core.Setting.IProxySetting
        Public ReadOnly Property TestsPerformed As New BindingList(Of TestBase)

        ''' <summary>
        ''' Returns Nothing when the setting is Nothing or has no property of that name; callers
        ''' then fall back to port 0 or proxy port 8080.
        ''' </summary>
        Private Shared Function Member(setting As Object, name As String) As Object
            Return setting?.GetType().GetProperty(name)?.GetValue(setting)
        End Function

        ''' <summary>
        ''' Waits at most 5 seconds. If the connect fails outright (for example, it is refused),
        ''' Wait throws an AggregateException, and TestBase.Run turns that into Error with the
        ''' innermost message.
        ''' </summary>
        Private Shared Function Connect(host As String, port As Integer, t As TestBase) As TestBase.eStatus
            Using c As New TcpClient()
                If Not c.ConnectAsync(host, port).Wait(TimeSpan.FromSeconds(5)) Then
                    t.Result = $"{host}:{port} did not answer within 5 seconds"
                    Return TestBase.eStatus.Error
                End If
            End Using
            t.Result = $"{host}:{port} answered"
            Return TestBase.eStatus.Success
        End Function

        Public Sub Start()
            ' Must be read here, on the caller's thread, before Task.Run; with no context, Raise
            ' runs handlers on the worker thread.
            Context = SynchronizationContext.Current
            TestsPerformed.Clear()
            ' Read once per Start, so the test lambdas below capture these values rather than
            ' re-reading the settings.
            Dim host = CStr(Member(Site, "ServerAddress"))
            Dim port = CInt(If(Member(Site, "ServerPort"), 0))
            Dim proxy = CStr(Member(ProxySettings, "ProxyAddress"))
            Dim tests As New List(Of TestBase) From {
                New TestBase("Resolve server name", Function(t)
                                                        If String.IsNullOrEmpty(host) Then t.Result = "No server address is set" : Return TestBase.eStatus.Skipped
                                                        t.Result = String.Join(", ", Dns.GetHostAddresses(host).Select(Function(a) a.ToString()))
                                                        Return TestBase.eStatus.Success
                                                    End Function),
                New TestBase("Connect to server", Function(t)
                                                      ' A missing ServerPort becomes 0 above, so 0 means
                                                      ' no port is set.
                                                      If String.IsNullOrEmpty(host) OrElse port = 0 Then t.Result = "No server address and port are set" : Return TestBase.eStatus.Skipped
                                                      Return Connect(host, port, t)
                                                  End Function),
                New TestBase("Connect to proxy", Function(t)
                                                     If String.IsNullOrEmpty(proxy) Then t.Result = "No proxy is set" : Return TestBase.eStatus.Skipped
                                                     ' The proxy port defaults to 8080 when ProxySettings
                                                     ' or its ProxyPort is Nothing.
                                                     Return Connect(proxy, CInt(If(Member(ProxySettings, "ProxyPort"), 8080)), t)
                                                 End Function)}
            ' The tests run one after another on a single worker thread, in list order; Run
            ' catches exceptions, so one failing test does not stop the rest.
            Task.Run(Sub()
                         For Each t In tests
                             t.Run()
                             ' The add goes through Raise because TestsPerformed is a BindingList,
                             ' and controls bound to it must see the change on the context thread.
                             Raise(Sub()
                                       TestsPerformed.Add(t)
                                       RaiseEvent TestCompleted(Me, EventArgs.Empty)
                                   End Sub)
                         Next
                         ' Raised once, after every test has run and been handed to Raise.
                         Raise(Sub() RaiseEvent AllTestsComplete(Me, EventArgs.Empty))
                     End Sub)
        End Sub

        Private Sub Raise(action As Action)
            ' Post does not wait, so the worker moves on to the next test without waiting for the
            ' handlers.
            If Context Is Nothing Then action() Else Context.Post(Sub(o) action(), Nothing)
        End Sub

        Public Function GetLogString() As String
            ' One line per test added so far, in the tab-separated form of TestBase.ToString.
            Return String.Join(Environment.NewLine, TestsPerformed.Select(Function(t) t.ToString()))
        End Function
    End Class
End Namespace
