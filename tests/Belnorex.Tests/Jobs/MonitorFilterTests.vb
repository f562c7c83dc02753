Imports System.IO
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.XtraEditors

''' <summary>J61, J62: the sales monitor's pivot and filter panels as the program opens them.</summary>
Public Class MonitorFilterTests
    Inherits DataTestBase

    ''' <summary>
    ''' OpenSales registers this handler as the default, so every monitor the program opens is
    ''' listed in its OpenForms.
    ''' </summary>
    Private ReadOnly Handler As New FormHandler

    ''' <summary>
    ''' OpenSales signs in and connects as admin, opens the sales monitor on an STA thread, and
    ''' waits for the enabled grid with its two sales before it runs the caller's checks and closes
    ''' the monitor. The client is disconnected only after RunSta returns, once all UI work is done.
    ''' </summary>
    Private Sub OpenSales(act As Action(Of BaseMonitor))
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        DefaultFormHandler.RegisterHandler(Handler)
        RunSta(Sub()
                   Handler.OpenMonitor(Of Sale)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single()
                   WaitFor(Function() monitor.GridControl.Enabled AndAlso monitor.GridView.RowCount = 2)
                   act(monitor)
                   monitor.Close()
               End Sub)
        CommunicationModule.CurrentBmsClient.Disconnect()
    End Sub

    <Fact>
    Public Sub J61_ThePivotTabulatesTheListAndItsChartIsSavedAsAPicture()
        Dim file = Path.Combine(Folder, "chart.png")
        OpenSales(Sub(monitor)
                      Dim analysis = FindControl(Of BelnorexPivotGrid)(monitor, "BelnorexPivotGrid")
                      ' Putting client names in the row area and ID in the data area gives one row
                      ' per client plus a Grand Total row, and RefreshData rebuilds the table
                      ' before it is read.
                      analysis.PivotGrid.Fields("Client.TradingName").Area = DevExpress.XtraPivotGrid.PivotArea.RowArea
                      analysis.PivotGrid.Fields("ID").Area = DevExpress.XtraPivotGrid.PivotArea.DataArea
                      analysis.PivotGrid.RefreshData()
                      Dim table = AllControls(analysis.PivotGrid).OfType(Of DataGridView).Single()
                      Assert.Equal({"Harbour Cafe", "Summit Builders", "Grand Total"}, table.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
                      ' The grand total sums the ID field over both listed sales, 73 + 74 = 147.
                      Assert.Equal("147", CStr(table.Rows(2).Cells(1).Value))
                      ' The export click below shows a modal save dialog and blocks this code, so
                      ' a 50 ms timer, whose ticks still run inside the dialog's message loop,
                      ' finds the dialog, stops itself, types the path and presses Save.
                      Dim timer As New Timer With {.Interval = 50}
                      AddHandler timer.Tick, Sub()
                                                 Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType.Name = "DialogForm")
                                                 If dlg Is Nothing Then Return
                                                 timer.Stop()
                                                 ' The file-name combo is picked out by the name the
                                                 ' program suggests, and its text is replaced with
                                                 ' the test's path.
                                                 AllControls(dlg).OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith("BMSSaleChart-")).Text = file
                                                 ' The ampersand is stripped because it marks the
                                                 ' mnemonic in the button's text.
                                                 AllControls(dlg).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                             End Sub
                      timer.Start()
                      ' btnPivotExportChartFile is a non-public field of the pivot control, read
                      ' by reflection; its Item property, read through CallByName, is the bar
                      ' button that is clicked.
                      Dim item = GetType(BelnorexPivotGrid).GetField("btnPivotExportChartFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(analysis)
                      DirectCast(CallByName(item, "Item", CallType.Get), DevExpress.XtraBars.BarButtonItem).PerformClick()
                  End Sub)
        ' Image.FromFile throws if the export wrote no file or wrote something that is not an
        ' image, so a positive width proves a picture was saved.
        Using img = Image.FromFile(file)
            Assert.True(img.Width > 0)
        End Using
    End Sub

    <Fact>
    Public Sub J62_TheFieldFilterAndTheFilterBuilderGiveTheMonitorTheirCriteria()
        OpenSales(Sub(monitor)
                      Dim detail = FindControl(Of BelnorexFilterDetail)(monitor, "FilterDetail")
                      Dim add = AllControls(detail).OfType(Of PopupContainerEdit).Single()
                      add.ShowPopup()
                      Dim popup = add.Properties.PopupControl
                      ' The detail offers exactly one filter, which Single enforces, and the
                      ' value's trailing % becomes a Like pattern, as the criteria text below
                      ' shows.
                      FindControl(Of LookUpEdit)(popup, "luFilter").EditValue = detail.Filters.Single()
                      FindControl(Of TextEdit)(popup, "txtValue").EditValue = "HC%"
                      FindControl(Of SimpleButton)(popup, "btnAdd").PerformClick()
                      Assert.Equal("[ClientReference] Like 'HC%'", monitor.GetCriteria().Value.ToString())
                      ' This filter leaves only sale 73, which the next assertion checks on the
                      ' first row.
                      Reload(monitor, 1)
                      Assert.Equal(73, monitor.GridView.GetRowCellValue(0, "ID"))
                      Dim builder = FindControl(Of BelnorexFilterControl)(monitor, "FilterControl")
                      ' The builder's date criterion is merged into the monitor's criteria, and
                      ' after the reload the combined criteria leave no row.
                      builder.FilterCriteria = New DevExpress.Data.Filtering.BinaryOperator("SaleDate", New Date(2026, 11, 15), DevExpress.Data.Filtering.BinaryOperatorType.GreaterOrEqual)
                      Assert.Contains("[SaleDate] >=", monitor.GetCriteria().Value.ToString())
                      Reload(monitor, 0)
                  End Sub)
    End Sub

    <Fact>
    Public Sub J62_TheFilterBuilderOffersNoFieldItsPermissionDeniesTheUser()
        ' For a given user, columns signs in, builds a filter control for SecuredRecord on an STA
        ' thread and collects the captions offered in its column menu. It cancels that menu so no
        ' popup stays open.
        Dim columns = Function(user As String)
                          DataModule.SignIn(user)
                          Dim names As New List(Of String)
                          RunSta(Sub()
                                     Using builder As New BelnorexFilterControl
                                         builder.SetType(Of SecuredRecord)()
                                         AddHandler builder.PopupMenuShowing, Sub(s, e)
                                                                                  names.AddRange(e.Menu.Items.Cast(Of DevExpress.Utils.Menu.DXMenuItem).Select(Function(i) i.Caption))
                                                                                  e.Cancel = True
                                                                              End Sub
                                         ' The names are read after RunSta returns, so
                                         ' PopupMenuShowing must be raised during this click for
                                         ' the list to be filled.
                                         AllControls(builder).OfType(Of Button).Single(Function(b) b.Text = "Columns...").PerformClick()
                                     End Using
                                 End Sub)
                          Return names
                      End Function
        ' Under the first user's permissions, Note is offered, but neither Commission nor the This
        ' field is; the second user is offered Commission.
        Dim sam = columns("sam")
        Assert.Contains("Note", sam)
        Assert.DoesNotContain("Commission", sam)
        Assert.DoesNotContain("This", sam)
        Assert.Contains("Commission", columns("mary"))
    End Sub

End Class
