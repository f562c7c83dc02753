Imports System.Threading

''' <summary>
''' Runs a test body on an STA thread, as the program's UI runs, and drives open dialogs the way a user would.
''' </summary>
Public Module UiRunner

    Private ReadOnly fUiThread As New Lazy(Of Control)(AddressOf StartUiThread)

    ''' <summary>
    ''' One STA thread with a message loop runs every UI test, as one UI thread runs the program:
    ''' under Mono, work posted back to a UI thread goes to the first one that made a window.
    ''' </summary>
    Private Function StartUiThread() As Control
        Dim host As Control = Nothing
        Dim ready As New ManualResetEventSlim
        Dim t As New Thread(Sub()
                                host = New Control
                                host.CreateControl()
                                ready.Set()
                                Application.Run()
                            End Sub) With {.IsBackground = True}
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.Wait()
        Return host
    End Function

    Public Sub RunSta(body As Action)
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        fUiThread.Value.BeginInvoke(New System.Action(Sub()
                                                          Try
                                                              body()
                                                          Catch ex As Exception
                                                              failure = ex
                                                          Finally
                                                              done.Set()
                                                          End Try
                                                      End Sub))
        If Not done.Wait(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("UI test did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Calls act with the first open form of type T once it is shown (polled from the UI thread).</summary>
    Public Sub WhenShown(Of T As Form)(act As Action(Of T))
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                   If f Is Nothing Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   act(f)
                               End Sub
        timer.Start()
    End Sub

    Public Function FindControl(Of T As Control)(parent As Control, name As String) As T
        Return DirectCast(parent.Controls.Find(name, True).Single(), T)
    End Function

End Module
