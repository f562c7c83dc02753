Imports System.Threading
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.xUi

Namespace Jobs.Issue11

    ''' <summary>The seed data in a fresh data file, the program's form handler registered and an admin signed in.</summary>
    Public MustInherit Class JobTestBase
        Inherits DataTestBase

        Protected ReadOnly Handler As New FormHandler

        Protected Sub New()
            DataModule.SignIn("admin")
            CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
            DefaultFormHandler.RegisterHandler(Handler)
        End Sub

        ''' <summary>
        ''' Runs the body on a new UI thread whose awaits and posted callbacks come back to it: Mono's
        ''' WinForms context, which controls install as they are built, posts to the first UI thread
        ''' of the process, which an earlier test has ended.
        ''' </summary>
        Protected Shared Sub RunUi(body As Action)
            RunSta(Sub()
                       WindowsFormsSynchronizationContext.AutoInstall = False
                       Dim host As New Control
                       host.CreateControl()
                       SynchronizationContext.SetSynchronizationContext(New ThreadContext(host))
                       Try
                           body()
                       Finally
                           WindowsFormsSynchronizationContext.AutoInstall = True
                           host.Dispose()
                       End Try
                   End Sub)
        End Sub

        Private Class ThreadContext
            Inherits SynchronizationContext
            Private ReadOnly fHost As Control
            Public Sub New(host As Control)
                fHost = host
            End Sub
            Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
                fHost.BeginInvoke(d, state)
            End Sub
            Public Overrides Sub Send(d As SendOrPostCallback, state As Object)
                fHost.Invoke(d, state)
            End Sub
            Public Overrides Function CreateCopy() As SynchronizationContext
                Return Me
            End Function
        End Class

        ''' <summary>Lets the message loop run until the condition holds (10 s at most).</summary>
        Protected Shared Sub WaitFor(condition As Func(Of Boolean))
            Dim until = Date.Now.AddSeconds(10)
            Do Until condition() OrElse Date.Now > until
                Application.DoEvents()
                Thread.Sleep(200)
            Loop
            Assert.True(condition(), "timed out")
        End Sub

        Protected Shared Function FindButton(parent As Control, text As String) As Button
            For Each c As Control In parent.Controls
                If TypeOf c Is Button AndAlso c.Text = text AndAlso c.Visible Then Return DirectCast(c, Button)
                Dim inner = FindButton(c, text)
                If inner IsNot Nothing Then Return inner
            Next
            Return Nothing
        End Function

        ''' <summary>Enter pressed in the grid, as the grid hands it to the program's key handlers.</summary>
        Protected Shared Sub PressEnter(grid As DevExpress.XtraGrid.GridControl)
            grid.GetType.GetMethod("RaiseProcessGridKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.Enter)})
        End Sub

        ''' <summary>Closes every form the test opened and signs out.</summary>
        Protected Sub CloseAll()
            For i = 1 To 20
                Application.DoEvents()
                Thread.Sleep(10)
            Next
            For Each f In Application.OpenForms.Cast(Of Form).ToList
                If TypeOf f Is IDetailForm Then DirectCast(f, IDetailForm).IgnoreChangesOnClose = True
                f.Close()
                If Not f.IsDisposed Then f.Dispose()
            Next
            CommunicationModule.CurrentBmsClient.Disconnect()
        End Sub
    End Class

End Namespace
