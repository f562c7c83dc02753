' Specializes a base vendor-service form for one service type: the product lookup lists only
' products of that type, and each new service gets that type, quantity 1, and bindings to the
' editors. Validation fails when no product is chosen.
Imports DevExpress.Data.Filtering
Imports Belnorex.Data.Objects
Imports Belnorex.Extensions
Imports Belnorex.xUtils
Public Class BelnorexGridVendorServiceAddDirect
    Protected Overrides Sub OnAfterShowForm()
        MyBase.OnAfterShowForm()

    End Sub
    Protected Overrides Sub OnBeforeShowForm()
        MyBase.OnBeforeShowForm()
        ' The filter uses the same type that OnNewVendorService assigns, so every listed product
        ' fits the new service.
        luProduct.SetupLookupEditAsync(Of VendorServiceProduct)(VendorServiceProduct.Fields.ServiceType = VendorServiceTypeEnum.DorsaToService.ToOperandValue, False, False, False, False)
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub OnNewVendorService()
        MyBase.OnNewVendorService()
        CurrentService.Quantity = 1
        CurrentService.ServiceType = VendorServiceTypeEnum.DorsaToService
        ' Binding is repeated for each new service so the editors follow the current
        ' CurrentService; the lookup binds by key.
        luProduct.Bind(CurrentService, VendorService.Fields.Product, BindType.Key, Nothing)
        txtSalePrice.Bind(CurrentService, VendorService.Fields.AnnualRetailRevenue, BindType.Normal, Nothing)
        txtServiceNumber.Bind(CurrentService, VendorService.Fields.ServiceNumber, BindType.Normal, Nothing)
    End Sub

    Protected Overrides Function OnValidateService() As Boolean
        If CurrentService.Product Is Nothing Then
            baseErrorProvider.SetError(luProduct, "Select a product")
        End If
        ' Any error already on the provider also makes this return False, not only the product
        ' check.
        Return Not baseErrorProvider.HasErrors
    End Function

End Class
