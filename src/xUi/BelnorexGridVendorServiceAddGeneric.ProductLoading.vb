Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.XtraGrid.Columns
Imports Belnorex.Data.Objects
Imports Belnorex.xUtils

Namespace xUi
    Partial Class BelnorexGridVendorServiceAddGeneric

        ''' <summary>Lists the product families of the service type in the family lookup.</summary>
        Private Async Function LoadFamiliesAsync() As Task
            Dim view As New XPView(fSession.This, GetType(VendorServiceProductDescriptor)) With {
                .Criteria = New BinaryOperator(VendorServiceProductDescriptor.Fields.ServiceType, New OperandValue(ServiceType), BinaryOperatorType.Equal)}
            For Each propertyName In {"ID", "Description", "UiConfig", "Data1Title", "Data2Title", "Data3Title", "Data4Title", "Data5Title"}
                view.AddProperty(propertyName)
            Next
            view.Sorting.Add(New SortProperty("Description", DevExpress.Xpo.DB.SortingDirection.Ascending))
            Await Task.Run(Sub() view.Count.ToString())
            viewFamilies = view
            Await xAPI.Bind(luFamily, view)
        End Function

        ''' <summary>
        ''' Lists the products to choose from: on the Select tab those of the chosen family, on the
        ''' Search tab those matching the search boxes; obsolete ones only when asked.
        ''' </summary>
        Private Async Function LoadProductsDataAsync() As Task
            Dim onSelect = tgMain.SelectedTabPage Is tabSelect
            Dim criteria = ProductCriteria(ServiceType, If(onSelect, luFamily.EditValue, Nothing),
                                           If(onSelect, Nothing, CStr(txtTitle.EditValue)), If(onSelect, Nothing, CStr(txtCommissionCode.EditValue)), If(onSelect, Nothing, CStr(txtBaseComm.EditValue)), chkObsolete.Checked)
            viewProducts = Await VendorServiceProductQuery.LoadProductsAsync(fSession.This, criteria, SearchLookUpEdit1View.Columns.Cast(Of GridColumn).Select(Function(c) c.FieldName))
            Await xAPI.Bind(sluProduct, viewProducts)
            FilterProducts()
        End Function

    End Class
End Namespace
