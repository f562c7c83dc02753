Imports System.Threading

''' <summary>
''' Runs a test body on an STA thread, as the program's UI runs, and drives open dialogs the way a user would.
''' </summary>
Public Module UiRunner

    ''' <summary>
    ''' Runs body on a new STA thread. Under Mono, work posted back to a UI thread goes to the control
    ''' that the first WindowsFormsSynchronizationContext made, so each test's thread takes that role.
    ''' </summary>
    Public Sub RunSta(body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Dim c As New Control
                                    Dim h = c.Handle
                                    GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)?.SetValue(Nothing, c)
                                    SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
                                    body()
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("UI test did not finish")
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
