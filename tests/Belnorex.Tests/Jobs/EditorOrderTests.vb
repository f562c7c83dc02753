Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout

Namespace Jobs

    ''' <summary>A bound editor's new value reaches its object before the program's EditValueChanged handlers read it.</summary>
    Public Class EditorOrderTests
        Inherits JobTestBase

        <Fact>
        Public Sub J26_PickingAFixedProductShowsItsServiceNumberAndOrderRef()
            RunUi(Sub()
                      Dim f = OpenDetail(Of Sale)(73)
                      Dim panel = OpenAddPanel(Of BelnorexGridVendorServiceAddGeneric)(ShowServices(f), "BarButtonItem6")
                      ' Only the product is set, with no family. The panel's EditValueChanged
                      ' handlers must see product 79 on the bound object for both items to show.
                      Member(Of BaseEdit)(panel, "sluProduct").EditValue = 79
                      For Each item In {"lciServiceNumber", "lciOrderReference"}
                          ' Each of the two layout items must be set to Always visible.
                          Assert.Equal(Utils.LayoutVisibility.Always, Member(Of LayoutControlItem)(panel, item).Visibility)
                      Next
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
