Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

Namespace Jobs

    ''' <summary>A new client interest, the fixed service's product popup, the sales monitor's chart.</summary>
    Public Class StoreAndPopupTests
        Inherits JobTestBase

        <Fact>
        Public Sub J22_ANewInterestBelongsToTheClientAndBecomesASaleLead()
            RunUi(Sub()
                      ' Entity 42 is the client whose Interest page is used, and the new interest
                      ' must point back at this form's detail item.
                      Dim f = OpenDetail(Of Entity)(42)
                      ShowPage(f, "Interest")
                      Dim grid = FindControl(Of BelnorexGridInterestLevels)(f, "BelnorexGridInterestLevels")
                      Dim add = Member(Of ButtonEdit)(grid, "BelnorexButtonEdit1")
                      ' Clicking the first button of the grid's add editor must leave exactly one
                      ' new interest in the collection; Single fails on zero or several.
                      add.PerformClick(add.Properties.Buttons(0))
                      Dim interest = grid.InterestLevelCollection.Single(Function(i) i.IsNew)
                      Assert.Same(f.DetailItem, interest.Client)
                      ' Forms already answered are remembered because the timer fires every 100 ms
                      ' and a box can still be visible on the next tick.
                      Dim answered As New HashSet(Of Form)
                      Dim timer As New Timer With {.Interval = 100}
                      ' The lead button opens modal boxes that block PerformClick until they
                      ' close, so a timer answers them from within the modal loop.
                      AddHandler timer.Tick, Sub()
                                                 ' The newest visible modal form not yet answered is
                                                 ' taken, so a box opened from inside another box is
                                                 ' answered first.
                                                 Dim box = Application.OpenForms.OfType(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.Modal AndAlso Not answered.Contains(x))
                                                 Dim input = TryCast(box, XtraInputBoxForm)
                                                 ' A lookup input box whose list has not loaded has
                                                 ' no data source yet; the tick is skipped, and the
                                                 ' box is answered on a later tick once 68 can be
                                                 ' picked.
                                                 If box Is Nothing OrElse TypeOf input?.Editor Is LookUpEdit AndAlso DirectCast(input.Editor, LookUpEdit).Properties.DataSource Is Nothing Then Return
                                                 answered.Add(box)
                                                 ' Input boxes get 68 when they hold a lookup and the
                                                 ' text "Call back" otherwise; that text is later
                                                 ' used to find the sale.
                                                 If input IsNot Nothing Then input.Editor.EditValue = If(TypeOf input.Editor Is LookUpEdit, CObj(68), "Call back")
                                                 ' Input boxes are confirmed with OK, the "Sale
                                                 ' Created" box is answered No, and any other message
                                                 ' box Yes.
                                                 Dim answer = If(input IsNot Nothing, "OK", If(box.Text = "Sale Created", "No", "Yes"))
                                                 ' Ampersands are removed so mnemonic captions such
                                                 ' as "&Yes" match the plain answer.
                                                 AllControls(box).OfType(Of IButtonControl).First(Function(b) DirectCast(b, Control).Text.Replace("&", "") = answer).PerformClick()
                                             End Sub
                      timer.Start()
                      Dim lead = Member(Of ButtonEdit)(grid, "btnCreateNewLead")
                      lead.PerformClick(lead.Properties.Buttons(0))
                      ' The lead click returns only after every dialog has closed, so the timer
                      ' can stop here.
                      timer.Stop()
                      ' The sale created from the lead is the one whose proposed solution carries
                      ' the "Call back" text typed into the input box.
                      Dim sale = interest.Client.Sales.Cast(Of Sale).Single(Function(s) s.SolutionProposed IsNot Nothing AndAlso s.SolutionProposed.Contains("Call back"))
                      Assert.False(sale.IsNew)
                      ' The interest's comment records the new sale's ID, which exists only after
                      ' the sale has been saved.
                      Assert.Contains($"Sale created: {sale.ID}", interest.Comment)
                      CloseAll()
                  End Sub)
        End Sub

        <Fact>
        Public Sub J26_TheFixedServiceProductPopupOpensTallAndDownPicksTheTypedProduct()
            RunUi(Sub()
                      Dim f = OpenDetail(Of Sale)(73)
                      ' The add panel is opened from the services page of sale 73 through the bar
                      ' item named BarButtonItem6.
                      Dim panel = OpenAddPanel(Of BelnorexGridVendorServiceAddGeneric)(ShowServices(f), "BarButtonItem6")
                      Dim family = Member(Of LookUpEdit)(panel, "luFamily")
                      ' The family list is filled after the panel opens, so the popup is opened
                      ' only once a data source is present.
                      WaitFor(Function() family.Properties.DataSource IsNot Nothing)
                      family.ShowPopup()
                      ' MoveSelection is called by name with a Down key, which moves the family
                      ' popup's selection one row down.
                      Invoke(family.PopupForm, "MoveSelection", New KeyEventArgs(Keys.Down))
                      family.ClosePopup()
                      Dim product = Member(Of SearchLookUpEdit)(panel, "sluProduct")
                      ' The product editor is used only once it has a list and is enabled, which
                      ' happens after a family has been chosen.
                      WaitFor(Function() product.Properties.DataSource IsNot Nothing AndAlso product.Enabled)
                      product.ShowPopup()
                      ' Typing "Bus" into the search box filters the list, and the Down key then
                      ' selects the match, which should be "Business phone line".
                      Member(Of TextBox)(product.PopupForm, "SearchBox").Text = "Bus"
                      Invoke(product.PopupForm, "MoveSelection", New KeyEventArgs(Keys.Down))
                      ' The list must be taller than 100 pixels while the popup is open.
                      Assert.True(Member(Of ListView)(product.PopupForm, "List").Height > 100)
                      product.ClosePopup()
                      Assert.Equal("Business phone line", product.Text)
                      CloseAll()
                  End Sub)
        End Sub

        <Fact>
        Public Sub J61_ThePivotChartDrawsBarsForTheTabulatedSales()
            RunUi(Sub()
                      Handler.OpenMonitor(Of Sale)()
                      Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single()
                      ' The monitor is used once its grid is enabled and shows both seed sales.
                      WaitFor(Function() monitor.GridControl.Enabled AndAlso monitor.GridView.RowCount = 2)
                      Dim analysis = FindControl(Of BelnorexPivotGrid)(monitor, "BelnorexPivotGrid")
                      ' Clients go on the pivot's rows and sale IDs into its data area, so each
                      ' client's bar stands for the sum of that client's sale IDs.
                      analysis.PivotGrid.Fields("Client.TradingName").Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
                      analysis.PivotGrid.Fields("ID").Area = DevExpress.XtraPivotGrid.PivotArea.DataArea
                      analysis.PivotGrid.RefreshData()
                      Member(Of ComboBoxEdit)(analysis, "comboChartType").SelectedItem = DevExpress.XtraCharts.ViewType.Bar
                      Dim chart = analysis.Chart
                      ' The chart is rendered to a bitmap its own size, so the pixel check does
                      ' not depend on the screen.
                      Using bmp As New Bitmap(chart.Width, chart.Height)
                          chart.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                          Dim coloured = 0
                          ' Every second pixel on each axis is sampled, so each sample stands for
                          ' a 2x2 block and adds 4 to the count.
                          For x = 0 To bmp.Width - 1 Step 2
                              For y = 0 To bmp.Height - 1 Step 2
                                  Dim c = bmp.GetPixel(x, y)
                                  ' A pixel counts as coloured when its largest and smallest
                                  ' channels differ by more than 60: (200,100,50) differs by 150
                                  ' and counts, while grey (128,128,128) differs by 0 and does
                                  ' not.
                                  If Math.Max(c.R, Math.Max(c.G, c.B)) - Math.Min(c.R, Math.Min(c.G, c.B)) > 60 Then coloured += 4
                              Next
                          Next
                          ' Two sales of nearly equal ID sums fill much of the plot with their bars.
                          Assert.True(coloured > bmp.Width * bmp.Height \ 10, $"{coloured} coloured pixels")
                      End Using
                      CloseAll()
                  End Sub)
        End Sub

    End Class

End Namespace
