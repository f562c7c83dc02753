Imports DevExpress.XtraGrid.Columns
Imports Belnorex.xUtils

Namespace xUi
    Partial Class BelnorexGridVendorServiceAddSearch

        ''' <summary>Lists the products of the service type matching the search boxes (all of them when the boxes are empty).</summary>
        Private Async Function LoadProductsDataAsync() As Task
            Dim criteria = ProductCriteria(ServiceType, Nothing, CStr(txtTitle.EditValue), CStr(txtCommissionCode.EditValue), CStr(txtBaseComm.EditValue), False)
            viewProducts = Await VendorServiceProductQuery.LoadProductsAsync(fSession.This, criteria, SearchLookUpEdit1View.Columns.Cast(Of GridColumn).Select(Function(c) c.FieldName))
            Await xAPI.Bind(sluProduct, viewProducts)
            sluProduct.Enabled = True
        End Function

    End Class
End Namespace
