Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>J59: aggregate and join columns added to the Sales monitor fill from the monitor's query.</summary>
Public Class AggregateColumnTests
    Inherits JobTestBase

    <Fact>
    Public Sub AnAggregateColumnCountsTheSalesNotesBesideAJoinColumn()
        RunSta(Sub()
                   Handler.OpenMonitor(Of Sale)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single
                   ' Waits for the first load before any columns are added.
                   WaitFor(Function() monitor.GridView.RowCount > 0)
                   ' GridCustomisation is a non-public member, reached through Member.
                   Dim customisation = Member(Of GridCustomisationHelper)(monitor, "GridCustomisation")
                   ' Counts the sale's Notes collection for each row.
                   Dim noteCount = customisation.AddColumnAggregate("Note Count", New OperandProperty("Notes"), Nothing, Aggregate.Count)
                   ' Counts Note rows whose LinkID equals the ID of the monitor's own row, which ^
                   ' refers to.
                   Dim join = customisation.AddColumnJoin("Linked Notes", "Note", "[LinkID] = ^.[ID]", Aggregate.Count, Nothing)
                   ' Keeps the current data source so the wait below can tell when LoadData has
                   ' put a new one in place.
                   Dim before = monitor.GridControl.DataSource
                   monitor.LoadData()
                   WaitFor(Function() monitor.GridControl.DataSource IsNot Nothing AndAlso monitor.GridControl.DataSource IsNot before)
                   ' Sale 73 must be in one of the first two rows; Single fails if it is in
                   ' neither.
                   Dim row = Enumerable.Range(0, 2).Single(Function(i) CInt(DirectCast(monitor.GridView.GetRow(i), ViewRecord)("ID")) = 73)
                   Assert.Equal(2, monitor.GridView.GetRowCellValue(row, noteCount))
                   ' Both the aggregate column and the join column come to 2 for sale 73.
                   Assert.Equal(2, monitor.GridView.GetRowCellValue(row, join))
                   CloseAll()
               End Sub)
    End Sub
End Class
