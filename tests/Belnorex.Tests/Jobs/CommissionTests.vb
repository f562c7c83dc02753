Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

''' <summary>A service added to a sale gets one vendor commission with its dealer share.</summary>
Public Class CommissionTests
    Inherits JobTestBase

    <Fact>
    Public Sub J26_AFixedServiceSavedThroughItsPanelHasOneCommissionAndOneDealerShare()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   Dim grid = ShowServices(f)
                   ' Opens the generic vendor service panel from the grid's BarButtonItem6.
                   Dim panel = OpenAddPanel(Of BelnorexGridVendorServiceAddGeneric)(grid, "BarButtonItem6")
                   Dim family = Member(Of LookUpEdit)(panel, "luFamily")
                   Dim product = Member(Of SearchLookUpEdit)(panel, "sluProduct")
                   ' Waits until the family lookup holds exactly one row before any value is set
                   ' in it.
                   WaitFor(Function() Rows(family) = 1)
                   family.EditValue = 77
                   ' The popup is opened and closed after the family is set, and only then does
                   ' the product lookup get its one row.
                   family.ShowPopup()
                   family.ClosePopup()
                   WaitFor(Function() Rows(product) = 1)
                   product.EditValue = 79
                   Member(Of SimpleButton)(panel, "basebtnSaveAndClose").PerformClick()
                   Assert.True(f.Save())
                   ' Service 84 was already on the sale, so the single other entry is the added
                   ' one. Single fails unless exactly one such entry exists.
                   Dim added = grid.VendorServiceCollection.Single(Function(v) v.ID <> 84)
                   ' The nested Single calls require exactly one commission, and exactly one sale
                   ' commission inside it.
                   Assert.Single(Assert.Single(added.Commissions).SaleCommissions)
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J25_AServiceAddedAsAnyProductGetsItsDealerShare()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   Dim grid = ShowServices(f)
                   ' Calls the grid's add-product handler directly with product 79 and quantity 1,
                   ' without going through the panel's editors.
                   grid.gridProduct_AddProduct(grid, New AddProductEventArgs(79, 1))
                   Dim added = grid.VendorServiceCollection.Single(Function(v) v.ID <> 84)
                   Assert.Single(Assert.Single(added.Commissions).SaleCommissions)
                   CloseAll()
               End Sub)
    End Sub
End Class
