Imports Belnorex.Data
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

Namespace Jobs

    ''' <summary>J23: the dealer picker.</summary>
    Public Class SelectDealerTests
        Inherits JobTestBase

        ''' <summary>
        ''' "north comm" matches one dealer, 19. SearchId must return True with that id, and the
        ''' selection dialog must never appear.
        ''' </summary>
        <Fact>
        Public Sub SearchIdReturnsTheOnlyMatchingDealerWithoutAsking()
            RunUi(Sub()
                       Dim id As Integer
                       Using s = DataModule.CreateSession()
                           Assert.True(frmSelectDealer.SearchId(s, id, "north comm"))
                       End Using
                       Assert.Equal(19, id)
                       Assert.Empty(Application.OpenForms.OfType(Of frmSelectDealer))
                   End Sub)
        End Sub

        ''' <summary>
        ''' An empty search shows the dialog. Its handler searches "head office", waits for the
        ''' single row and sends Enter through the grid's protected OnKeyDown. Search must return
        ''' True with dealer 18, the focused row.
        ''' </summary>
        <Fact>
        Public Sub TheDialogSearchesAndEnterPicksTheFocusedDealer()
            RunUi(Sub()
                       Dim id As Integer
                       WhenShown(Of frmSelectDealer)(Sub(f)
                                                         FindControl(Of TextEdit)(f, "txtTradingNameToSearch").EditValue = "head office"
                                                         FindControl(Of SimpleButton)(f, "btnSearch").PerformClick()
                                                         Dim grid = FindControl(Of GridControl)(f, "grdDealer")
                                                         WaitFor(Function() DirectCast(grid.MainView, GridView).RowCount = 1)
                                                         grid.GetType.GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New KeyEventArgs(Keys.Enter)})
                                                     End Sub)
                       Using s = DataModule.CreateSession()
                           Assert.True(frmSelectDealer.Search(s, id, ""))
                       End Using
                       Assert.Equal(18, id)
                   End Sub)
        End Sub

    End Class

End Namespace
