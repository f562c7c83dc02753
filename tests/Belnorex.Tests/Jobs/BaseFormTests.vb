Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

''' <summary>J01: the program's windows (access, header, docking, refused close) opened through its form handler; J72: the start's splash.</summary>
Public Class BaseFormTests
    Inherits DataTestBase

    ''' <summary>
    ''' A fresh handler for each test instance; SignIn registers it as the default, so the forms the
    ''' test opens afterwards are tracked in its OpenForms.
    ''' </summary>
    Private ReadOnly Handler As New FormHandler

    ''' <summary>
    ''' Signs in on the data side first, because the connection takes DataModule.CurrentUserId, and
    ''' registers the handler last so later forms go through it.
    ''' </summary>
    Private Sub SignIn(user As String)
        DataModule.SignIn(user)
        CommunicationModule.Connect(DataModule.CurrentUserId, user, user)
        DefaultFormHandler.RegisterHandler(Handler)
    End Sub

    ''' <summary>
    ''' Reads a property by name from BaseMonitor's own type, public or not. A misspelled name, or
    ''' one declared only on a subclass, gives Nothing from GetProperty and the call throws. A wrong
    ''' T fails the DirectCast.
    ''' </summary>
    Private Shared Function Member(Of T)(owner As BaseMonitor, name As String) As T
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Return DirectCast(GetType(BaseMonitor).GetProperty(name, flags).GetValue(owner), T)
    End Function

    ''' <summary>
    ''' Pumps messages every 20 ms until the condition holds or the time runs out, whichever comes
    ''' first. Timing out does not fail, so the caller's next step sees the unmet state. Pump(10,
    ''' cond) makes at most about 500 passes.
    ''' </summary>
    Private Shared Sub Pump(seconds As Double, Optional until As Func(Of Boolean) = Nothing)
        Dim stopAt = Date.Now.AddSeconds(seconds)
        Do Until Date.Now > stopAt OrElse (until IsNot Nothing AndAlso until())
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Sub CloseAll()
        Pump(1) ' the work the forms started in the background finishes on this thread first
        ' Closes the newest forms first, so a child form goes before the form that opened it.
        ' ToList takes a snapshot because closing may change the handler's list.
        For Each f In Handler.OpenForms.AsEnumerable.Reverse.ToList
            ' Detail forms are told to ignore their changes, so edits a test made do not hold the
            ' close.
            If TypeOf f Is IDetailForm Then DirectCast(f, IDetailForm).IgnoreChangesOnClose = True
            f.Close()
            f.Dispose()
        Next
        ' Disconnects only after every form has been closed and disposed.
        CommunicationModule.CurrentBmsClient.Disconnect()
    End Sub

    <Fact>
    Public Sub AUserWithoutAccessIsToldNoAccessAndTheMonitorCloses()
        ' The test expects this user to have no access to the sale monitor.
        SignIn("tom")
        Dim title As String = Nothing
        Dim shown As Boolean
        RunSta(Sub()
                   ' Registered before the monitor opens, since the message is expected while it
                   ' is opening.
                   WhenShown(Of DevExpress.XtraEditors.XtraMessageBoxForm)(Sub(f)
                                          title = f.Text
                                          f.Close()
                                      End Sub)
                   Handler.OpenMonitor(Of Sale)()
                   ' One pass of the queue lets the close that follows the message run before
                   ' visibility is checked.
                   Application.DoEvents()
                   shown = Handler.OpenForms.OfType(Of BaseMonitor).Any(Function(m) m.Visible AndAlso Not m.IsDisposed)
               End Sub)
        ' Disconnected here rather than through CloseAll, since no form is expected to stay open.
        CommunicationModule.CurrentBmsClient.Disconnect()
        Assert.Equal("No Access", title)
        Assert.False(shown)
    End Sub

    <Fact>
    Public Sub TheHeaderToggleIsSavedToTheUsersSettingsAndAppliesToTheOpenMonitors()
        SignIn("admin")
        Using s = DataModule.CreateSession()
            ' Starts from the stored setting, so the state expected after one toggle is known: its
            ' inverse.
            BaseForm.ShowHeader = s.GetCurrentUser.Settings.ShowHeader
        End Using
        Dim shown = Not BaseForm.ShowHeader
        Dim headers As Boolean()
        RunSta(Sub()
                   Handler.OpenMonitor(Of Sale)()
                   Handler.OpenMonitor(Of Entity)()
                   Dim monitors = Handler.OpenForms.OfType(Of BaseMonitor).ToList
                   ' Only the first monitor's toggle is clicked; the second monitor's header must
                   ' follow it.
                   Member(Of BarCheckItem)(monitors(0), "mnuShowHeader").PerformClick()
                   headers = monitors.Select(Function(m) Member(Of PanelControl)(m, "HeaderPanel").Visible).ToArray
                   CloseAll()
               End Sub)
        ' Both panels must show the new state, and a fresh session must read it back from the
        ' user's settings.
        Assert.Equal({shown, shown}, headers)
        Using s = DataModule.CreateSession()
            Assert.Equal(shown, s.GetCurrentUser.Settings.ShowHeader)
        End Using
    End Sub

    <Fact>
    Public Sub AMonitorUndocksFromTheMainWindowAndDocksBack()
        SignIn("admin")
        RunSta(Sub()
                   Dim main As New frmMain
                   ' Set before the monitor opens, so the monitor starts docked in this window and
                   ' the first click undocks it.
                   Handler.MainWindow = main
                   main.Show()
                   Handler.OpenMonitor(Of Sale)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single
                   Dim dock = Member(Of BarButtonItem)(monitor, "btnDockWindow")
                   dock.PerformClick()
                   ' Gives the move between top-level window and MDI child time to finish before
                   ' the checks.
                   Pump(0.3)
                   Assert.True(monitor.MdiParent Is Nothing AndAlso monitor.TopLevel AndAlso monitor.Visible)
                   ' The caption names the opposite action each time: after undocking it offers
                   ' docking, and after docking back it offers undocking.
                   Assert.Equal("Dock to Main Window", dock.Caption)
                   dock.PerformClick()
                   Pump(0.3)
                   Assert.True(monitor.MdiParent Is main AndAlso main.MdiChildren.Contains(monitor) AndAlso monitor.Visible)
                   Assert.Equal("Undock from Main Window", dock.Caption)
                   CloseAll()
                   main.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ASaleWithAnEditedMobileContractOpenRefusesToCloseAndNamesIt()
        SignIn("admin")
        Dim message As String = Nothing
        Dim stillOpen As Boolean
        RunSta(Sub()
                   Dim sale = DirectCast(Handler.OpenDetailForm(Of Sale)(73), BaseDetailForm)
                   ' Waits up to ten seconds for the record to load, because each later step needs
                   ' the step before it to be loaded.
                   Pump(10, Function() sale.DetailItem IsNot Nothing)
                   Dim tabs = sale.LayoutControlTabGroup
                   ' Switches to the Mobiles page before the test looks up its grid and waits for
                   ' rows.
                   tabs.SelectedTabPage = tabs.TabPages.Cast(Of DevExpress.XtraLayout.LayoutGroup).First(Function(p) p.Text = "Mobiles")
                   Dim grid = FindControl(Of BelnorexGridSaleMobileContract)(sale, "BelnorexGridSaleMobileContract")
                   Pump(10, Function() grid.Collection IsNot Nothing AndAlso grid.Collection.Count > 0)
                   ' Opens the focused contract as a child form of the sale, which
                   ' ChildForms.Single then expects to be the only child.
                   grid.OpenFocusedRow()
                   Dim child = DirectCast(sale.ChildForms.Single, BaseDetailForm)
                   Pump(10, Function() child.DetailItem IsNot Nothing)
                   ' Changing the number leaves the child with unsaved edits, and the sale's close
                   ' must refuse because of them.
                   DirectCast(child.DetailItem, MobileContract).MobileNumber = "0400999999"
                   WhenShown(Of XtraMessageBoxForm)(Sub(m)
                                                        message = m.Message.Text
                                                        m.Close()
                                                    End Sub)
                   sale.Close()
                   Pump(0.5)
                   ' Read before CloseAll, which would close the sale anyway by ignoring changes
                   ' and closing the child first.
                   stillOpen = Not sale.IsDisposed AndAlso sale.Visible
                   CloseAll()
               End Sub)
        Assert.True(stillOpen)
        Assert.StartsWith("There are still items open", message)
        ' The refusal message is expected to list the open item as "* 104".
        Assert.Contains("* 104", message)
    End Sub

    <Fact>
    Public Sub ClosingASaleClosesEachOfItsOpenChildForms()
        SignIn("admin")
        ' Starts at -1, so if the count is never taken the value cannot pass as zero.
        Dim leftOpen As Integer = -1
        RunSta(Sub()
                   Dim sale = DirectCast(Handler.OpenDetailForm(Of Sale)(73), BaseDetailForm)
                   Pump(10, Function() sale.DetailItem IsNot Nothing)
                   ' Both children are objects from the sale's own session and are opened nested
                   ' under the sale.
                   Dim children = {Handler.OpenNestedDetailForm(sale.Session.GetObjectByKey(Of CallPlan)(96), sale), Handler.OpenNestedDetailForm(sale.Session.GetObjectByKey(Of MobileContract)(104), sale)}
                   Pump(10, Function() children.All(Function(c) DirectCast(c, BaseDetailForm).DetailItem IsNot Nothing))
                   sale.Close()
                   Pump(0.5)
                   ' Counts the children still shown half a second after the sale's close.
                   leftOpen = children.Count(Function(c) Not c.IsDisposed AndAlso c.Visible)
                   CloseAll()
               End Sub)
        Assert.Equal(0, leftOpen)
    End Sub

    <Fact>
    Public Sub AMonitorWithARunningTaskRefusesToCloseUntilItEnds()
        SignIn("admin")
        Dim message As String = Nothing
        Dim refused, closedAfter As Boolean
        RunSta(Sub()
                   Handler.OpenMonitor(Of Sale)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single
                   ' A task that stays unfinished until SetResult, standing for work the monitor
                   ' is still running.
                   Dim work As New Threading.Tasks.TaskCompletionSource(Of Boolean)
                   monitor.ChildTasks.Add(work.Task)
                   WhenShown(Of XtraMessageBoxForm)(Sub(m)
                                                        message = m.Message.Text
                                                        m.Close()
                                                    End Sub)
                   ' The first close is refused while the task is pending. The second close, after
                   ' SetResult, goes through and removes the monitor from the handler.
                   monitor.Close()
                   refused = Not monitor.IsDisposed AndAlso monitor.Visible
                   work.SetResult(True)
                   monitor.Close()
                   closedAfter = Not Handler.OpenForms.Contains(monitor)
                   CloseAll()
               End Sub)
        Assert.True(refused)
        Assert.Contains("There are still tasks being processed", message)
        Assert.True(closedAfter)
    End Sub

    <Fact>
    Public Sub J72_TheSplashShowsTheStartsStatusOnItsOwnThreadAndStops()
        Dim ownThread, stopped As Boolean
        Dim status As String = Nothing
        RunSta(Sub()
                   Dim splash As New Splash.SplashManager(Of Splash.frmSplash)
                   splash.Start()
                   ' Runs a function on the splash form's thread and blocks until it returns,
                   ' because EndInvoke waits on the BeginInvoke result.
                   Dim onSplash = Function(f As Func(Of Object)) splash.Form.EndInvoke(splash.Form.BeginInvoke(f))
                   ' True only if the splash form runs on a thread other than this STA thread.
                   ownThread = CInt(onSplash(Function() Threading.Thread.CurrentThread.ManagedThreadId)) <> Threading.Thread.CurrentThread.ManagedThreadId
                   splash.UpdateLabel("Opening the data store")
                   ' The status is read on the splash thread, where the splash form's controls
                   ' live, after the update was requested.
                   status = CStr(onSplash(Function() splash.Form.Status))
                   splash.Stop()
                   ' Stop is expected to clear Form, and the test checks that right away.
                   stopped = splash.Form Is Nothing
               End Sub)
        Assert.True(ownThread)
        Assert.Equal("Opening the data store", status)
        Assert.True(stopped)
    End Sub
End Class
