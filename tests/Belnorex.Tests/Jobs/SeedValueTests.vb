Imports DevExpress.Xpo
Imports DevExpress.XtraEditors
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>J31, J26: the seed's commission split and direct products as sale 73's Services page shows them.</summary>
Public Class SeedValueTests
    Inherits JobTestBase

    ''' <summary>
    ''' A 50 ms timer watches for a visible commission editor. ShowSaleCommissionForm does not
    ''' return until that editor's form is closed. The tick reads the dealer percent and closes the
    ''' form with Cancel. A seed split counted as a whole deal shows as 100.0. The Direct panel must
    ''' then list only the two products of its single family.
    ''' </summary>
    <Fact>
    Public Sub TheSplitShowsAsAWholeDealAndTheDirectPanelListsTheDirectFamilysProducts()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   Dim grid = ShowServices(f)
                   Dim vs = grid.VendorServiceCollection.Single
                   Dim percent As String = Nothing
                   Dim timer As New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
                   AddHandler timer.Tick, Sub()
                                              Dim edit = Descendants(Of BelnorexSaleCommissionSimpleEdit).FirstOrDefault(Function(x) x.Visible)
                                              If edit Is Nothing Then Return
                                              ' The timer is disposed on the first hit, so later
                                              ' ticks cannot read or close anything again.
                                              timer.Dispose()
                                              percent = Member(Of TextEdit)(edit, "txtDealerPercent").Text
                                              edit.FindForm.DialogResult = DialogResult.Cancel
                                          End Sub
                   Invoke(grid, "ShowSaleCommissionForm", vs, vs.Product, SaleCommissionType.Standard)
                   Assert.StartsWith("100.0", percent)

                   Dim panel = OpenAddPanel(Of BelnorexGridVendorServiceAddGeneric)(grid, "btnAddDirect")
                   WaitFor(Function() Member(panel, "viewFamilies") IsNot Nothing)
                   ' Single requires the seed to offer exactly one family.
                   Dim family = Member(Of XPView)(panel, "viewFamilies").Cast(Of ViewRecord).Single
                   Member(Of BaseEdit)(panel, "luFamily").EditValue = family("ID")
                   ' LoadProductsAsync returns a Task, and the product list is read only after it
                   ' completes.
                   Dim load = DirectCast(Invoke(panel, "LoadProductsAsync"), Task)
                   WaitFor(Function() load.IsCompleted)
                   Dim titles = Member(Of XPView)(panel, "viewProducts").Cast(Of ViewRecord).Select(Function(r) CStr(r("Title")))
                   ' The titles are sorted before comparing, so the order the view returns them in
                   ' does not matter.
                   Assert.Equal({"Direct installation", "Direct support, 12 months"}, titles.OrderBy(Function(t) t))
                   CloseAll()
               End Sub)
    End Sub
End Class
