Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

Namespace Jobs

    ''' <summary>The Fixed/Direct panel saves the Order Ref and Is Submitted typed into it.</summary>
    Public Class ServicePanelTests
        Inherits JobTestBase

        ''' <summary>
        ''' Save and New must store the typed Order Ref and Is Submitted on the new service. The
        ''' seed service 84 is excluded from the lookup. The panel must then be left empty for the
        ''' next service.
        ''' </summary>
        <Fact>
        Public Sub J26_SaveAndCreateAnotherKeepsOrderRefAndSubmittedAndStartsTheNextEmpty()
            RunUi(Sub()
                      Dim f = OpenDetail(Of Sale)(73)
                      Dim grid = ShowServices(f)
                      Dim panel = OpenAddPanel(Of BelnorexGridVendorServiceAddGeneric)(grid, "BarButtonItem6")
                      Member(Of BaseEdit)(panel, "sluProduct").EditValue = 79
                      Member(Of BaseEdit)(panel, "txtOrderRef").EditValue = "PO-2841"
                      Member(Of BaseEdit)(panel, "chkSubmitted").EditValue = True
                      Member(Of SimpleButton)(panel, "basebtnSaveAndNew").PerformClick()
                      Dim added = grid.VendorServiceCollection.Single(Function(v) v.ID <> 84)
                      Assert.Equal("PO-2841", added.ReferenceNumber)
                      Assert.True(added.IsSubmitted)
                      ' If treats a Nothing EditValue as "", so both ways of clearing the field
                      ' pass.
                      Assert.Equal("", If(Member(Of BaseEdit)(panel, "txtOrderRef").EditValue, "").ToString)
                      Assert.Equal(False, Member(Of BaseEdit)(panel, "chkSubmitted").EditValue)
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
