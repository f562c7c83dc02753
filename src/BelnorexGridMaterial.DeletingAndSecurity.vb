Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports Belnorex.Data.Objects
Imports Belnorex.Security

Partial Class BelnorexGridMaterial

    Private Sub DeleteMaterialRow_ItemClick(sender As Object, e As EventArgs)
        ' The menu item is offered on read-only grids too, so deletion is blocked here.
        If IsReadOnly Then Exit Sub
        Dim item = TryCast(sender, DXMenuItem)
        If item IsNot Nothing AndAlso item.Tag IsNot Nothing AndAlso IsNumeric(item.Tag) Then
            If XtraMessageBox.Show("Are you sure you wish to delete?", "Delete Item", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                CType(grdvMaterial.GetRow(CInt(item.Tag)), BaseObject).Delete(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Costs and gross profit show only to users who may view costs; markup and sell prices can be
    ''' changed only by users who may modify prices, and never while the grid is read-only.
    ''' </summary>
    Protected Overrides Sub UpdateSecuredUI()
        MyBase.UpdateSecuredUI()
        Security = SecuritySystem.Structure.Material
        If Not Security.ViewCost.Allowed Then
            For Each col In {colUnitCost, colInventoryUnitCost, colTotalCostPrice, colTotalGrossProfit}
                col.Visible = False
                col.OptionsColumn.ShowInCustomizationForm = False
            Next
        End If
        Dim canPrice = Not IsReadOnly AndAlso Security.ModifyPrice.Allowed
        colMarkup.OptionsColumn.AllowEdit = canPrice
        colUnitSellPrice.OptionsColumn.AllowEdit = canPrice
        miMarkup.Enabled = canPrice
        miSalePrice.Enabled = canPrice
    End Sub

End Class
