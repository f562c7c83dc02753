Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>Issue 20 items 1-4: clicks, keys and view changes in the program's grids as a user makes them.</summary>
Public Class GridInputTests
    Inherits JobTestBase

    Private Shared Function InnerGrid(grid As Control) As DataGridView
        Return AllControls(grid).OfType(Of DataGridView).First()
    End Function

    <Fact>
    Public Sub J59_TheDefaultViewComesBackAfterTheListWasScrolledSideways()
        RunSta(Sub()
                   Handler.OpenMonitor(Of Sale)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single()
                   WaitFor(Function() monitor.GridControl.Enabled AndAlso monitor.GridView.RowCount = 2)
                   monitor.Width = 600
                   Dim dgv = InnerGrid(monitor.GridControl)
                   Invoke(dgv, "OnHScrollBarScroll", dgv, New ScrollEventArgs(ScrollEventType.ThumbPosition, 400))
                   Application.DoEvents()
                   Member(Of DevExpress.XtraBars.BarItem)(Member(monitor, "GridCustomisation"), "fDefaultViewButton").PerformClick()
                   dgv.Refresh()
                   WaitFor(Function() monitor.GridControl.Enabled AndAlso monitor.GridView.RowCount = 2)
                   Assert.Equal(73, monitor.GridView.GetRowCellValue(0, "ID"))
                   CloseAll()
               End Sub)
    End Sub

End Class
