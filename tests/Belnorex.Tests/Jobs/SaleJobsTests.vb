Imports System.Reflection
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

''' <summary>Sales, vendor services, products, call plans and the pricing tool, opened through the program's form handler on the seed data.</summary>
Public Class SaleJobsTests
    Inherits JobTestBase

    ''' <summary>
    ''' J24 goes from client 42's Sales page to the sale it lists. The grid fills after the page is
    ''' shown, so WaitFor polls until rows appear before anything is counted. The seed gives the
    ''' client exactly one sale, 73, and the count label must agree with the grid. Pressing
    ''' BarButtonItem1 opens a second detail form. That form is picked out of Handler.OpenForms by
    ''' its detail type rather than by position. Its record also loads after opening, so the client
    ''' check waits for DetailItem first.
    ''' </summary>
    <Fact>
    Public Sub J24_AClientsSalesAreListedAndOpen()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Entity)(42)
                   ShowPage(f, "Sales")
                   Dim grid = FindControl(Of BelnorexGridSaleMonitor)(f, "BelnorexGridSaleMonitor")
                   WaitFor(Function() grid.RowCount > 0)
                   Assert.Equal(1, grid.RowCount)
                   Assert.Equal("1", Member(Of DevExpress.XtraBars.BarItem)(grid, "lblCount").Caption)
                   Assert.Equal(73, CInt(DirectCast(grid.GridView.GetRow(0), DevExpress.Xpo.ViewRecord).Item("ID")))
                   Member(Of DevExpress.XtraBars.BarItem)(grid, "BarButtonItem1").PerformClick()
                   ' First throws if no Sale detail form was opened, so a missing form fails here
                   ' rather than at a later null.
                   Dim sale = DirectCast(Handler.OpenForms.OfType(Of IDetailForm).First(Function(d) d.DetailItemType Is GetType(Sale)), BaseDetailForm)
                   WaitFor(Function() sale.DetailItem IsNot Nothing)
                   Assert.Equal(42, DirectCast(sale.DetailItem, Sale).Client.ID)
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' J25 adds product 79 to sale 73, which already holds one submitted service. Both rows are
    ''' selected and Set Superseded is confirmed. Only the unsubmitted row may change. The Single
    ''' calls below also require exactly one row on each side of IsSubmitted.
    ''' </summary>
    <Fact>
    Public Sub J25_SupersedeSkipsSubmittedServices()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   Dim grid = ShowServices(f)
                   grid.gridProduct_AddProduct(grid, New AddProductEventArgs(79, 1))
                   Assert.Equal(2, grid.VendorServiceCollection.Count)
                   Dim sel = Member(Of GridCheckSelectionBase)(grid, "selectionHelper")
                   sel.SelectAll()
                   ' The reply is set before the click, because the confirmation it answers is
                   ' raised inside PerformClick.
                   Answer(DialogResult.Yes)
                   Member(Of DevExpress.XtraBars.BarItem)(grid, "mnubSetSuperceded").PerformClick()
                   Dim submitted = grid.VendorServiceCollection.Single(Function(v) v.IsSubmitted)
                   Dim added = grid.VendorServiceCollection.Single(Function(v) Not v.IsSubmitted)
                   Assert.False(submitted.IsSuperceded)
                   Assert.True(added.IsSuperceded)
                   CloseAll()
               End Sub)
    End Sub

    ''' <summary>
    ''' J34 adds call plans from product 95 with quantity 2, which brings sale 73's plans to 3. Plan
    ''' 96 is then focused and the multiplier button is answered Yes. Every plan, including the new
    ''' ones, must end with 0.1.
    ''' </summary>
    <Fact>
    Public Sub J34_AddedCallPlansTakeTheMultiplierOfTheFocusedPlanForAll()
        RunSta(Sub()
                  Dim f = OpenDetail(Of Sale)(73)
                  ShowPage(f, "Call Plans")
                  Dim grid = FindControl(Of BelnorexGridCallPlan)(f, "BelnorexGridCallPlan")
                  Dim plans = DirectCast(grid.Collection, DevExpress.Xpo.XPCollection(Of CallPlan))
                  Dim qty = Member(Of TextEdit)(grid, "txtQty")
                  ' The Tag carries the chosen CallPlanProduct to btnAdd, standing in for a pick
                  ' made in the product lookup.
                  qty.Tag = plans.Session.GetObjectByKey(Of CallPlanProduct)(95)
                  qty.EditValue = 2
                  Member(Of SimpleButton)(grid, "btnAdd").PerformClick()
                  Assert.Equal(3, plans.Count)
                  Dim view = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(grid, "grdvCallplan")
                  ' IndexOf gives a data-source index, and GetRowHandle turns it into a row
                  ' handle. The two can differ once the view sorts or groups.
                  view.FocusedRowHandle = view.GetRowHandle(plans.IndexOf(plans.First(Function(p) p.ID = 96)))
                  Answer(DialogResult.Yes)
                  ' The private handler is invoked by reflection with Nothing for both sender and
                  ' event arguments. The test therefore relies on the handler reading neither.
                  grid.GetType.GetMethod("btnMultiplier_ButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {Nothing, Nothing})
                  Assert.All(plans, Sub(p) Assert.Equal(0.1D, CDec(p.RepGrossProfitMultiplier)))
                  CloseAll()
              End Sub)
    End Sub

    ''' <summary>
    ''' J35 checks that a search text matching one call-plan product returns that product, 95,
    ''' directly from the static finder.
    ''' </summary>
    <Fact>
    Public Sub J35_OneMatchingCallPlanProductSkipsTheDialog()
        RunSta(Sub()
                  Using s = DataModule.CreateSession()
                      Dim found = xUi.RepositoryItemCallplanProductEdit.PerformFindCallplanProduct(s, Nothing, "Business 3")
                      Assert.Equal(95, found.ID)
                  End Using
              End Sub)
    End Sub

    ''' <summary>
    ''' J32 covers a grid marked read-only. Pressing New must leave the collection size unchanged
    ''' and open no MobileContract detail form. The refusal message is answered OK in advance.
    ''' </summary>
    <Fact>
    Public Sub J32_ANewMobileContractIsRefusedOnAReadOnlyRecord()
        RunSta(Sub()
                  Dim f = OpenDetail(Of Sale)(73)
                  ShowPage(f, "Mobiles")
                  Dim grid = FindControl(Of BelnorexGridSaleMobileContract)(f, "BelnorexGridSaleMobileContract")
                  grid.IsReadOnly = True
                  Dim before = grid.Collection.Count
                  Answer(DialogResult.OK)
                  Member(Of DevExpress.XtraBars.BarItem)(grid, "btnNew").PerformClick()
                  Assert.Equal(before, grid.Collection.Count)
                  Assert.DoesNotContain(Handler.OpenForms, Function(x) TypeOf x Is IDetailForm AndAlso DirectCast(x, IDetailForm).DetailItemType Is GetType(MobileContract))
                  CloseAll()
              End Sub)
    End Sub

    ''' <summary>
    ''' J26 tries Save and Close on an empty Fixed panel first. After Yes is answered to the prompt,
    ''' sale 74 still has only its seed service. Once product 79 and order type "New" are filled in,
    ''' the same button adds a second service, and it is the last one.
    ''' </summary>
    <Fact>
    Public Sub J26_AFixedServiceIsSavedIntoTheSaleAfterTheUserIsAskedToCorrectIt()
        RunSta(Sub()
                  Dim f = OpenDetail(Of Sale)(74)
                  Dim grid = ShowServices(f)
                  Dim panel = OpenAddPanel(Of xUi.BelnorexGridVendorServiceAddGeneric)(grid, "BarButtonItem6")
                  Dim save = Member(Of SimpleButton)(panel, "basebtnSaveAndClose")
                  Answer(DialogResult.Yes)
                  save.PerformClick()
                  Assert.Single(grid.VendorServiceCollection)
                  Member(Of BaseEdit)(panel, "sluProduct").EditValue = 79
                  Member(Of BaseEdit)(panel, "optOrderType").EditValue = "New"
                  save.PerformClick()
                  Assert.Equal(2, grid.VendorServiceCollection.Count)
                  Assert.Equal(79, grid.VendorServiceCollection.Last.Product.ID)
                  CloseAll()
              End Sub)
    End Sub

    ''' <summary>
    ''' This variant presses BarButtonItem6 a second time while the panel is already open, then
    ''' fills the panel and saves the sale form. The count is read through a new session, so it
    ''' reflects what was stored rather than the form's own objects.
    ''' </summary>
    <Fact>
    Public Sub J26_AFixedServiceIsStoredWhenItsButtonWasPressedAgainWhileThePanelWasOpen()
        RunSta(Sub()
                  Dim f = OpenDetail(Of Sale)(74)
                  Dim grid = ShowServices(f)
                  Dim panel = OpenAddPanel(Of xUi.BelnorexGridVendorServiceAddGeneric)(grid, "BarButtonItem6")
                  Member(Of DevExpress.XtraBars.BarItem)(grid, "BarButtonItem6").PerformClick()
                  Member(Of BaseEdit)(panel, "sluProduct").EditValue = 79
                  Member(Of BaseEdit)(panel, "optOrderType").EditValue = "New"
                  Member(Of SimpleButton)(panel, "basebtnSaveAndClose").PerformClick()
                  Assert.True(f.Save())
                  Using s = DataModule.CreateSession()
                      Assert.Equal(2, s.GetObjectByKey(Of Sale)(74).VendorServices.Count)
                  End Using
                  CloseAll()
              End Sub)
    End Sub

    ''' <summary>
    ''' J28 loads the test workbook into the DPT result form for sale 73. The test waits until the
    ''' progress bar is hidden and four lines exist. The lines are keyed by their worksheet row.
    ''' Rows 9 and 11 resolve to annual product 79, with row 9 quantity 2. Row 10 matches no annual
    ''' product. Row 12 resolves to once-off product 81.
    ''' </summary>
    <Fact>
    Public Sub J28_DptLinesMatchByCommissionCodeEffectiveDatesAndAlias()
        RunSta(Sub()
                  Dim f = OpenDetail(Of Sale)(73)
                  Using dpt As New frmBelnorexGridVendorServiceDPTResult(f, DirectCast(f.DetailItem, Sale), IO.File.OpenRead(DptWorkbook()), "DPT.xlsx", True)
                      dpt.Show(f)
                      WaitFor(Function() Not Member(Of Control)(dpt, "prgUnknown").Visible AndAlso dpt.DPTLines.Count = 4)
                      ' ToDictionary throws on a repeated Row, so this line also requires each
                      ' worksheet row to appear once.
                      Dim lines = dpt.DPTLines.ToDictionary(Function(l) l.Row)
                      Assert.Equal(79, lines(9).AnnualProduct.ID)
                      Assert.Equal(2D, lines(9).Quantity)
                      Assert.Null(lines(10).AnnualProduct)
                      Assert.Equal(79, lines(11).AnnualProduct.ID)
                      Assert.Equal(81, lines(12).OnceOffProduct.ID)
                  End Using
                  CloseAll()
              End Sub)
    End Sub

    ''' <summary>
    ''' J39 needs no UI thread; it only compares field values. A tool record copied field by field
    ''' from client 42 has no differences. Changing Trading Name and State lists exactly those two,
    ''' in that order. State is flipped to selection 1 and Trading Name is left as it is. The update
    ''' then copies the client's "Harbour Cafe" onto the tool, and the tool's "VIC" onto the client.
    ''' </summary>
    <Fact>
    Public Sub J39_TbsptFieldsThatDifferAreListedAndTheKeptSideIsCopied()
        Using s = DataModule.CreateSession()
            Dim client = s.GetObjectByKey(Of Entity)(42)
            Dim tool As New Tbspt.Client With {.TradingName = client.TradingName, .LegalName = client.LegalName, .ABN = client.ABN, .ACN = client.ACN,
                .BusinessAddress = client.Street, .Suburb = client.Suburb, .State = client.State, .PostCode = client.PostCode, .Phone = client.MainPhone,
                .Email = client.MainEmail, .ContactName = client.Contact1DisplayName}
            Assert.False(New Tbspt.ClientFieldCollection(client, tool).HasDifference)
            tool.TradingName = "Harbour Cafe & Bar"
            tool.State = "VIC"
            Dim fields = New Tbspt.ClientFieldCollection(client, tool)
            Assert.Equal({"Trading Name", "State"}, fields.Select(Function(x) x.FieldTitle))
            fields.Single(Function(x) x.FieldTitle = "State").FieldSelectionRaw = 1
            fields.UpdateValuesUsingFieldSelection()
            Assert.Equal("Harbour Cafe", tool.TradingName)
            Assert.Equal("VIC", client.State)
        End Using
    End Sub

    ''' <summary>
    ''' J29 clears the clipboard first, so the HTML read back can only have come from this export
    ''' click. The export must carry the sale summary line and the qualification's reference.
    ''' </summary>
    <Fact>
    Public Sub J29_ExportGridPutsTheSaleSummaryAndQualificationsOnTheClipboardAsHtml()
        RunSta(Sub()
                  Dim f = OpenDetail(Of Sale)(74)
                  ShowPage(f, "Qualifications")
                  Dim grid = FindControl(Of BelnorexGridVendorServiceQualification)(f, "BelnorexGridVendorServiceQualification")
                  Clipboard.Clear()
                  ' btnExportGrid is reached as Object and its Item is pressed late-bound.
                  Member(Of Object)(grid, "btnExportGrid").Item.PerformClick()
                  Dim html = CStr(Clipboard.GetDataObject().GetData(DataFormats.Html))
                  Assert.Contains("Sale: 74 Summit Builders", html)
                  Assert.Contains("SQ-7", html)
                  CloseAll()
              End Sub)
    End Sub

    ''' <summary>
    ''' J30 registers the dialog handler before SimpleButton1 is pressed, since the click opens
    ''' frmSQNotifyUser and the handler has to act inside it. User 24 and a note are chosen and the
    ''' send confirmation is answered Yes. Sale 74's only qualification must then hold a
    ''' notification with that user's address and the note.
    ''' </summary>
    <Fact>
    Public Sub J30_AQualificationIsEmailedToAUserAndTheNotificationKept()
        RunSta(Sub()
                  Dim f = OpenDetail(Of Sale)(74)
                  ShowPage(f, "Qualifications")
                  Dim grid = FindControl(Of BelnorexGridVendorServiceQualification)(f, "BelnorexGridVendorServiceQualification")
                  WhenShown(Of frmSQNotifyUser)(Sub(d)
                                                    Member(Of BaseEdit)(d, "luAddUser").EditValue = 24
                                                    Member(Of BaseEdit)(d, "txtNote").EditValue = "Please check the NBN result"
                                                    Answer(DialogResult.Yes)
                                                    Member(Of SimpleButton)(d, "btnSend").PerformClick()
                                                End Sub)
                  Member(Of SimpleButton)(grid, "SimpleButton1").PerformClick()
                  Dim vsc = DirectCast(f.DetailItem, Sale).Qualifications.Single()
                  Assert.Contains(vsc.Notifications, Function(n) n.EmailAddress = "mary.ens@northside.example" AndAlso n.Comment = "Please check the NBN result")
                  CloseAll()
              End Sub)
    End Sub

    ''' <summary>
    ''' J38 opens the links form for client 43 without the form handler. DoEvents lets the form's
    ''' load run before the private tool list is read. Only tool 15 may be offered.
    ''' </summary>
    <Fact>
    Public Sub J38_AClientsTbsptLinksOfferTheDealersPricingTools()
        RunSta(Sub()
                   Using s = DataModule.CreateSession()
                       Using f As New frmTBSPTLinks(s.GetObjectByKey(Of Entity)(43))
                           f.Show()
                           Application.DoEvents()
                           Dim tools = Member(Of DevExpress.Xpo.XPCollection(Of QuoteTool))(f, "ToolsAvailableToUser")
                           Assert.Equal({15}, tools.Cast(Of QuoteTool).Select(Function(t) t.ID))
                       End Using
                   End Using
               End Sub)
    End Sub

    ''' <summary>
    ''' J41 points the diagnostic control at a local listener. Connections to that listener succeed
    ''' at the TCP level without Accept ever being called. Enabling btnCopy is the signal that the
    ''' run has finished. The rows must report Success, Success, Skipped, in that order.
    ''' </summary>
    <Fact>
    Public Sub J41_ConnectivityTestsAreListedByResult()
        ' Port 0 lets the operating system pick a free port. The chosen port is read back from
        ' LocalEndpoint.
        Dim listener As New System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0)
        listener.Start()
        Try
            RunSta(Sub()
                       Using diag As New RemoteServerDiagControl
                           diag.Settings = New Global.Belnorex.Core.Setting.MemoryRemoteSiteSetting With {.ServerAddress = "127.0.0.1", .ServerPort = DirectCast(listener.LocalEndpoint, System.Net.IPEndPoint).Port}
                           diag.StartTest()
                           Dim btnCopy = Member(Of DevExpress.XtraBars.BarItem)(diag, "btnCopy")
                           WaitFor(Function() btnCopy.Enabled)
                           Dim view = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(diag, "grdvDiag")
                           ' DataRowCount counts data rows only, so indexes 0 to DataRowCount-1
                           ' each map to one test object.
                           Dim statuses = Enumerable.Range(0, view.DataRowCount).Select(Function(i) DirectCast(view.GetRow(i), Global.Belnorex.Diag.TestBase).Status).ToArray
                           Assert.Equal({Global.Belnorex.Diag.TestBase.eStatus.Success, Global.Belnorex.Diag.TestBase.eStatus.Success, Global.Belnorex.Diag.TestBase.eStatus.Skipped}, statuses)
                       End Using
                   End Sub)
        Finally
            ' The listener is stopped in Finally, outside RunSta, so the port is released even
            ' when an assertion fails.
            listener.Stop()
        End Try
    End Sub

End Class
