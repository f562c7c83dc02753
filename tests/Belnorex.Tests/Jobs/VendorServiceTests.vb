Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

''' <summary>A sale's vendor services, product picker, DPT import, commissions, mobile contracts, payments and fees, opened through the program's form handler.</summary>
Public Class VendorServiceTests
    Inherits JobTestBase

    ''' <summary>Opens the sale through the handler, shows the tab page with this caption and returns the named control on it.</summary>
    Private Function OpenSalePage(Of T As Control)(id As Integer, page As String, name As String, ByRef form As BaseDetailForm) As T
        ' The form is returned through ByRef so the caller can use both the detail form and the
        ' control.
        form = OpenDetail(Of Sale)(id)
        ShowPage(form, page)
        Return FindControl(Of T)(form, name)
    End Function

    <Fact>
    Public Sub J25_TheMultiplierIsSetForAllSelectedServices()
        RunSta(Sub()
                   Dim f As BaseDetailForm = Nothing
                   Dim grid = OpenSalePage(Of BelnorexGridVendorService)(73, "Services", "BelnorexGridVendorService", f)
                   ' Product 79 is added beside the sale's one seeded service, which makes the two
                   ' rows that are then selected.
                   grid.gridProduct_AddProduct(grid, New AddProductEventArgs(79, 1))
                   Member(Of GridCheckSelectionBase)(grid, "selectionHelper").SelectAll()
                   ' The input box is modal and blocks PerformClick, so its answer of 1.5 is set
                   ' up before the menu item is clicked.
                   WhenShown(Of XtraInputBoxForm)(Sub(b)
                                                      b.Editor.EditValue = 1.5D
                                                      b.DialogResult = DialogResult.OK
                                                  End Sub)
                   Member(Of DevExpress.XtraBars.BarItem)(grid, "mnuUpdateMultiplier").PerformClick()
                   Assert.Equal(2, grid.VendorServiceCollection.Count)
                   ' Every selected service must get the multiplier, not just the focused one.
                   Assert.All(grid.VendorServiceCollection, Sub(v) Assert.Equal(1.5D, v.SaleCommissionMultiplier))
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J25_ANewSiteIsMadeForTheClientAndOfferedForTheServices()
        RunSta(Sub()
                   Dim f As BaseDetailForm = Nothing
                   Dim grid = OpenSalePage(Of BelnorexGridVendorService)(73, "Services", "BelnorexGridVendorService", f)
                   Dim view = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(grid, "gvServiceBand")
                   ' Row 0's site column is focused and its editor opened, so ActiveEditor holds
                   ' the button editor whose third button is clicked.
                   view.FocusedRowHandle = 0
                   view.FocusedColumn = view.Columns.ColumnByName("colBandSite")
                   view.ShowEditor()
                   Dim site = DirectCast(view.ActiveEditor, ButtonEdit)
                   site.PerformClick(site.Properties.Buttons(2))
                   Dim flyout As DevExpress.Utils.FlyoutPanel = Nothing
                   ' The flyout is looked up on each poll and kept in the captured variable,
                   ' because it appears only after the button click has been handled.
                   WaitFor(Function()
                               flyout = Descendants(Of DevExpress.Utils.FlyoutPanel).FirstOrDefault(Function(p) p.Visible AndAlso p.Name = "pnlClient")
                               Return flyout IsNot Nothing
                           End Function)
                   ' The save button is found by its "save" tag, not by its position.
                   flyout.PerformButtonClick(flyout.OptionsButtonPanel.Buttons.Cast(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton).First(Function(b) CStr(b.Tag) = "save"))
                   Dim sites = Member(Of System.ComponentModel.BindingList(Of Entity))(grid, "SitesCollection")
                   WaitFor(Function() sites.Count = 2)
                   ' The client's existing site is 42, so the one other site is the new one and
                   ' must carry the client's name with " - New Site" added.
                   Assert.Equal("Harbour Cafe - New Site", sites.Single(Function(x) x.ID <> 42).TradingName)
                   ' The null-conditional access allows for the row having no site while the new
                   ' one is still being assigned.
                   WaitFor(Function() DirectCast(view.GetRow(0), VendorService).Site?.TradingName = "Harbour Cafe - New Site")
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J25_ANewSaleWithNoClientYetShowsItsServicesPage()
        RunSta(Sub()
                   ' A detail form opened without an ID is for a new sale, whose item appears
                   ' after the form opens.
                   Dim f = DirectCast(Handler.OpenDetailForm(Of Sale)(), BaseDetailForm)
                   WaitFor(Function() f.DetailItem IsNot Nothing)
                   Dim grid = ShowServices(f)
                   ' The services collection is checked once it exists, and a sale without a
                   ' client must give an empty list, not a missing one.
                   WaitFor(Function() grid.VendorServiceCollection IsNot Nothing)
                   Assert.Empty(grid.VendorServiceCollection)
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J27_ChangeProductPicksFromTheCatalogueFilteredByText()
        RunSta(Sub()
                   Dim f As BaseDetailForm = Nothing
                   Dim grid = OpenSalePage(Of BelnorexGridVendorService)(73, "Services", "BelnorexGridVendorService", f)
                   ' Sale 73 has exactly one service, and its product is changed through
                   ' ChangeProduct, called by name.
                   Dim vs = grid.VendorServiceCollection.Single
                   Invoke(grid, "ChangeProduct", vs)
                   Dim picker As BelnorexGridVendorServiceProduct = Nothing
                   WaitFor(Function()
                               picker = Descendants(Of BelnorexGridVendorServiceProduct).FirstOrDefault
                               Return picker IsNot Nothing
                           End Function)
                   Dim view = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(picker, "gvProduct")
                   ' The catalogue loads after the picker appears, so the filter is applied only
                   ' once rows are present.
                   WaitFor(Function() view.DataRowCount > 0)
                   picker.SetFilter("handset")
                   ' The text "handset" must leave exactly one catalogue row, which is then added
                   ' from its add button.
                   WaitFor(Function() view.DataRowCount = 1)
                   view.FocusedRowHandle = 0
                   view.FocusedColumn = Member(Of DevExpress.XtraGrid.Columns.GridColumn)(picker, "colProductAdd")
                   view.ShowEditor()
                   Dim add = DirectCast(view.ActiveEditor, ButtonEdit)
                   add.PerformClick(add.Properties.Buttons(0))
                   ' The change is applied after the click returns, so the test waits for the
                   ' service's product to become 81.
                   WaitFor(Function() vs.Product.ID = 81)
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J28_ImportSupersedesUnsubmittedServicesCreatesTheLinesAndKeepsTheDpt()
        RunSta(Sub()
                   Dim f As BaseDetailForm = Nothing
                   Dim grid = OpenSalePage(Of BelnorexGridVendorService)(73, "Services", "BelnorexGridVendorService", f)
                   ' Adding product 80 gives the sale an unsubmitted service beside its submitted
                   ' seeded one; the list is copied before the import so both can be checked
                   ' afterwards.
                   grid.gridProduct_AddProduct(grid, New AddProductEventArgs(80, 1))
                   Dim sale = DirectCast(f.DetailItem, Sale)
                   Dim earlier = grid.VendorServiceCollection.ToList
                   Using dpt As New frmBelnorexGridVendorServiceDPTResult(f, sale, IO.File.OpenRead(DptWorkbook()), "DPT.xlsx", True)
                       dpt.Show(f)
                       ' The workbook is read in the background; the import starts once the
                       ' progress control is hidden and four DPT lines have been read.
                       WaitFor(Function() Not Member(Of Control)(dpt, "prgUnknown").Visible AndAlso dpt.DPTLines.Count = 4)
                       ' The import asks for confirmation, which is answered Yes.
                       Answer(DialogResult.Yes)
                       Dim import = Member(Of ButtonEdit)(dpt, "ButtonEdit1")
                       import.PerformClick(import.Properties.Buttons(0))
                       WaitFor(Function() dpt.DialogResult = DialogResult.OK)
                   End Using
                   ' The import supersedes only the unsubmitted service and leaves the submitted
                   ' one in place.
                   Assert.True(earlier.Single(Function(v) Not v.IsSubmitted).IsSuperceded)
                   Assert.False(earlier.Single(Function(v) v.IsSubmitted).IsSuperceded)
                   ' Imported services are the ones linked to a quote tool attachment: two of
                   ' product 79 and one of 81, attached under the "DPT" category.
                   Dim imported = sale.VendorServices.Where(Function(v) v.QuoteToolAttachment IsNot Nothing).ToList
                   Assert.Equal({79, 79, 81}, imported.Select(Function(v) v.Product.ID).OrderBy(Function(i) i))
                   Assert.Equal("DPT", imported.First.QuoteToolAttachment.Category.Title)
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J28_AWorkbookDroppedOnASalesAttachmentsOffersTheDptImport()
        RunSta(Sub()
                   Dim f As BaseDetailForm = Nothing
                   Dim grid = OpenSalePage(Of BelnorexGridAttachment)(73, "Attachments", "BelnorexGridAttachment", f)
                   ' The dialog gets the attachments grid's own file server and collection, along
                   ' with an .xlsx stream named DPT.xlsx, as a drop on that grid would.
                   Using dlg As New frmUploadAttachment(grid.FileServer, Member(Of DevExpress.Xpo.XPCollection(Of Attachment))(grid, "fAttachmentCollection"), AttachmentType.Sale, 73, IO.File.OpenRead(DptWorkbook()), "DPT.xlsx", f)
                       dlg.Show(f)
                       Application.DoEvents()
                       ' After one pass of the message loop the dialog must show the DPT import
                       ' option for this workbook.
                       Assert.True(Member(Of DevExpress.XtraLayout.LayoutControlItem)(dlg, "lciImportDpt").Visible)
                   End Using
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J31_ASplitOfTheServiceCommissionIsKeptAsADealerShare()
        RunSta(Sub()
                   Dim f As BaseDetailForm = Nothing
                   Dim grid = OpenSalePage(Of BelnorexGridVendorService)(73, "Services", "BelnorexGridVendorService", f)
                   ' expected is filled inside the timer handler and read after the modal form
                   ' closes.
                   Dim vs = grid.VendorServiceCollection.Single, expected As Object = Nothing
                   ' The commission form is modal and blocks the call below, so a timer fills it
                   ' in once it is visible.
                   Dim timer As New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
                   AddHandler timer.Tick, Sub()
                                              Dim edit = Descendants(Of BelnorexSaleCommissionSimpleEdit).FirstOrDefault(Function(x) x.Visible)
                                              If edit Is Nothing Then Return
                                              ' Disposing the timer stops further ticks, so the
                                              ' form is filled only once.
                                              timer.Dispose()
                                              edit.SaleCommission.BaseSaleCommission = 40D
                                              Member(Of BaseEdit)(edit, "txtMultiplier").EditValue = 0.5D
                                              expected = Member(Of BaseEdit)(edit, "txtAmountExpected").EditValue
                                              ' Setting DialogResult on the host form closes it
                                              ' and lets ShowSaleCommissionForm return.
                                              edit.FindForm.DialogResult = DialogResult.OK
                                          End Sub
                   Invoke(grid, "ShowSaleCommissionForm", vs, vs.Product, SaleCommissionType.Standard)
                   Dim shares = vs.Commissions.Single.SaleCommissions
                   ' Saving the edited split leaves two sale commissions under the service's
                   ' single commission, one of them at multiplier 0.5.
                   Assert.Equal(2, shares.Count)
                   Assert.Contains(shares, Function(s) s.Multiplier = 0.5D)
                   ' Amount Expected shows base x multiplier x quantity (40 x 0.5 x 2).
                   Assert.Equal(40D, CDec(expected))
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J32_ANewMobileContractJoinsTheSaleAndAnOldOneIsMigrated()
        RunSta(Sub()
                   Dim f As BaseDetailForm = Nothing
                   Dim grid = OpenSalePage(Of BelnorexGridSaleMobileContract)(73, "Mobiles", "BelnorexGridSaleMobileContract", f)
                   Member(Of DevExpress.XtraBars.BarItem)(grid, "btnNew").PerformClick()
                   ' btnNew opens a nested detail form for a MobileContract, found among the
                   ' handler's open forms by its item type.
                   Dim nested = DirectCast(Handler.OpenForms.OfType(Of IDetailForm).Single(Function(x) x.DetailItemType Is GetType(MobileContract)), BaseDetailForm)
                   DirectCast(nested.DetailItem, MobileContract).MobileNumber = "0400999888"
                   ' Any prompt raised while saving is answered OK, and Save must report success
                   ' before the grid is checked for the new number.
                   Answer(DialogResult.OK)
                   Assert.True(nested.Save())
                   nested.Close()
                   Assert.Contains(grid.Collection.Cast(Of MobileContract), Function(c) c.MobileNumber = "0400999888")
                   Dim view = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(grid, "grdvMobileContract")
                   ' Contract 104's index in the grid collection is turned into a row handle, so
                   ' the focused row is that contract even when the grid sorts its rows.
                   view.FocusedRowHandle = view.GetRowHandle(grid.Collection.Cast(Of MobileContract).ToList.FindIndex(Function(c) c.ID = 104))
                   Dim old = DirectCast(view.GetFocusedRow, MobileContract)
                   ' The migrate button's handler is called directly, and it acts on the focused
                   ' contract.
                   Invoke(grid, "btneMigrate_ButtonClick", Nothing, Nothing)
                   Assert.True(old.IsMigrated)
                   CloseAll()
               End Sub)
    End Sub

    <Fact>
    Public Sub J33_APaymentAndAFeeAreAddedThroughTheNewRows()
        RunSta(Sub()
                   Dim f As BaseDetailForm = Nothing
                   Dim payments = OpenSalePage(Of BelnorexGridSalePayment)(73, "Payments", "BelnorexGridSalePayment", f)
                   Dim pv = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(payments, "gvPayment")
                   pv.AddNewRow()
                   ' A new payment row gets 200 and is committed; its GST-inclusive amount must be
                   ' 220 (200 x 1.1).
                   pv.SetFocusedRowCellValue(Member(Of DevExpress.XtraGrid.Columns.GridColumn)(payments, "colAmount"), 200D)
                   pv.UpdateCurrentRow()
                   Dim paid = payments.PaymentCollection.Single(Function(p) p.Amount = 200D)
                   Assert.Equal(220D, paid.AmountIncGST)
                   ShowPage(f, "Fees")
                   Dim fees = FindControl(Of BelnorexGridSaleFee)(f, "BelnorexGridSaleFee")
                   Dim fv = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(fees, "grdvFee")
                   fv.AddNewRow()
                   ' Picking fee category 100 on a new row adds a second fee; each fee must total
                   ' 11.
                   fv.SetFocusedRowCellValue(Member(Of DevExpress.XtraGrid.Columns.GridColumn)(fees, "colFeeCategory"), 100)
                   fv.UpdateCurrentRow()
                   Assert.Equal(2, fees.FeeCollection.Count)
                   Assert.All(fees.FeeCollection, Sub(x) Assert.Equal(11D, x.TotalAmount))
                   CloseAll()
               End Sub)
    End Sub

End Class
