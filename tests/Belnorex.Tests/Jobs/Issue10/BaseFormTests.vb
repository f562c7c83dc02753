Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors

''' <summary>J01: the program's windows (access, header, docking, refused close) opened through its form handler; J72: the start's splash.</summary>
Public Class BaseFormTests
    Inherits DataTestBase

    Private ReadOnly Handler As New FormHandler

    Private Sub SignIn(user As String)
        DataModule.SignIn(user)
        CommunicationModule.Connect(DataModule.CurrentUserId, user, user)
        DefaultFormHandler.RegisterHandler(Handler)
    End Sub

    Private Shared Function Member(Of T)(owner As BaseMonitor, name As String) As T
        Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Return DirectCast(GetType(BaseMonitor).GetProperty(name, flags).GetValue(owner), T)
    End Function

    Private Shared Sub Pump(seconds As Double, Optional until As Func(Of Boolean) = Nothing)
        Dim stopAt = Date.Now.AddSeconds(seconds)
        Do Until Date.Now > stopAt OrElse (until IsNot Nothing AndAlso until())
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Sub CloseAll()
        For Each f In Handler.OpenForms.ToList
            If TypeOf f Is IDetailForm Then DirectCast(f, IDetailForm).IgnoreChangesOnClose = True
            f.Close()
            f.Dispose()
        Next
        CommunicationModule.CurrentBmsClient.Disconnect()
    End Sub

    <Fact>
    Public Sub AUserWithoutAccessIsToldNoAccessAndTheMonitorCloses()
        SignIn("tom")
        Dim title As String = Nothing
        Dim shown As Boolean
        RunSta(Sub()
                   WhenShown(Of DevExpress.XtraEditors.XtraMessageBoxForm)(Sub(f)
                                          title = f.Text
                                          f.Close()
                                      End Sub)
                   Handler.OpenMonitor(Of Sale)()
                   Application.DoEvents()
                   shown = Handler.OpenForms.OfType(Of BaseMonitor).Any(Function(m) m.Visible AndAlso Not m.IsDisposed)
               End Sub)
        CommunicationModule.CurrentBmsClient.Disconnect()
        Assert.Equal("No Access", title)
        Assert.False(shown)
    End Sub

    <Fact>
    Public Sub TheHeaderToggleIsSavedToTheUsersSettingsAndAppliesToTheOpenMonitors()
        SignIn("admin")
        Using s = DataModule.CreateSession()
            BaseForm.ShowHeader = s.GetCurrentUser.Settings.ShowHeader
        End Using
        Dim shown = Not BaseForm.ShowHeader
        Dim headers As Boolean()
        RunSta(Sub()
                   Handler.OpenMonitor(Of Sale)()
                   Handler.OpenMonitor(Of Entity)()
                   Dim monitors = Handler.OpenForms.OfType(Of BaseMonitor).ToList
                   Member(Of BarCheckItem)(monitors(0), "mnuShowHeader").PerformClick()
                   headers = monitors.Select(Function(m) Member(Of PanelControl)(m, "HeaderPanel").Visible).ToArray
                   CloseAll()
               End Sub)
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
                   Handler.MainWindow = main
                   main.Show()
                   Handler.OpenMonitor(Of Sale)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single
                   Dim dock = Member(Of BarButtonItem)(monitor, "btnDockWindow")
                   dock.PerformClick()
                   Pump(0.3)
                   Assert.True(monitor.MdiParent Is Nothing AndAlso monitor.TopLevel AndAlso monitor.Visible)
                   Assert.Equal("Dock to Main Window", dock.Caption)
                   dock.PerformClick()
                   Pump(0.3)
                   Assert.True(monitor.MdiParent Is main AndAlso main.MdiChildren.Contains(monitor) AndAlso monitor.Visible)
                   Assert.Equal("Undock from Main Window", dock.Caption)
                   CloseAll()
                   main.Close()
               End Sub)
    End Sub
End Class
