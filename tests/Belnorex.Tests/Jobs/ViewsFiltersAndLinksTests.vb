Imports Belnorex.Communication
Imports Belnorex.Extensions
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>Views, filters, recent items and drag-drop links on the seed data.</summary>
Public Class ViewsFiltersAndLinksTests
    Inherits DataTestBase

    <Fact>
    Public Sub J59_AFieldAddedAsAColumnToTheMonitorLoadsItsValueBesideTheBuiltInView()
        ' The monitor needs a signed-in user, a client connection and a registered form handler
        ' before it is opened.
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        Dim handler As New FormHandler
        DefaultFormHandler.RegisterHandler(handler)
        ' pump runs the message loop for a fixed 1.5 seconds, giving background loads time to
        ' finish; it does not wait on a condition.
        Dim pump = Sub()
                       Dim until = Date.Now.AddSeconds(1.5)
                       Do While Date.Now < until
                           Application.DoEvents()
                           Threading.Thread.Sleep(20)
                       Loop
                   End Sub
        RunSta(Sub()
                   handler.OpenMonitor(Of Sale)()
                   Dim monitor = handler.OpenForms.OfType(Of BaseMonitor).Single()
                   Dim view = DirectCast(FindControl(Of DevExpress.XtraGrid.GridControl)(monitor, "grdMain").MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                   pump()
                   Dim age As BelnorexFieldItem
                   Using s = DataModule.CreateSession()
                       ' The Age field is taken from Sale's field tree; Single requires exactly
                       ' one field with that caption.
                       age = BelnorexFieldItem.GetFields(s, s.GetClassInfo(GetType(Sale)), Nothing).Single(Function(f) f.Caption = "Age")
                   End Using
                   ' The field is added as a column to the existing view, and a reload must fill
                   ' it while the built-in SaleDate column stays visible.
                   view.AddColumn(GetType(Sale), age, False, Nothing)
                   monitor.LoadData()
                   pump()
                   Assert.True(view.Columns.ColumnByFieldName("SaleDate").Visible)
                   Assert.True(view.RowCount > 0)
                   Assert.NotNull(view.GetRowCellValue(0, view.Columns.ColumnByFieldName(age.Field)))
                   monitor.Close()
               End Sub)
        ' The connection is closed after the STA thread has finished with the monitor.
        CommunicationModule.CurrentBmsClient.Disconnect()
    End Sub

    <Fact>
    Public Sub J62_TheDatePresetGivesTheMonitorItsFinancialYear()
        ' The monitor as the handler builds it, not shown, so no list loads in the background.
        RunSta(Sub()
                   Using monitor As New frmSaleMonitor
                       FindControl(Of BelnorexFilterDate)(monitor, "FilterDate").SetDateFilter(BelnorexFilterDate.FilterDateType.FinancialYear)
                       ' The financial year starts on 1 July, so January to June belong to the
                       ' year that began the previous July; in March 2026 y is 2025 and the range
                       ' runs from 2025-07-01 to 2026-06-30.
                       Dim y = If(Date.Now.Month <= 6, Date.Now.Year - 1, Date.Now.Year)
                       ' The criteria is checked as text: a Between on SaleDate with both boundary
                       ' dates in yyyy-MM-dd form.
                       Dim text = monitor.GetCriteria().Value.ToString()
                       Assert.Contains("[SaleDate] Between(", text)
                       Assert.Contains(New Date(y, 7, 1).ToString("yyyy-MM-dd"), text)
                       Assert.Contains(New Date(y + 1, 6, 30).ToString("yyyy-MM-dd"), text)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub J62_ACustomRangeTakesInTheWholeOfItsEndDay()
        ' Job 116 is called on 8 Dec 2026 at 9:00; the range ends that day.
        DataModule.SignIn("admin")
        RunSta(Sub()
                   Using monitor As New frmJobMonitor, s = DataModule.CreateSession()
                       Dim filter = FindControl(Of BelnorexFilterDate)(monitor, "FilterDate")
                       filter.SetDateFilter(BelnorexFilterDate.FilterDateType.Custom)
                       FindControl(Of DevExpress.XtraEditors.DateEdit)(filter, "dteStartDate").EditValue = New Date(2026, 12, 1)
                       FindControl(Of DevExpress.XtraEditors.DateEdit)(filter, "dteEndDate").EditValue = New Date(2026, 12, 8)
                       ' The monitor's criteria is used directly as the query, so job 116 at 9:00
                       ' on the end day is returned only if the range takes in that whole day.
                       Dim jobs As New DevExpress.Xpo.XPCollection(Of Job)(s, monitor.GetCriteria().Value)
                       Assert.Contains(116, jobs.Select(Function(j) j.ID))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub J60_ASharedViewIsWrittenByItsOwnerSuperUsersAndWriteSharesOnly()
        Using s = DataModule.CreateSession()
            Dim view = s.GetObjectByKey(Of UICustomisation)(129)
            ' For view 129, users 24 and 23 may write and user 25 may not until the view's single
            ' share is given write access.
            Assert.True(view.CanWrite(24))
            Assert.True(view.CanWrite(23))
            Assert.False(view.CanWrite(25))
            view.SharedWith.Single().CanWrite = True
            Assert.True(view.CanWrite(25))
        End Using
    End Sub

    <Fact>
    Public Sub J60_TheUsersOwnDefaultComesBeforeTheStartupDefaultAndTheGlobalDefaultIsItsOwn()
        ' The manager is one for the program; this test gives it the test's data file.
        Dim current = GetType(UICustomisationManager).GetField("fCurrent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        ' Clearing fCurrent makes Current build a new manager on this test's data; clearing it
        ' again afterwards stops later tests getting this one.
        current.SetValue(Nothing, Nothing)
        Try
            ' The async checks run on the thread pool, and GetResult blocks the test until they
            ' finish, rethrowing any failed assertion.
            Task.Run(Async Function()
                         Dim m = UICustomisationManager.Current
                         Const key = "frmSaleMonitorgrdvMain"
                         ' Before any change, view 129 is the default found for this key and there
                         ' is no global default.
                         Assert.Equal(129, (Await m.GetDefaultAnyAsync(key)).ID)
                         Assert.Null(Await m.GetDefaultGlobalAsync(key))
                         Dim mine = Await m.CreateAsync(key, "")
                         mine.Title = "Mine"
                         ' This record makes the new view the current user's own default; it is
                         ' saved with the session by CommitChangesAsync.
                         Dim d As New UICustomisationDefault(m.Session) With {.User = m.Session.GetCurrentUser(), .UICustomisation = mine}
                         m.Session.GetObjectByKey(Of UICustomisation)(129).GlobalDefault = True
                         Await m.CommitChangesAsync()
                         ' Once committed, the user's own default wins over view 129, which is now
                         ' returned only as the global default.
                         Assert.Same(mine, Await m.GetDefaultAnyAsync(key))
                         Assert.Same(mine, Await m.GetDefaultUserAsync(key))
                         Assert.Equal(129, (Await m.GetDefaultGlobalAsync(key)).ID)
                     End Function).GetAwaiter().GetResult()
        Finally
            current.SetValue(Nothing, Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub J64_AnAllowSetInTheRoleEditorIsSavedToTheRole()
        ' The current user lacks the permission before the edit; a new session is used each time
        ' so the check reads stored data.
        Assert.False(DataModule.CreateSession().GetCurrentUser().HasPermission("Sale.Access.Modify"))
        RunSta(Sub()
                   Using s = DataModule.CreateSession(), editor As New BelnorexRoleEditor
                       editor.CurrentRole = s.GetObjectByKey(Of UserRole)(3)
                       Dim tree = FindControl(Of DevExpress.XtraTreeList.TreeList)(editor, "tlList")
                       ' find returns the first node whose record has the wanted code key,
                       ' searching each node's children when the node itself does not match, and
                       ' Nothing when no node matches; the lambda calls itself through the
                       ' captured variable, which is assigned before the first call.
                       Dim find As Func(Of DevExpress.XtraTreeList.Nodes.TreeListNodes, DevExpress.XtraTreeList.Nodes.TreeListNode) =
                           Function(nodes) nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().Select(Function(n) If(DirectCast(tree.GetDataRecordByNode(n), SecurityUi).Item.CodeKey = "Sale.Access.Modify", n, find(n.Nodes))).FirstOrDefault(Function(n) n IsNot Nothing)
                       ' Setting the value column to 1 on the Sale.Access.Modify node of role 3 is
                       ' the allow, and the assertion afterwards shows the current user gains the
                       ' permission.
                       find(tree.Nodes).SetValue(tree.Columns.ColumnByName("colValue"), 1)
                   End Using
               End Sub)
        Assert.True(DataModule.CreateSession().GetCurrentUser().HasPermission("Sale.Access.Modify"))
    End Sub

    <Fact>
    Public Sub J65_TheFieldTreeHidesAFieldItsPermissionDeniesTheUser()
        ' fields signs in as the given user, so the field tree for SecuredRecord is built under
        ' that user's permissions.
        Dim fields = Function(user As String)
                         DataModule.SignIn(user)
                         Using s = DataModule.CreateSession()
                             Return BelnorexFieldItem.GetFields(s, s.GetClassInfo(GetType(SecuredRecord)), Nothing).Select(Function(f) f.Caption).ToList()
                         End Using
                     End Function
        Dim sam = fields("sam")
        Assert.Contains("Note", sam)
        ' Sam may see Note but not Commission, while Mary's tree includes Commission.
        Assert.DoesNotContain("Commission", sam)
        Assert.Contains("Commission", fields("mary"))
    End Sub

    <Fact>
    Public Sub J66_TheRecentItemsMenuListsTheClientTheUserOpened()
        DataModule.SignIn("admin")
        CommunicationModule.Connect(DataModule.CurrentUserId, "admin", "Alex Admin")
        Dim handler As New FormHandler
        DefaultFormHandler.RegisterHandler(handler)
        RunSta(Sub()
                   ' Opening client 42 makes it a recent item for the signed-in user.
                   Dim client = DirectCast(handler.OpenDetailForm(Of Entity)(42), BaseDetailForm)
                   Using frm As New Form
                       Dim manager As New DevExpress.XtraBars.BarManager With {.Form = frm}
                       Dim bar As New DevExpress.XtraBars.Bar(manager, "Menu")
                       Dim recent As New DevExpress.XtraBars.BarSubItem(manager, "Recent Clients")
                       bar.AddItem(recent)
                       ' One 10-second deadline covers both waits: first for the client to load,
                       ' then for the recent menu to be filled.
                       Dim until = Date.Now.AddSeconds(10)
                       Do Until client.DetailItem IsNot Nothing OrElse Date.Now > until
                           Application.DoEvents()
                           Threading.Thread.Sleep(20)
                       Loop
                       ' The handler fills the "Recent Clients" submenu, which must end with
                       ' exactly one link, the opened client.
                       Dim h As New RecentItemHandler(GetType(Entity), recent)
                       Do Until recent.ItemLinks.Count > 0 OrElse Date.Now > until
                           Application.DoEvents()
                           Threading.Thread.Sleep(20)
                       Loop
                       Assert.Equal("Harbour Cafe", recent.ItemLinks.Single().Item.Caption)
                   End Using
                   ' Ignoring changes on close means the client form closes without a save prompt.
                   client.IgnoreChangesOnClose = True
                   client.Close()
                   CommunicationModule.CurrentBmsClient.Disconnect()
               End Sub)
    End Sub

    <Fact>
    Public Sub J67_TheRegisteredLinkActionAllowsAndRefusesDropsByType()
        ' Registering the vendor commission invoice item action is what makes the drop checks
        ' below give their answers.
        BelnorexDragDropLinkActionVendorCommissionInvoiceItem.Register()
        ' info builds link info for a type and ID, standing for the dragged or target record.
        Dim info = Function(t As Type, id As Integer) New BelnorexDragDropLinkInfo With {.DataType = t, .ID = id}
        ' A vendor service may be dropped on a vendor service commission, but not on a sale or an
        ' entity.
        Assert.True(BelnorexDragDropLinkController.IsDropAllowed(New BelnorexDragDropLinkEventArgs(info(GetType(VendorService), 1), info(GetType(VendorServiceCommission), 2))))
        Assert.False(BelnorexDragDropLinkController.IsDropAllowed(New BelnorexDragDropLinkEventArgs(info(GetType(VendorService), 1), info(GetType(Sale), 2))))
        Assert.False(BelnorexDragDropLinkController.IsDropAllowed(New BelnorexDragDropLinkEventArgs(info(GetType(VendorService), 1), info(GetType(Entity), 2))))
        ' A drag with a sale as source and no target is not allowed.
        Assert.False(BelnorexDragDropLinkController.IsDragAllowed(New BelnorexDragDropLinkEventArgs(info(GetType(Sale), 0), Nothing)))
        ' The registered instance is removed so the action does not stay in the shared list for
        ' other tests.
        BelnorexDragDropLinkController.Actions.Remove(BelnorexDragDropLinkActionVendorCommissionInvoiceItem.Instance)
    End Sub

End Class
