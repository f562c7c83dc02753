Imports DevExpress.Data.Filtering
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions

Partial Class BelnorexGridVendorServiceProduct2

    ''' <summary>
    ''' Filters the product list by what is chosen: the text typed (in code, title, commission
    ''' code or description), the product type and group picked, the attribute values ticked,
    ''' mobile products only when shown, and obsolete products only when asked for.
    ''' </summary>
    Private Sub SetProductFilter()
        ' Conditions are added to this criteria in turn; with nothing chosen and both boxes
        ' ticked, it stays Nothing and the grid shows every product.
        Dim c As CriteriaOperator = Nothing
        Dim text = CStr(txtFilter.EditValue)?.Trim
        If Not String.IsNullOrEmpty(text) Then
            Dim any As CriteriaOperator = Nothing
            For Each field In {VendorServiceProduct.Fields.ProductCode, VendorServiceProduct.Fields.Title, VendorServiceProduct.Fields.CommissionCode, VendorServiceProduct.Fields.Description}
                any = any.AddWith(New FunctionOperator(FunctionOperatorType.Contains, field, New OperandValue(text)), GroupOperatorType.Or)
            Next
            c = c.AddWith(any)
        End If
        If luProductType.EditValue IsNot Nothing Then c = c.AddWith(New BinaryOperator(VendorServiceProduct.Fields.ServiceType, New OperandValue(luProductType.EditValue), BinaryOperatorType.Equal))
        ' TryCast leaves group Nothing when no item is selected or the item is not a descriptor,
        ' and then no group condition is added.
        Dim group = TryCast(listGroup.SelectedItem, VendorServiceProductDescriptor)
        ' The product's descriptor is matched by its ID, not compared as an object.
        If group IsNot Nothing Then c = c.AddWith(New BinaryOperator(New OperandProperty("Descriptor.ID"), New OperandValue(group.ID), BinaryOperatorType.Equal))
        Dim dataFields = {VendorServiceProduct.Fields.Data1, VendorServiceProduct.Fields.Data2, VendorServiceProduct.Fields.Data3, VendorServiceProduct.Fields.Data4, VendorServiceProduct.Fields.Data5}
        ' dataFields and dataLists pair by index, so checkData1 filters Data1; keep both arrays in
        ' the same order.
        Dim dataLists = {checkData1, checkData2, checkData3, checkData4, checkData5}
        For i = 0 To dataFields.Length - 1
            Dim values = GetCheckedValues(dataLists(i))
            If values.Length > 0 Then c = c.AddWith(New InOperator(dataFields(i), values))
        Next
        ' Unless mobiles are shown, products whose service type is Mobility are left out.
        If Not chkShowMobiles.Checked Then c = c.AddWith(New BinaryOperator(VendorServiceProduct.Fields.ServiceType, New OperandValue(VendorServiceTypeEnum.Mobility), BinaryOperatorType.NotEqual))
        If Not chkObsolete.Checked Then c = c.AddWith(New BinaryOperator(VendorServiceProduct.Fields.IsObsolete, New OperandValue(False), BinaryOperatorType.Equal))
        ' The grid's filter is replaced as a whole on each call.
        gvSimple.ActiveFilterCriteria = c
    End Sub

End Class
