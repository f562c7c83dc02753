Imports System.IO
Imports Belnorex.Communication
Imports Belnorex.Communication.Services
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

''' <summary>The pricing tool (TBSPT) reached from the client and sale forms, against a copy of the pricing-tool server's data file.</summary>
Public Class PricingToolTests
    Inherits DataTestBase

    ''' <summary>The program's handler with the pricing-tool server over this test's copy of its data file.</summary>
    Private Class TestHandler
        Inherits FormHandler
        ''' <summary>
        ''' Set by the constructor. Forms that get the pricing-tool server through the registered
        ''' handler receive this instance.
        ''' </summary>
        Public Server As IBmsClientTbspt
        Public Overrides Function GetTBSPTServer() As IBmsClientTbspt
            Return Server
        End Function
    End Class

    ''' <summary>
    ''' xUnit makes a new test class instance for each test, so each test gets its own handler and
    ''' its own copy of the data file.
    ''' </summary>
    Private ReadOnly Handler As New TestHandler

    ''' <summary>
    ''' Signs in and connects as admin, then copies tbspt.xml from the output folder into the test's
    ''' Folder so the server works on that copy. File.Copy without overwrite throws if the
    ''' destination already exists.
    ''' </summary>
    Public Sub New()
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        Dim file = Path.Combine(Folder, "tbspt.xml")
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "tbspt.xml"), file)
        Handler.Server = New BmsClientTbspt(file)
        DefaultFormHandler.RegisterHandler(Handler)
    End Sub

    ''' <summary>Clicks the visible button with this text, as a user does.</summary>
    Private Shared Sub Click(parent As Control, text As String)
        ' First throws if no visible button has exactly this text, so a missing wizard step fails
        ' the test here. DoEvents lets the click's effects be processed before the next Click
        ' looks for a button.
        DirectCast(AllControls(parent).First(Function(b) TypeOf b Is IButtonControl AndAlso b.Text = text AndAlso b.Visible), IButtonControl).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns only after the form has loaded its DetailItem, so callers can read and edit the
    ''' record right away.
    ''' </summary>
    Private Function OpenDetail(Of T As BaseObject)(id As Integer) As BaseDetailForm
        Dim f = DirectCast(Handler.OpenDetailForm(Of T)(id), BaseDetailForm)
        WaitFor(Function() f.DetailItem IsNot Nothing)
        Return f
    End Function

    ''' <summary>
    ''' Commits a link in its own session: Entity 43 to QuoteTool 15 with CustomerId 5002. Later
    ''' sessions and forms read it from the data.
    ''' </summary>
    Private Shared Sub LinkSummitBuilders()
        Using s = DataModule.CreateSession()
            Dim link As New EntityTBSPTLink(s) With {.Entity = s.GetObjectByKey(Of Entity)(43), .Tool = s.GetObjectByKey(Of QuoteTool)(15), .CustomerId = 5002}
            s.CommitChanges()
        End Using
    End Sub

    <Fact>
    Public Sub J37_ASaleIsLinkedToTheSiteOfAPricingToolOrder()
        ' The frmTBSPTFind handler is registered before the sale form's button opens that dialog.
        ' The handler checks the order list, opens the first order's sites and picks the second
        ' site with its editor button.
        RunSta(Sub()
                   Dim f = OpenDetail(Of Sale)(73)
                   WhenShown(Of frmTBSPTFind)(Sub(d)
                                                  Dim orders = Member(Of DevExpress.XtraGrid.Views.Grid.GridView)(d, "rgrdvOrder")
                                                  ' Compares the titles in grid row order, so the
                                                  ' order of rows is checked as well as which rows
                                                  ' there are.
                                                  Assert.Equal({"Cafe phone system", "Two business lines"}, Enumerable.Range(0, orders.DataRowCount).Select(Function(i) DirectCast(orders.GetRow(i), Tbspt.Order).OrderTitle))
                                                  orders.BelnorexMasterRow(0)
                                                  ' After row 0 is expanded, GetDetailView(0, 0)
                                                  ' returns the sites grid under the first order.
                                                  Dim sites = DirectCast(orders.GetDetailView(0, 0), DevExpress.XtraGrid.Views.Grid.GridView)
                                                  sites.GridControl.FocusedView = sites
                                                  sites.FocusedRowHandle = 1
                                                  sites.FocusedColumn = sites.Columns(0)
                                                  ' The in-place editor has to be open before its
                                                  ' first button can be clicked.
                                                  sites.ShowEditor()
                                                  Dim btn = DirectCast(sites.ActiveEditor, ButtonEdit)
                                                  btn.PerformClick(btn.Properties.Buttons(0))
                                              End Sub)
                   Dim edit = FindControl(Of ButtonEdit)(f, "btnTBSPTOrder")
                   edit.PerformClick(edit.Properties.Buttons(0))
                   Dim sale = DirectCast(f.DetailItem, Sale)
                   ' The site picked in the dialog is written to the sale: TBSPTSite becomes 2002
                   ' and the client link becomes link 52.
                   Assert.Equal(2002, sale.TBSPTSite)
                   Assert.Equal(52, sale.TBSPTClientLink.ID)
                   CloseAll(Handler)
               End Sub)
    End Sub

    ''' <summary>Runs the link wizard of the client form's TBSPT editor: Add, the first offered tool, the option, Finish and OK.</summary>
    Private Sub LinkThroughTheWizard(client As Integer, chooseOption As Action(Of frmTBSPTLinks))
        Dim f = OpenDetail(Of Entity)(client)
        ' An exception thrown inside the dialog handler is stored here. The dialog is then closed
        ' so the editor click returns, and the exception is rethrown afterwards wrapped as "link
        ' wizard".
        Dim failure As Exception = Nothing
        WhenShown(Of frmTBSPTLinks)(Sub(d)
                                        Try
                                            Click(d, "Add")
                                            Click(d, "Next >")
                                            Click(d, "Next >")
                                            ' Runs between the second and third Next, so the
                                            ' caller can set the option on the page shown at that
                                            ' point.
                                            chooseOption(d)
                                            Click(d, "Next >")
                                            Click(d, "Finish")
                                            Click(d, "OK")
                                        Catch ex As Exception
                                            failure = ex
                                            d.Close()
                                        End Try
                                    End Sub)
        Dim edit = FindControl(Of TBSPTLinkEdit)(f, "xUi.TBSPTLinkEdit")
        ' Single fails unless exactly one editor button has this caption.
        edit.PerformClick(edit.Properties.Buttons.Cast(Of Controls.EditorButton).Single(Function(b) b.Caption = "View TBSPT Links"))
        If failure IsNot Nothing Then Throw New Exception("link wizard", failure)
    End Sub

    <Fact>
    Public Sub J38_ASiteIsLinkedToItsHeadClientsPricingToolCustomer()
        ' Gives entity 43 the link it relies on. The site link made through the wizard for entity
        ' 44 must then carry that link's tool 15 and CustomerId 5002.
        LinkSummitBuilders()
        RunSta(Sub()
                   LinkThroughTheWizard(44, Sub(d) Member(Of CheckEdit)(d, "chkIsSite").Checked = True)
                   CloseAll(Handler)
               End Sub)
        Using s = DataModule.CreateSession()
            ' Single also checks that the wizard made exactly one link for entity 44.
            Dim link = s.GetObjectByKey(Of Entity)(44).TBSPTLinks.Cast(Of EntityTBSPTLink).Single()
            Assert.Equal(15, link.Tool.ID)
            Assert.Equal(5002, link.CustomerId)
            Assert.True(link.IsSite)
        End Using
    End Sub

    <Fact>
    Public Sub J38_SearchingTheToolsOffersNoToolTheClientIsLinkedToAlready()
        ' Starts at -1 so the test fails if the dialog never opens and the count is never read.
        Dim offered = -1
        RunSta(Sub()
                   Dim f = OpenDetail(Of Entity)(42)
                   WhenShown(Of frmTBSPTLinks)(Sub(d)
                                                   Try
                                                       Click(d, "Add")
                                                       Click(d, "Next >")
                                                       ' The search text is typed on the tools page.
                                                       ' lstAvailable's count is read afterwards, and 0
                                                       ' means no tool was offered for entity 42.
                                                       Member(Of TextEdit)(d, "TextEdit1").EditValue = "Telstra"
                                                       offered = Member(Of ListBoxControl)(d, "lstAvailable").ItemCount
                                                   Finally
                                                       ' Closing in Finally ends the dialog even if a
                                                       ' control lookup throws.
                                                       d.Close()
                                                   End Try
                                               End Sub)
                   Dim edit = FindControl(Of TBSPTLinkEdit)(f, "xUi.TBSPTLinkEdit")
                   edit.PerformClick(edit.Properties.Buttons.Cast(Of Controls.EditorButton).Single(Function(b) b.Caption = "View TBSPT Links"))
                   CloseAll(Handler)
               End Sub)
        Assert.Equal(0, offered)
    End Sub

    <Fact>
    Public Sub J39_TheToolsValueKeptInTheSyncIsSavedToTheClient()
        RunSta(Sub()
                   Dim f = OpenDetail(Of Entity)(42)
                   WhenShown(Of frmTBSPTSync)(Sub(d)
                                                  Dim view = Member(Of DevExpress.XtraGrid.Views.BandedGrid.BandedGridView)(d, "gvData")
                                                  ' The grid's first row must be the Address field
                                                  ' before its select column is set to 1.
                                                  Assert.Equal("Address", DirectCast(view.GetRow(0), Tbspt.ClientField).FieldTitle)
                                                  view.SetRowCellValue(0, Member(Of DevExpress.XtraGrid.Columns.GridColumn)(d, "colTBSPTSelect"), 1)
                                                  ' The message box handler is registered before OK is
                                                  ' clicked, so the box that OK leads to is answered
                                                  ' OK.
                                                  WhenShown(Of XtraMessageBoxForm)(Sub(m) m.DialogResult = DialogResult.OK)
                                                  Click(d, "OK")
                                              End Sub)
                   Dim edit = FindControl(Of TBSPTLinkEdit)(f, "xUi.TBSPTLinkEdit")
                   edit.PerformClick(edit.Properties.Buttons.Cast(Of Controls.EditorButton).Single(Function(b) b.Caption = "Update TBSPT Tools"))
                   CloseAll(Handler)
               End Sub)
        Using s = DataModule.CreateSession()
            ' Read in a new session, so the check sees the street that was saved for entity 42.
            Assert.Equal("5 Spring Street", s.GetObjectByKey(Of Entity)(42).Street)
        End Using
    End Sub

    <Fact>
    Public Sub TbsptFieldsOfASiteLinkAreComparedWithItsHeadClient()
        LinkSummitBuilders()
        RunSta(Sub()
                   Using s = DataModule.CreateSession()
                       ' The site link for entity 44 is built in this session but never committed.
                       ' Entity 43's committed link gives the same tool and customer.
                       Dim link As New EntityTBSPTLink(s) With {.Entity = s.GetObjectByKey(Of Entity)(44), .Tool = s.GetObjectByKey(Of QuoteTool)(15), .CustomerId = 5002, .IsSite = True}
                       Dim asked = False
                       WhenShown(Of frmTBSPTSync)(Sub(d)
                                                      asked = True
                                                      d.DialogResult = DialogResult.Cancel
                                                  End Sub)
                       ' PerformSync must return False without showing frmTBSPTSync. If the form
                       ' did show, the handler would cancel it and set asked.
                       Assert.False(frmTBSPTSync.PerformSync(Nothing, link))
                       ' Pumps messages so a sync form queued for display would have shown before
                       ' asked is checked.
                       Application.DoEvents()
                       Assert.False(asked)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub J36_AServiceContractProductColumnEditsWithItsSearchButton()
        RunSta(Sub()
                   ' A bare form and grid with one SiteName column using the service contract
                   ' product edit. The Using block disposes both.
                   Using f As New Form, grid As New DevExpress.XtraGrid.GridControl With {.Dock = DockStyle.Fill}
                       Dim view As New DevExpress.XtraGrid.Views.Grid.GridView(grid)
                       grid.MainView = view
                       Dim col = view.Columns.AddVisible("SiteName")
                       col.ColumnEdit = New RepositoryItemServiceContractProductEdit
                       f.Controls.Add(grid)
                       grid.DataSource = New List(Of Tbspt.Site) From {New Tbspt.Site With {.SiteName = "Support 36"}}
                       ' The form is shown so the grid exists on screen when ShowEditor opens the
                       ' in-place editor.
                       f.Show()
                       view.FocusedRowHandle = 0
                       view.FocusedColumn = col
                       view.ShowEditor()
                       Dim edit = Assert.IsType(Of ServiceContractProductEdit)(view.ActiveEditor)
                       Assert.Equal("Support 36", edit.EditValue)
                       ' The editor shows the row's SiteName and has exactly one button, Search.
                       Assert.Equal({"Search"}, edit.Properties.Buttons.Cast(Of Controls.EditorButton).Select(Function(b) b.Caption))
                   End Using
               End Sub)
    End Sub
End Class
