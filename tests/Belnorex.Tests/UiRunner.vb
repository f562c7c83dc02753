Imports System.Reflection
Imports System.Threading
Imports DevExpress.XtraEditors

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

    ''' <summary>Lets the message loop run until the condition holds (10 s at most).</summary>
    Public Sub WaitFor(condition As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(10)
        Do Until condition() OrElse Date.Now > until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.True(condition(), "timed out; open: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(x) x.GetType.Name & " " & x.Text & " " & String.Join("|", x.Controls.Cast(Of Control).Select(Function(c) c.Text)))))
    End Sub

    ''' <summary>A private or public property or field of owner, looked up on its type and the types it derives from.</summary>
    Public Function Member(owner As Object, name As String) As Object
        Dim t = owner.GetType
        Do While t IsNot Nothing
            Dim p = t.GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(owner)
            Dim f = t.GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(owner)
            t = t.BaseType
        Loop
        Throw New MissingMemberException(owner.GetType.Name, name)
    End Function

    Public Function Member(Of T)(owner As Object, name As String) As T
        Return DirectCast(Member(owner, name), T)
    End Function

    Public Function Invoke(owner As Object, name As String, ParamArray args As Object()) As Object
        Return owner.GetType.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(owner, args)
    End Function

    ''' <summary>Answers the next message box with the given button, keeping its caption and text in seen if given.</summary>
    Public Sub Answer(result As DialogResult, Optional seen As List(Of String) = Nothing)
        WhenShown(Of XtraMessageBoxForm)(Sub(f)
                                             seen?.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                             f.DialogResult = result
                                         End Sub)
    End Sub

    Public Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>Every control of type T under the open forms.</summary>
    Public Function Descendants(Of T As Control)() As IEnumerable(Of T)
        Return Application.OpenForms.Cast(Of Control).ToList.SelectMany(Function(f) {f}.Concat(AllControls(f))).ToList.OfType(Of T)()
    End Function

    Public Function FindButton(parent As Control, text As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text AndAlso c.Visible Then Return DirectCast(c, Button)
            Dim inner = FindButton(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Reloads the list (as Refresh does) until it shows the given number of rows; a load already running is let finish first.</summary>
    Public Sub Reload(monitor As Belnorex.xUi.BaseMonitor, rows As Integer)
        Dim until = Date.Now.AddSeconds(10)
        Do Until Date.Now > until
            If monitor.GridControl.Enabled Then
                If monitor.GridView.RowCount = rows Then Return
                monitor.LoadData()
            End If
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.Equal(rows, monitor.GridView.RowCount)
    End Sub

    ''' <summary>Closes the forms the test opened, letting the work they started in the background finish on this thread first, and signs out.</summary>
    Public Sub CloseAll(handler As FormHandler)
        Dim until = Date.Now.AddSeconds(1)
        Do While Date.Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        For Each f In handler.OpenForms.Concat(Application.OpenForms.Cast(Of Form)).Distinct.ToList
            If TypeOf f Is Belnorex.xUi.IDetailForm Then DirectCast(f, Belnorex.xUi.IDetailForm).IgnoreChangesOnClose = True
            f.Close()
            If Not f.IsDisposed Then f.Dispose()
        Next
        ' Signing out releases the record locks the forms took.
        Belnorex.Communication.CommunicationModule.CurrentBmsClient.Disconnect()
    End Sub

    ''' <summary>The DPT workbook shipped for these tests, found from the build folder up to the source tree.</summary>
    Public Function DptWorkbook() As String
        Dim d = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until IO.File.Exists(IO.Path.Combine(d.FullName, "tests", "Belnorex.Tests", "Jobs", "DPT.xlsx"))
            d = d.Parent
        Loop
        Return IO.Path.Combine(d.FullName, "tests", "Belnorex.Tests", "Jobs", "DPT.xlsx")
    End Function

End Module
