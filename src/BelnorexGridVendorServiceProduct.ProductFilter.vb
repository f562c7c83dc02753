Imports DevExpress.Data.Filtering
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions

Partial Class BelnorexGridVendorServiceProduct

    ''' <summary>
    ''' Filters the product list by what is chosen: the text typed (in code, title, commission
    ''' code or description), the kinds of product the Filter allows, the product type, group and
    ''' attribute values picked, and obsolete products only when asked for.
    ''' </summary>
    Private Sub SetProductFilter()
        ' Each condition below is added to this criteria in turn; when nothing is chosen and
        ' obsolete products are shown, it is still Nothing at the end, so the grid is left
        ' unfiltered.
        Dim c As CriteriaOperator = Nothing
        ' A blank box gives Nothing and an all-space entry trims to an empty string, so neither
        ' adds a text condition.
        Dim text = CStr(txtFilter.EditValue)?.Trim
        If Not String.IsNullOrEmpty(text) Then
            Dim any As CriteriaOperator = Nothing
            For Each field In {VendorServiceProduct.Fields.ProductCode, VendorServiceProduct.Fields.Title, VendorServiceProduct.Fields.CommissionCode, VendorServiceProduct.Fields.Description}
                ' The four Contains tests are Or-ed, so a product matches when the text appears in
                ' any one of these fields.
                any = any.AddWith(New FunctionOperator(FunctionOperatorType.Contains, field, New OperandValue(text)), GroupOperatorType.Or)
            Next
            ' The Or group is added to the criteria as a single operand.
            c = c.AddWith(any)
        End If
        ' Each kind set in fFilter widens the choice: for example, a filter of Aro alone keeps
        ' only products with IsAro True.
        If fFilter <> ProductFilterEnum.None Then
            Dim kinds As CriteriaOperator = Nothing
            ' Mobile is matched by service type, while the other kinds test their own boolean
            ' fields.
            If fFilter.HasFlag(ProductFilterEnum.Mobile) Then kinds = kinds.AddWith(New BinaryOperator(VendorServiceProduct.Fields.ServiceType, New OperandValue(VendorServiceTypeEnum.Mobility), BinaryOperatorType.Equal), GroupOperatorType.Or)
            If fFilter.HasFlag(ProductFilterEnum.Aro) Then kinds = kinds.AddWith(New BinaryOperator(VendorServiceProduct.Fields.IsAro, New OperandValue(True), BinaryOperatorType.Equal), GroupOperatorType.Or)
            If fFilter.HasFlag(ProductFilterEnum.Mro) Then kinds = kinds.AddWith(New BinaryOperator(VendorServiceProduct.Fields.IsMro, New OperandValue(True), BinaryOperatorType.Equal), GroupOperatorType.Or)
            If fFilter.HasFlag(ProductFilterEnum.MobileDevice) Then kinds = kinds.AddWith(New BinaryOperator(VendorServiceProduct.Fields.IsDevice, New OperandValue(True), BinaryOperatorType.Equal), GroupOperatorType.Or)
            If fFilter.HasFlag(ProductFilterEnum.Installation) Then kinds = kinds.AddWith(New BinaryOperator(VendorServiceProduct.Fields.IsInstallation, New OperandValue(True), BinaryOperatorType.Equal), GroupOperatorType.Or)
            c = c.AddWith(kinds)
        End If
        If luProductType.EditValue IsNot Nothing Then c = c.AddWith(New BinaryOperator(VendorServiceProduct.Fields.ServiceType, New OperandValue(luProductType.EditValue), BinaryOperatorType.Equal))
        ' An unselected or empty group adds no condition.
        If Not String.IsNullOrEmpty(CStr(luGroup.EditValue)) Then c = c.AddWith(New BinaryOperator(VendorServiceProduct.Fields.Group, New OperandValue(luGroup.EditValue), BinaryOperatorType.Equal))
        Dim dataFields = {VendorServiceProduct.Fields.Data1, VendorServiceProduct.Fields.Data2, VendorServiceProduct.Fields.Data3, VendorServiceProduct.Fields.Data4, VendorServiceProduct.Fields.Data5}
        Dim dataEdits = {luData1, luData2, luData3, luData4, luData5}
        ' dataFields and dataEdits pair by index, so luData1 filters Data1, and so on; both arrays
        ' must stay in the same order.
        For i = 0 To dataFields.Length - 1
            Dim values = GetCheckedValues(dataEdits(i))
            ' A field is restricted to its ticked values only when at least one is ticked.
            If values.Length > 0 Then c = c.AddWith(New InOperator(dataFields(i), values))
        Next
        If Not chkObsolete.Checked Then c = c.AddWith(New BinaryOperator(VendorServiceProduct.Fields.IsObsolete, New OperandValue(False), BinaryOperatorType.Equal))
        ' The whole filter is replaced, so each call rebuilds it from the current state of the
        ' controls.
        gvProduct.ActiveFilterCriteria = c
    End Sub

End Class
