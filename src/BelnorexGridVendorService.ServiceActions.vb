Imports DevExpress.XtraEditors
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

Partial Class BelnorexGridVendorService

    ''' <summary>Opens the service in its own form, in a nested unit of work of this one.</summary>
    Private Sub DisplayEditForm(vs As VendorService)
        DefaultFormHandler.Handler?.OpenNestedDetailForm(vs, TryCast(ParentForm, BaseForm))
    End Sub

    Private Sub ChangeProduct(vs As VendorService)
        UpdateVendorServiceProduct(vs, VendorServiceCommission.ProductTypeEnum.Service)
    End Sub

    ''' <summary>Sets the sale commission multiplier of one service.</summary>
    Private Sub UpdateVendorMultiplier(vs As VendorService)
        Dim value As Decimal
        Dim result = XtraInputBox.Show("Enter in desired multiplier", "Update Multiplier", vs.SaleCommissionMultiplier.ToString("0.00"))
        If Decimal.TryParse(result, value) Then vs.SaleCommissionMultiplier = value
    End Sub

    ''' <summary>Sets the commission amount of a manual-commission service (its service commission).</summary>
    Private Sub SetManualCommissionAmount(vs As VendorService)
        Dim commission = ServiceCommission(vs, vs.Product, VendorServiceCommission.ProductTypeEnum.Service)
        Dim value As Decimal
        Dim result = XtraInputBox.Show("Enter the commission amount", "Set Commission Amount", commission.Amount.ToString("0.00"))
        If Decimal.TryParse(result, value) Then commission.Amount = value
    End Sub

    ''' <summary>
    ''' Splits a product's commission: a new dealer share of the kind given, edited in a dialog;
    ''' it is kept when the dialog closes with OK and its details are valid.
    ''' </summary>
    Private Sub ShowSaleCommissionForm(vs As VendorService, product As VendorServiceProduct, type As SaleCommissionType)
        Dim productType = If(type = SaleCommissionType.Bonus, VendorServiceCommission.ProductTypeEnum.Bonus,
                             If(type = SaleCommissionType.Installation, VendorServiceCommission.ProductTypeEnum.Installation, VendorServiceCommission.ProductTypeEnum.Service))
        Dim commission = ServiceCommission(vs, product, productType)
        Dim assignment = vs.Sale?.PrimaryDealerAssignment
        Dim share As New SaleCommission(vs.Session) With {.CommissionType = type, .Multiplier = 1, .Quantity = vs.Quantity, .SaleDealerAssignment = assignment, .Dealer = assignment?.Dealer, .VendorServiceCommission = commission}
        Dim editor As New BelnorexSaleCommissionSimpleEdit With {.Dock = DockStyle.Fill, .SaleCommission = share}
        Using f As New XtraForm With {.Text = $"Split Commission - {product?.Title}", .Size = New Size(520, 360), .StartPosition = FormStartPosition.CenterParent}
            Dim ok As New SimpleButton With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            f.Controls.Add(editor)
            f.Controls.Add(ok)
            f.AcceptButton = ok
            If f.ShowDialog(FindForm) <> DialogResult.OK OrElse Not editor.IsValidated Then share.Delete()
        End Using
    End Sub

    ''' <summary>The service's commission for a product of the kind given, made when it has none yet.</summary>
    Private Shared Function ServiceCommission(vs As VendorService, product As VendorServiceProduct, productType As VendorServiceCommission.ProductTypeEnum) As VendorServiceCommission
        Dim commission = vs.Commissions.FirstOrDefault(Function(c) c.ProductType = productType AndAlso c.Product Is product)
        If commission Is Nothing Then
            commission = New VendorServiceCommission(vs.Session) With {.ProductType = productType, .Product = product}
            vs.Commissions.Add(commission)
        End If
        Return commission
    End Function

End Class
