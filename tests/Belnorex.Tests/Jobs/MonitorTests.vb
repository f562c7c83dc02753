Imports System.IO
Imports Belnorex.Communication
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi
Imports DevExpress.Xpo
Imports DevExpress.XtraEditors

''' <summary>J03-J06: the sales monitor as the program opens it, its filters, an exported list and the base controls it rests on.</summary>
Public Class MonitorTests
    Inherits JobTestBase

    ''' <summary>
    ''' View returns grdMain's main view as a GridView; the DirectCast throws if that view is of
    ''' another kind.
    ''' </summary>
    Private Shared Function View(monitor As Form) As DevExpress.XtraGrid.Views.Grid.GridView
        Return DirectCast(FindControl(Of DevExpress.XtraGrid.GridControl)(monitor, "grdMain").MainView, DevExpress.XtraGrid.Views.Grid.GridView)
    End Function

    <Fact>
    Public Sub J03_J06_TheMonitorWaitsForItsListFilterThenLoadsWhatItsFiltersGive()
        RunSta(Sub()
                   Handler.OpenMonitor(Of Sale)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single()
                   ' The status list loads in the background; until it is ready no list loads.
                   Assert.True(monitor.IsFilterReady() OrElse View(monitor).RowCount = 0)
                   WaitFor(Function() monitor.GridControl.Enabled AndAlso View(monitor).RowCount = 2)
                   Assert.True(monitor.IsFilterReady())
                   Dim statuses = FindControl(Of CheckedListBoxControl)(monitor, "lstMain")
                   ' The Lead item's index is looked up by its text; Single fails if the status is
                   ' missing or listed twice.
                   Dim lead = Enumerable.Range(0, statuses.ItemCount).Single(Function(i) statuses.GetItemText(i) = "Lead")
                   statuses.SetItemChecked(lead, True)
                   ' Ticking Lead narrows the list to one sale, 74.
                   Reload(monitor, 1)
                   Assert.Equal(74, View(monitor).GetRowCellValue(0, "ID"))
                   monitor.Close()
               End Sub)
        ' The client connection is closed only after the UI work on the STA thread has finished.
        CommunicationModule.CurrentBmsClient.Disconnect()
    End Sub

    <Fact>
    Public Sub J03_AnExportedListIsSavedAndItsAuditRowSaysWhoExportedHowManyRows()
        Dim file = Path.Combine(Folder, "sales.csv")
        RunSta(Sub()
                   Handler.OpenMonitor(Of Sale)()
                   Dim monitor = Handler.OpenForms.OfType(Of BaseMonitor).Single()
                   WaitFor(Function() monitor.GridControl.Enabled AndAlso View(monitor).RowCount = 2)
                   ' The save dialog: the listing's name is offered; the user names the file and saves.
                   Dim timer As New Timer With {.Interval = 50}
                   AddHandler timer.Tick, Sub()
                                              Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType.Name = "DialogForm")
                                              If dlg Is Nothing Then Return
                                              timer.Stop()
                                              ' The combo is found by the listing name the program
                                              ' suggests, and its text is overwritten with the
                                              ' test's path.
                                              Dim name = AllControls(dlg).OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith("BMS_Sales_Listing_"))
                                              name.Text = file
                                              AllControls(dlg).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                          End Sub
                   timer.Start()
                   ' btnExportCSV is a non-public property of BaseMonitor, so it is read by
                   ' reflection and clicked like the toolbar button.
                   DirectCast(GetType(BaseMonitor).GetProperty("btnExportCSV", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(monitor), DevExpress.XtraBars.BarButtonItem).PerformClick()
                   monitor.Close()
               End Sub)
        CommunicationModule.CurrentBmsClient.Disconnect()
        ' The grid showed two rows, so three lines in the file are those two rows and a header
        ' line.
        Assert.Equal(3, IO.File.ReadAllLines(file).Length)
        Using s = DataModule.CreateSession()
            ' Single fails unless the export wrote exactly one audit row with this event.
            Dim audit = New XPCollection(Of Audit)(s).Single(Function(a) a.AuditEvent = "monitor export")
            Assert.Equal("Sale", audit.LinkTable)
            ' The comment names the exporting user, the listing, its row count of 2 and, since no
            ' filter was set, the words no filter.
            Assert.Equal("admin exported Sales which had 2 rows, with a filter of no filter", audit.Comment)
            Assert.Contains("csv", audit.Value)
        End Using
    End Sub

    <Fact>
    Public Sub J04_AnAddressControlWritesItsEditsToTheRecordAndIsLockedWhenReadOnly()
        RunSta(Sub()
                   ' The address control is hosted in a shown form so it gets a handle and its
                   ' bindings can be set up.
                   Using s = DataModule.CreateSession(), f As New Form With {.Size = New Size(600, 300)}
                       Dim client = s.GetObjectByKey(Of Entity)(44)
                       Dim address As New BelnorexAddress With {.Dock = DockStyle.Top}
                       f.Controls.Add(address)
                       f.Show()
                       address.BindObject(client, Entity.Fields.Street, Entity.Fields.Street2, Entity.Fields.Suburb, Entity.Fields.State, Entity.Fields.PostCode, Entity.Fields.Country)
                       Dim street = FindControl(Of TextEdit)(address, "txtAddress1")
                       ' Binding completes after BindObject returns, so the test waits until the
                       ' street editor shows the record's street and has a data binding.
                       WaitFor(Function() street.Text = client.Street AndAlso street.DataBindings.Count > 0)
                       street.EditValue = "7 New Rd"
                       ' PostValues writes the editor's value to the record; without it,
                       ' client.Street would still hold the old street.
                       address.PostValues()
                       Assert.Equal("7 New Rd", client.Street)
                       address.IsReadOnly = True
                       Assert.False(street.Enabled)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub J05_AContactGridBindsTheClientsContactsOnlyOnceItIsShown()
        RunSta(Sub()
                   Using s = DataModule.CreateSession(), f As New Form With {.Size = New Size(600, 300)}
                       ' The grid starts hidden, so the test can show that setting Collection does
                       ' not bind it.
                       Dim grid As New BelnorexGridContact With {.Dock = DockStyle.Fill, .Visible = False}
                       f.Controls.Add(grid)
                       f.Show()
                       Dim contacts = s.GetObjectByKey(Of Entity)(42).Contacts
                       grid.Collection = contacts
                       Dim gc = FindControl(Of DevExpress.XtraGrid.GridControl)(grid, "gcContact")
                       ' While the grid is hidden its inner grid has no data source.
                       Assert.Null(gc.DataSource)
                       grid.Visible = True
                       ' Showing the grid binds that very collection instance, which the Is
                       ' comparison checks.
                       WaitFor(Function() gc.DataSource Is contacts)
                   End Using
               End Sub)
    End Sub

End Class
