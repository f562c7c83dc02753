Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

''' <summary>The Mobile Service add panel.</summary>
Public Class MobilityAddTests
    Inherits JobTestBase

    <Fact>
    Public Sub J26_AMobileServiceIsAddedWithAPlanOfTheChosenFamilyAndADevice()
        ' The body runs inside RunSta, and the CloseAll at its end closes the forms the test
        ' opened before the next test starts.
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   Dim grid = ShowServices(f)
                   Dim panel = OpenAddPanel(Of BelnorexGridVendorServiceAddMobility)(grid, "BarButtonItem8")
                   Dim family = Member(Of LookUpEdit)(panel, "luPlanFamily")
                   Dim plan = Member(Of SearchLookUpEdit)(panel, "sluPlan")
                   Dim device = Member(Of SearchLookUpEdit)(panel, "sluDevice")
                   ' Both lookups and the panel's data load in the background, so the test polls
                   ' until the family and device lists each hold one row and luMRO and luARO hold
                   ' none, and only then does it touch any editor.
                   WaitFor(Function() Rows(family) = 1 AndAlso Rows(device) = 1 AndAlso Rows(Member(Of LookUpEdit)(panel, "luMRO")) = 0 AndAlso Rows(Member(Of LookUpEdit)(panel, "luARO")) = 0)
                   ' The user opens the Plan and Mobile Device groups with their header buttons.
                   For Each group In {"lcgPlan", "lcgMobileDevice"}
                       Dim g = Member(Of DevExpress.XtraLayout.LayoutControlGroup)(panel, group)
                       ' Each group is opened by invoking LayoutControl1's PressHeaderButton with
                       ' the group's first custom header button, the same path a click takes, so
                       ' the editors inside the groups are shown before they are filled.
                       Invoke(Member(panel, "LayoutControl1"), "PressHeaderButton", g, g.CustomHeaderButtons(0))
                   Next
                   ' Setting the family and then opening and closing its popup commits the choice,
                   ' and the plan list fills from it, so the wait below holds until the plan list
                   ' shows its one row.
                   family.EditValue = 78
                   family.ShowPopup()
                   family.ClosePopup()
                   WaitFor(Function() Rows(plan) = 1)
                   plan.EditValue = 80
                   device.EditValue = 81
                   Member(Of BaseEdit)(panel, "txtSerial").EditValue = "RZ8W9999"
                   Member(Of BaseEdit)(panel, "txtServiceNumber").EditValue = "0400999888"
                   Member(Of SimpleButton)(panel, "basebtnSaveAndClose").PerformClick()
                   ' Single fails if no service or more than one service carries the typed number,
                   ' so this line also checks that Save and Close added exactly one service.
                   Dim added = grid.VendorServiceCollection.Single(Function(v) v.ServiceNumber = "0400999888")
                   Assert.Equal(80, added.Product.ID)
                   Assert.Equal(81, added.DeviceProduct.ID)
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J26_TheFamilyListClosedWithNoFamilyChosenLeavesThePlanEmpty()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   Dim panel = OpenAddPanel(Of BelnorexGridVendorServiceAddMobility)(ShowServices(f), "BarButtonItem8")
                   Dim family = Member(Of LookUpEdit)(panel, "luPlanFamily")
                   WaitFor(Function() Rows(family) = 1)
                   ' Here the popup opens and closes with no family chosen, so the family stays
                   ' null and no plan may be filled from it.
                   family.ShowPopup()
                   family.ClosePopup()
                   Assert.Null(family.EditValue)
                   Assert.Null(Member(Of SearchLookUpEdit)(panel, "sluPlan").EditValue)
                   CloseAll()
               End Sub)
    End Sub
End Class
