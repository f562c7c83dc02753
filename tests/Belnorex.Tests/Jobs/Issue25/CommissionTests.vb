Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

''' <summary>Issue 25 items 1 and 2: a service added to a sale gets one vendor commission with its dealer share.</summary>
Public Class CommissionTests
    Inherits JobTestBase

    Private Shared Function Rows(edit As LookUpEditBase) As Integer
        Return If(TryCast(edit.Properties.DataSource, IList)?.Count, -1)
    End Function

    <Fact>
    Public Sub J26_AFixedServiceSavedThroughItsPanelHasOneCommissionAndOneDealerShare()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   ShowPage(f, "Services")
                   Dim grid = FindControl(Of BelnorexGridVendorService)(f, "BelnorexGridVendorService")
                   Member(Of DevExpress.XtraBars.BarItem)(grid, "BarButtonItem6").PerformClick()
                   Dim panel = Application.OpenForms.OfType(Of BaseForm).SelectMany(Function(x) x.Controls.OfType(Of BelnorexGridVendorServiceAddGeneric)).Single()
                   Dim family = Member(Of LookUpEdit)(panel, "luFamily")
                   Dim product = Member(Of SearchLookUpEdit)(panel, "sluProduct")
                   WaitFor(Function() Rows(family) = 1)
                   family.EditValue = 77
                   family.ShowPopup()
                   family.ClosePopup()
                   WaitFor(Function() Rows(product) = 1)
                   product.EditValue = 79
                   Member(Of SimpleButton)(panel, "basebtnSaveAndClose").PerformClick()
                   Assert.True(f.Save())
                   Dim added = grid.VendorServiceCollection.Single(Function(v) v.ID <> 84)
                   Assert.Single(Assert.Single(added.Commissions).SaleCommissions)
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J25_AServiceAddedAsAnyProductGetsItsDealerShare()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   ShowPage(f, "Services")
                   Dim grid = FindControl(Of BelnorexGridVendorService)(f, "BelnorexGridVendorService")
                   grid.gridProduct_AddProduct(grid, New AddProductEventArgs(79, 1))
                   Dim added = grid.VendorServiceCollection.Single(Function(v) v.ID <> 84)
                   Assert.Single(Assert.Single(added.Commissions).SaleCommissions)
                   CloseAll()
               End Sub)
    End Sub
End Class
