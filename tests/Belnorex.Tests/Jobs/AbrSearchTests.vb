Imports Belnorex.xUi
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Layout

Namespace Jobs

    ''' <summary>J16: the business register look-up, opened with four fields as the main window's "ABR Lookup" opens it.</summary>
    Public Class AbrSearchTests
        Inherits JobTestBase

        ''' <summary>
        ''' Four plain editors are handed to the search window. The third supplies the name searched
        ''' for, and all four receive the chosen business.
        ''' </summary>
        Private ReadOnly Edits As TextEdit() = Enumerable.Range(0, 4).Select(Function(i) New TextEdit).ToArray

        Private Function OpenSearch(tradingName As String) As frmABRSearch
            Edits(2).EditValue = tradingName
            Dim f As New frmABRSearch(Edits(0), Edits(1), Edits(2), Edits(3))
            f.Show()
            Return f
        End Function

        <Fact>
        Public Sub ANameSearchListsTheBusinessAndSelectFillsTheFourFields()
            RunUi(Sub()
                       Dim f = OpenSearch("harbour")
                       Dim grid = FindControl(Of GridControl)(f, "grdABR")
                       Dim view = DirectCast(grid.MainView, GridView)
                       Assert.Equal(1, view.RowCount)
                       ' Expands the first result row so its detail card view exists;
                       ' GetDetailView(0, 0) then returns that card view.
                       view.BelnorexMasterRow(0)
                       Dim card = DirectCast(view.GetDetailView(0, 0), LayoutView)
                       Assert.Equal("51824753556", card.GetRowCellDisplayText(0, card.Columns("colExtABN")))
                       ' The card view is focused so that the select button acts on the card's
                       ' row.
                       grid.FocusedView = card
                       Dim selectButton = DirectCast(card.Columns("colExtSelect").ColumnEdit, Repository.RepositoryItemButtonEdit)
                       ' RaiseButtonClick is non-public, so reflection fires the first button's
                       ' click as a press would.
                       selectButton.GetType.GetMethod("RaiseButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                           .Invoke(selectButton, {New ButtonPressedEventArgs(selectButton.Buttons(0))})
                       Assert.Equal(DialogResult.OK, f.DialogResult)
                       Assert.Equal("51824753556", Edits(0).EditValue)
                       ' The second field gets the first field's number without its first two
                       ' digits.
                       Assert.Equal("824753556", Edits(1).EditValue)
                       Assert.Equal("Harbour Freight Co", Edits(2).EditValue)
                       Assert.Equal("Harbour Freight Pty Ltd", Edits(3).EditValue)
                       f.Dispose()
                   End Sub)
        End Sub

        <Fact>
        Public Sub ANameTheRegisterDoesNotHoldListsNothingAndLeavesTheFields()
            RunUi(Sub()
                       Dim f = OpenSearch("No Such Business")
                       Assert.Equal(0, DirectCast(FindControl(Of GridControl)(f, "grdABR").MainView, GridView).RowCount)
                       ' With no result the fields keep their values; the first was never set and
                       ' stays Nothing.
                       Assert.Null(Edits(0).EditValue)
                       f.Dispose()
                   End Sub)
        End Sub

    End Class

End Namespace
