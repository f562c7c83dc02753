Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>Add Service Qualification on a sale.</summary>
Public Class ServiceQualificationTests
    Inherits JobTestBase

    ''' <summary>
    ''' Adding a qualification on sale 74 creates a new record with site 43. The grid must offer
    ''' sites 43 and 44, in that order. The new record is found as the only item whose IsNew is
    ''' True.
    ''' </summary>
    <Fact>
    Public Sub J29_ANewQualificationIsForTheSalesClientAndItsSitesAreOffered()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(74)
                   ShowPage(f, "Qualifications")
                   Dim grid = Member(Of BelnorexGridVendorServiceQualification)(f, "GridQualification")
                   Member(Of BelnorexBarItem(Of DevExpress.XtraBars.BarButtonItem))(grid, "btnAddQualification").Item.PerformClick()
                   Dim vsq = DirectCast(grid.Collection, IList(Of VendorServiceQualification)).Single(Function(q) q.IsNew)
                   Assert.Equal(43, vsq.Site.ID)
                   Assert.Equal({43, 44}, grid.SiteCollection.Select(Function(s) s.ID))
                   CloseAll()
               End Sub)
    End Sub
End Class
