Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>A monitor's Main > Close.</summary>
Public Class MonitorCloseTests
    Inherits JobTestBase

    <Fact>
    Public Sub J03_MainCloseClosesTheMonitor()
        RunSta(Sub()
                   Handler.OpenMonitor(Of Entity)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single()
                   ' The Close button is used only once the grid is enabled, after the monitor has
                   ' loaded its list; the wait on IsDisposed below proves the click disposed the
                   ' form.
                   WaitFor(Function() monitor.GridControl.Enabled)
                   Member(Of DevExpress.XtraBars.BarItem)(monitor, "CloseButton").PerformClick()
                   WaitFor(Function() monitor.IsDisposed)
                   CloseAll()
               End Sub)
    End Sub
End Class
