Imports DevExpress.XtraBars
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

Namespace Jobs

    ''' <summary>J60: saved views in the Sales monitor's View menu.</summary>
    Public Class SavedViewTests
        Inherits JobTestBase

        ''' <summary>Opens the Sales monitor (the views manager on this test's data) and returns its view helper once the view menu lists the title.</summary>
        Private Function OpenSales(title As String) As GridCustomisationHelper
            ' The private static fCurrent is cleared by reflection. Without this, a manager kept
            ' from an earlier test would be reused, and its views would not come from this test's
            ' database.
            GetType(UICustomisationManager).GetField("fCurrent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
            Handler.OpenMonitor(Of Sale)()
            ' Single throws unless exactly one monitor is open.
            Dim helper = Member(Of GridCustomisationHelper)(Handler.OpenForms.OfType(Of BaseMonitor).Single, "GridCustomisation")
            WaitFor(Function() ViewButton(helper, title) IsNot Nothing)
            Return helper
        End Function

        ''' <summary>The view's entry in the View menu (the user's own, or under "Shared by" its owner), not its Save View As entry.</summary>
        Private Shared Function ViewButton(helper As GridCustomisationHelper, title As String) As BarItem
            ' The top-level entries of the View menu are gathered first.
            Dim items = Member(Of BarSubItem)(helper, "fViewMenuButton").ItemLinks.Cast(Of BarItemLink).Select(Function(l) l.Item).ToList
            ' Entries of each sub-menu, except Save View As, are appended. The ToList snapshot is
            ' needed, because AddRange would otherwise change items while it is still being
            ' enumerated.
            items.AddRange(items.OfType(Of BarSubItem).Where(Function(m) m IsNot Member(helper, "fSaveViewMenuButton")).SelectMany(Function(m) m.ItemLinks.Cast(Of BarItemLink).Select(Function(l) l.Item)).ToList)
            ' Requiring an Integer Tag skips entries that only share the caption, such as a
            ' sub-menu.
            Return items.FirstOrDefault(Function(i) i.Caption = title AndAlso TypeOf i.Tag Is Integer)
        End Function

        ''' <summary>
        ''' A view with a key and title but no layout is committed first. Choosing it must show one
        ''' message containing "no longer compatible". The grid must be enabled again with both seed
        ''' sales, and no customisation may remain current.
        ''' </summary>
        <Fact>
        Public Sub AViewWithoutLayoutIsNotCompatibleAndTheListLoads()
            Using s = DataModule.CreateSession()
                Dim v As New UICustomisation(s) With {.Key = "frmSaleMonitorgrdvMain", .Title = "No layout", .Owner = s.GetCurrentUser()}
                s.CommitChanges()
            End Using
            Dim seen As New List(Of String)
            RunUi(Sub()
                      Dim helper = OpenSales("No layout")
                      Answer(DialogResult.OK, seen)
                      ViewButton(helper, "No layout").PerformClick()
                      ' The grid check waits for both seed sales, so the list must reload after
                      ' the refusal.
                      WaitFor(Function() seen.Count = 1 AndAlso helper.GridControl.Enabled AndAlso helper.GridView.RowCount = 2)
                      Assert.Null(helper.CurrentUICustomisation)
                      CloseAll()
                  End Sub)
            Assert.Contains("no longer compatible", seen.Single())
        End Sub

        ''' <summary>
        ''' Seed view 129, "Sales by date", must apply without any message. The applied view must
        ''' sort SaleDate ascending, and the grid must show both seed sales.
        ''' </summary>
        <Fact>
        Public Sub TheSeedViewIsListedForTheSalesMonitorAndApplies()
            Dim seen As New List(Of String)
            RunUi(Sub()
                      Dim helper = OpenSales("Sales by date")
                      Answer(DialogResult.OK, seen)
                      ViewButton(helper, "Sales by date").PerformClick()
                      WaitFor(Function() helper.CurrentUICustomisation IsNot Nothing AndAlso helper.GridControl.Enabled AndAlso helper.GridView.RowCount = 2)
                      Assert.Equal(129, helper.CurrentUICustomisation.ID)
                      Assert.Equal(DevExpress.Data.ColumnSortOrder.Ascending, helper.GridView.Columns.ColumnByFieldName("SaleDate").SortOrder)
                      CloseAll()
                  End Sub)
            Assert.Empty(seen)
        End Sub

    End Class

End Namespace
