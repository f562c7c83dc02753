Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports Belnorex.Actions
Imports Belnorex.Communication
Imports Belnorex.Communication.Services
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.xUi

''' <summary>J02, J08: a record's detail form as the program's form handler opens it, with the seed data in a fresh data file.</summary>
Public Class DetailFormTests
    Inherits DataTestBase

    ''' <summary>
    ''' One handler serves every form a test opens. SignIn makes it the default handler, and
    ''' CloseAll(Handler) closes the forms it holds.
    ''' </summary>
    Private ReadOnly Handler As New FormHandler

    ''' <summary>
    ''' Signs the user into the data layer, then connects the communication module with that user's
    ''' id, login and full name read from a session. Every test here calls it before opening a form.
    ''' </summary>
    Private Sub SignIn(user As String)
        DataModule.SignIn(user)
        Using s = DataModule.CreateSession()
            CommunicationModule.Connect(DataModule.CurrentUserId, user, s.GetCurrentUser().Fullname)
        End Using
        DefaultFormHandler.RegisterHandler(Handler)
    End Sub

    ''' <summary>
    ''' With no id, the actions decide what opens, such as a new record or a record by id. The wait
    ''' covers a detail item that is loaded after the form appears, and DoEvents runs the messages
    ''' still queued.
    ''' </summary>
    Private Function Open(Of T As BaseObject)(Optional id As Object = Nothing, Optional actions As FormActionCollection = Nothing) As BaseDetailForm
        Dim f = DirectCast(Handler.OpenDetailForm(GetType(T), id, actions), BaseDetailForm)
        WaitFor(Function() f.DetailItem IsNot Nothing)
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Single fails if the form's bar manager has no item with that name, or more than one.
    ''' </summary>
    Private Shared Function Item(f As BaseDetailForm, name As String) As BarItem
        Return f.BarManager.Items.Cast(Of BarItem).Single(Function(i) i.Name = name)
    End Function

    ''' <summary>Answers the next message box with the given button.</summary>
    Private Shared Sub Answer(result As DialogResult)
        ' Must be called before the action that shows the box; it clicks the first button whose
        ' DialogResult matches.
        WhenShown(Of XtraMessageBoxForm)(Sub(m) m.Controls.OfType(Of SimpleButton).First(Function(b) b.DialogResult = result).PerformClick())
    End Sub

    ''' <summary>
    ''' Each call opens its own session, so it returns stored values and not the form's edited
    ''' objects.
    ''' </summary>
    Private Shared Function Stored(Of T)(id As Integer) As T
        Using s = DataModule.CreateSession()
            Return s.GetObjectByKey(Of T)(id)
        End Using
    End Function

    <Fact>
    Public Sub SaveStoresAnEditCancelReloadsTheStoredValuesAndF4Closes()
        SignIn("sam")
        RunSta(Sub()
                   Dim f = Open(Of Sale)(73)
                   Dim reference = FindControl(Of TextEdit)(f, "txtClientReference")
                   reference.EditValue = "HC-SAVED"
                   ' The edit alone is enough to enable Save.
                   Assert.True(Item(f, "basemnuSave").Enabled)
                   Item(f, "basemnuSave").PerformClick()
                   Assert.Equal("HC-SAVED", Stored(Of Sale)(73).ClientReference)
                   ' After a save with no further edits, Save is disabled again.
                   Assert.False(Item(f, "basemnuSave").Enabled)

                   reference.EditValue = "HC-DROPPED"
                   ' Cancel asks for confirmation first; answering Yes makes the form drop the
                   ' unsaved "HC-DROPPED" and reload the stored "HC-SAVED", as the next two checks
                   ' show.
                   Answer(DialogResult.Yes)
                   Item(f, "basemnuCancel").PerformClick()
                   Assert.Equal("HC-SAVED", reference.EditValue)
                   Assert.Equal("HC-SAVED", DirectCast(f.DetailItem, Sale).ClientReference)

                   ' F4 is sent by calling the form's protected OnKeyUp through reflection;
                   ' afterwards the form must be disposed or hidden.
                   f.GetType.GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {New KeyEventArgs(Keys.F4)})
                   Assert.True(f.IsDisposed OrElse Not f.Visible)
                   CloseAll(Handler)
               End Sub)
    End Sub

    <Fact>
    Public Sub ANewSaleForAClientAndDealerIsDroppedOnCancel()
        SignIn("sam")
        ' The sale count is taken before the form opens, so the count at the end shows whether a
        ' row was added.
        Dim count As Integer
        Using s = DataModule.CreateSession()
            count = s.GetObjectCount(Of Sale)(Nothing)
        End Using
        RunSta(Sub()
                   ' No id is passed; the two actions make a new sale with client 43 and dealer
                   ' 19.
                   Dim f = Open(Of Sale)(actions:=New FormActionCollection(New ActionNewWithClient(43), New ActionNewWithDealer(19)))
                   Dim sale = DirectCast(f.DetailItem, Sale)
                   Assert.True(sale.IsNew)
                   Assert.Equal(43, sale.Client.ID)
                   Assert.Equal(19, sale.Dealer.ID)
                   ' An unsaved record's title starts with "(new)".
                   Assert.StartsWith("(new)", f.Text)
                   Answer(DialogResult.Yes)
                   Item(f, "basemnuCancel").PerformClick()
                   Application.DoEvents()
                   Assert.True(f.IsDisposed OrElse Not f.Visible)
                   CloseAll(Handler)
               End Sub)
        Using s = DataModule.CreateSession()
            ' An unchanged count means the cancelled new sale was never stored.
            Assert.Equal(count, s.GetObjectCount(Of Sale)(Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub ANewSaleWithItsDealerAndCategoryPickedIsSavedAndClosed()
        SignIn("sam")
        RunSta(Sub()
                   Dim f = Open(Of Sale)(actions:=New FormActionCollection(New ActionNewWithClient(42)))
                   ' Dealer 19 and category 69 are chosen by setting the lookups' key values.
                   FindControl(Of LookUpEdit)(f, "lkpDealer").EditValue = 19
                   FindControl(Of LookUpEdit)(f, "lkpCategory").EditValue = 69
                   FindControl(Of TextEdit)(f, "txtClientReference").EditValue = "HC-NEW"
                   Item(f, "basemnuSaveClose").PerformClick()
                   Assert.True(f.IsDisposed OrElse Not f.Visible)
                   CloseAll(Handler)
               End Sub)
        Using s = DataModule.CreateSession()
            ' The reference "HC-NEW" is set only by this test, so it finds the saved sale.
            Dim sale = s.FindObject(Of Sale)(DevExpress.Data.Filtering.CriteriaOperator.Parse("ClientReference = 'HC-NEW'"))
            Assert.Equal(42, sale.Client.ID)
            Assert.Equal(19, sale.Dealer.ID)
            Assert.Equal(69, sale.Category.ID)
        End Using
    End Sub

    <Fact>
    Public Sub ASaleOpensByTheIdItsActionCarriesAndASingleInstanceActionBringsItForward()
        SignIn("sam")
        RunSta(Sub()
                   Dim f = Open(Of Sale)(actions:=New FormActionCollection(New ActionOpenID(73)))
                   Assert.Equal(73, f.DetailItem.GetID)
                   ' Opening a sale again with ActionSingleInstance returns the form that is
                   ' already open, and only one detail form stays open.
                   Assert.Same(f, Handler.OpenDetailForm(Of Sale)(New FormActionCollection(New ActionSingleInstance)))
                   Assert.Single(Handler.OpenForms.OfType(Of IDetailForm))
                   CloseAll(Handler)
               End Sub)
    End Sub

    <Fact>
    Public Sub ASaleOpenedToViewItsMobileShowsItNestedAndStoresItWithTheSale()
        SignIn("sam")
        RunSta(Sub()
                   ' ActionView with the Mobiles item type and id 104, combined with
                   ' ActionOpenNested, opens mobile 104 as a child form of sale 73.
                   Dim f = Open(Of Sale)(73, New FormActionCollection(New ActionView(ActionView.ItemTypeEnum.Mobiles, 104), New ActionOpenNested))
                   Dim child = DirectCast(f.ChildForms.Single(), BaseDetailForm)
                   WaitFor(Function() child.DetailItem IsNot Nothing)
                   Assert.Equal(104, child.DetailItem.GetID)
                   FindControl(Of TextEdit)(child, "txtMobileNumber").EditValue = "0400999999"
                   ' The child is saved and closed first and the parent after it. The stored
                   ' number is checked only after both saves.
                   Assert.True(child.Save())
                   child.Close()
                   Assert.True(f.Save())
                   CloseAll(Handler)
               End Sub)
        Assert.Equal("0400999999", Stored(Of MobileContract)(104).MobileNumber)
    End Sub

    <Fact>
    Public Sub ClosingWithUnsavedChangesAsksAndSaves()
        SignIn("sam")
        RunSta(Sub()
                   Dim f = Open(Of Sale)(73)
                   FindControl(Of TextEdit)(f, "txtClientReference").EditValue = "HC-ON-CLOSE"
                   Dim caption As String = Nothing
                   ' Registered before Close so it can capture the caption of the box that Close
                   ' raises and answer Yes, which saves.
                   WhenShown(Of XtraMessageBoxForm)(Sub(m)
                                                        caption = m.Text
                                                        m.Controls.OfType(Of SimpleButton).First(Function(b) b.DialogResult = DialogResult.Yes).PerformClick()
                                                    End Sub)
                   f.Close()
                   Assert.Equal("Record modified", caption)
                   Assert.True(f.IsDisposed OrElse Not f.Visible)
                   CloseAll(Handler)
               End Sub)
        Assert.Equal("HC-ON-CLOSE", Stored(Of Sale)(73).ClientReference)
    End Sub

    <Fact>
    Public Sub TheRecordsReportsAreThoseOfTheUsersRoles()
        ' Report 127 is limited to role 5 alone: its other roles are removed first, then the
        ' change is saved.
        Using s = DataModule.CreateSession()
            Dim report = s.GetObjectByKey(Of ReportInfo)(127)
            For Each r In report.UserRoles.ToList
                report.UserRoles.Remove(r)
            Next
            report.UserRoles.Add(s.GetObjectByKey(Of UserRole)(5))
            report.Save(True, True, True)
        End Using
        ' Signs in the given user and opens sale 73. The menu counts as built once "Refresh Report
        ' Listing" appears, and then every caption is collected.
        Dim reports = Function(user As String)
                          SignIn(user)
                          Dim titles As List(Of String) = Nothing
                          RunSta(Sub()
                                     Dim f = Open(Of Sale)(73)
                                     Dim menu = DirectCast(Item(f, "basemnuReport"), BarSubItem)
                                     WaitFor(Function() menu.ItemLinks.Cast(Of BarItemLink).Any(Function(l) l.Item.Caption = "Refresh Report Listing"))
                                     titles = menu.ItemLinks.Cast(Of BarItemLink).Select(Function(l) l.Item.Caption).ToList
                                     CloseAll(Handler)
                                 End Sub)
                          Return titles
                      End Function
        ' After the role change, only admin's list holds "Sale summary".
        Assert.DoesNotContain("Sale summary", reports("sam"))
        Assert.Contains("Sale summary", reports("admin"))
    End Sub

    <Fact>
    Public Sub AReportOfTheRecordOpensInTheReportViewerOnTheRecordsKey()
        SignIn("sam")
        RunSta(Sub()
                   Dim f = Open(Of Sale)(73)
                   Dim menu = DirectCast(Item(f, "basemnuReport"), BarSubItem)
                   WaitFor(Function() menu.ItemLinks.Cast(Of BarItemLink).Any(Function(l) l.Item.Caption = "Sale summary"))
                   menu.ItemLinks.Cast(Of BarItemLink).First(Function(l) l.Item.Caption = "Sale summary").Item.PerformClick()
                   ' Clicking the report opens exactly one report viewer through the handler,
                   ' filtered to the record's key, "[ID] = 73".
                   Dim viewer = Handler.OpenForms.OfType(Of frmReportViewer).Single()
                   Assert.Equal(127, viewer.Report.ID)
                   Assert.Equal("[ID] = 73", viewer.Criteria.ToString)
                   CloseAll(Handler)
               End Sub)
    End Sub

    <Fact>
    Public Sub ANewNestedRecordIsSavedIntoItsParentFormsSession()
        SignIn("sam")
        RunSta(Sub()
                   Dim parent = Open(Of Sale)(73)
                   ' The nested form is given the parent's session, and with no id it creates a
                   ' new MobileContract.
                   Dim child = DirectCast(Handler.OpenNestedDetailForm(GetType(MobileContract), parent.Session, parent), BaseDetailForm)
                   WaitFor(Function() child.DetailItem IsNot Nothing)
                   Assert.True(child.DetailItem.IsNew)
                   FindControl(Of TextEdit)(child, "txtMobileNumber").EditValue = "0400111222"
                   Assert.True(child.Save())
                   ' After the child's save, the new contract is among the parent session's
                   ' objects waiting to be saved, so the child's save went into that shared
                   ' session.
                   Assert.Contains(parent.Session.This.GetObjectsToSave().OfType(Of MobileContract), Function(m) m.MobileNumber = "0400111222")
                   Assert.Contains(child, parent.ChildForms)
                   CloseAll(Handler)
               End Sub)
    End Sub

    <Fact>
    Public Sub ARecordLockedByAnotherUserOpensReadOnly()
        SignIn("sam")
        ' A second client connection as user 24 locks sale 73 before sam opens it.
        Dim other As New BmsClient(CommunicationModule.Setting("AppServer", "local"), 24, "mary", "Mary Manager")
        other.SetObjectLock(GetType(Sale), 73, True, 0)
        Dim title As String = Nothing
        Try
            RunSta(Sub()
                       ' Opening a locked record shows a "Read Only Record" box while Open is
                       ' still running. A timer polls every 50 ms, records the box's title and
                       ' closes it, so Open can go on.
                       Dim t As New Windows.Forms.Timer With {.Interval = 50}
                       AddHandler t.Tick, Sub()
                                              Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Text = "Read Only Record")
                                              If box Is Nothing Then Return
                                              t.Stop()
                                              title = box.Text
                                              box.Close()
                                          End Sub
                       t.Start()
                       Dim f = Open(Of Sale)(73)
                       WaitFor(Function() title IsNot Nothing)
                       Dim label = FindControl(Of LabelControl)(f, "baselblReadOnly")
                       ' The read-only label names who holds the lock and when it was taken.
                       Assert.Matches("locked by Mary Manager at\s+\w+ \d+/\d+/\d+ \d+:\d+", label.Text)
                       Assert.True(FindControl(Of TextEdit)(f, "txtClientReference").Properties.ReadOnly)
                       CloseAll(Handler)
                   End Sub)
        Finally
            ' The second connection is closed even when an assertion above fails.
            other.Disconnect()
        End Try
    End Sub

    <Fact>
    Public Sub AfterTheSettingsInactivityTimesTheRecordIsWarnedThenSavedReleasedAndReadOnly()
        Using s = DataModule.CreateSession()
            Dim setting = s.GetSetting()
            ' The warning comes after 3 and closure after 5, in minutes, the same unit the
            ' LastTouched shifts below use.
            setting.FileInactivityWarningTime = 3
            setting.FileInactivityClosureTime = 5
            setting.Save(True, True, True)
        End Using
        SignIn("sam")
        RunSta(Sub()
                   Dim f = Open(Of Sale)(73)
                   FindControl(Of TextEdit)(f, "txtClientReference").EditValue = "HC-IDLE"
                   ' Four minutes of idleness is past the warning time of 3 but short of the
                   ' closure time of 5.
                   f.LastTouched = Date.Now.AddMinutes(-4)
                   ' UpdateRecordStatus returns a task whose IsCompleted the test waits on before
                   ' checking the alert.
                   Dim warned = f.UpdateRecordStatus(True)
                   WaitFor(Function() warned.IsCompleted)
                   WaitFor(Function() Application.OpenForms.OfType(Of DevExpress.XtraBars.Alerter.AlertForm).Any(Function(a) a.Info.Text.Contains("Inactivity Warning")))
                   Assert.True(FindControl(Of FlowLayoutPanel)(f, "basepanelInactivity").Visible)
                   ' At the warning stage the record can still be edited.
                   Assert.False(FindControl(Of TextEdit)(f, "txtClientReference").Properties.ReadOnly)

                   ' Six minutes is past the closure time of 5.
                   f.LastTouched = Date.Now.AddMinutes(-6)
                   Dim status = f.UpdateRecordStatus(True)
                   WaitFor(Function() status.IsCompleted)
                   Assert.True(FindControl(Of TextEdit)(f, "txtClientReference").Properties.ReadOnly)
                   ' A lock owner id of 0 means no user holds the lock on sale 73 any more.
                   Assert.Equal(0, CommunicationModule.CurrentBmsClient.IsObjectLocked(GetType(Sale), 73, 0).LockedByUserId)
                   CloseAll(Handler)
               End Sub)
        ' The pending "HC-IDLE" edit was stored when the form closed the record for inactivity.
        Assert.Equal("HC-IDLE", Stored(Of Sale)(73).ClientReference)
    End Sub
End Class
