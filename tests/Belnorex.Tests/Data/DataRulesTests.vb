Imports System.IO
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports DevExpress.Data.Filtering

''' <summary>
''' Checks data-layer rules against the seed copy that DataTestBase opens for each test. Most tests
''' look up seed records by a unique field value and compare the results with figures fixed by the
''' seed.
''' </summary>
Public Class DataRulesTests
    Inherits DataTestBase

    ''' <summary>
    ''' Holder handed to Sale.GetError, which fills ErrorText; the test reads the text back from it
    ''' afterwards.
    ''' </summary>
    Public Class ErrorText
        Public Property ErrorText As String
    End Class

    ''' <summary>
    ''' Parses the criteria text with DevExpress CriteriaOperator.Parse, so text values inside it go
    ''' in single quotes, as in "[Code] = 'HO'".
    ''' </summary>
    Private Shared Function Find(Of T)(s As BelnorexSession, criteria As String) As T
        Return s.FindObject(Of T)(CriteriaOperator.Parse(criteria))
    End Function

    ''' <summary>
    ''' Looks a user up by the Username field; the name is placed straight into the criteria text.
    ''' </summary>
    Private Shared Function UserNamed(s As BelnorexSession, name As String) As User
        Return Find(Of User)(s, $"[Username] = '{name}'")
    End Function

    <Fact>
    Public Sub SignInTakesAnActiveUserByName()
        ' Signing in with an unknown name gives False. The session created after the successful
        ' sign-in carries that user's ID and full name.
        Assert.True(DataModule.SignIn("mary"))
        Assert.False(DataModule.SignIn("nobody"))
        Using s = DataModule.CreateSession()
            Assert.Equal(UserNamed(s, "mary").ID, s.UserId)
            Assert.Equal("Mary Manager", s.GetCurrentUser().Fullname)
        End Using
    End Sub

    <Fact>
    Public Sub ASaleWithoutClientHasErrorsAndReportsThem()
        Using s = DataModule.CreateSession()
            Dim sale As New Sale(s)
            ' A sale fresh from the constructor already fails validation: the client check holds
            ' without any field being set. Save then throws InvalidOperationException rather than
            ' storing the record.
            Assert.True(sale.HasErrors)
            Dim info As New ErrorText
            sale.GetError(info)
            Assert.Contains("Client is required", info.ErrorText)
            Assert.Throws(Of InvalidOperationException)(Sub() sale.Save(True, False, False))
        End Using
    End Sub

    <Fact>
    Public Sub TotalsAreComputedFromTheRecords()
        Using s = DataModule.CreateSession()
            Dim m = Find(Of Material)(s, "[Description] = 'IP desk phone'")
            ' The expected figures are sums over the seed's records, so changing the seed's
            ' records for this material, plan or sale changes them.
            Assert.Equal(756D, m.TotalSellPrice)
            Assert.Equal(376D, m.TotalGrossProfit)
            ' With no criteria, FindObject returns whichever call plan it meets first; the
            ' expected balance and rep gross profit fit the seed's plan.
            Dim plan = s.FindObject(Of CallPlan)(Nothing)
            Assert.Equal(960D, plan.Balance)
            Assert.Equal(220D, plan.TotalRepGrossProfit)
            Assert.Equal(72D, Find(Of Sale)(s, "[Comments] = 'Phone system and two lines'").TotalSalePrice)
        End Using
    End Sub

    <Fact>
    Public Sub ReminderCriteriaFindsOpenRemindersDueByTheDate()
        Using s = DataModule.CreateSession()
            Dim sam = UserNamed(s, "sam").ID
            ' Counts notes with a Count() aggregate evaluated under GetReminderCriteria for the
            ' given date and user; CInt turns the aggregate's boxed result into a number.
            Dim count = Function(d As Date) CInt(s.Evaluate(Of Note)(CriteriaOperator.Parse("Count()"), User.GetReminderCriteria(d, sam)))
            ' The seed's open reminder is due 10 December 2026. A count for the 9th gives 0 and
            ' for the 10th gives 1, so the due date itself is included.
            Assert.Equal(0, count(New Date(2026, 12, 9)))
            Assert.Equal(1, count(New Date(2026, 12, 10)))
            ' Marking the reminder done and committing takes it out of the count, even for a later
            ' date such as the 31st.
            Find(Of Note)(s, "[NoteTitle] = 'Follow up install date'").ReminderDone = True
            s.CommitChanges()
            Assert.Equal(0, count(New Date(2026, 12, 31)))
        End Using
    End Sub

    <Fact>
    Public Sub LockedOrInvoicedRecordsAreReadOnly()
        Using s = DataModule.CreateSession()
            Dim expense = s.FindObject(Of Expense)(Nothing)
            ' With no user and no time the lock is cleared; read-only then follows IsLocked when
            ' it is set directly.
            expense.UpdateLockFromDb(Nothing, Nothing)
            Assert.False(expense.IsReadOnly)
            expense.IsLocked = True
            Assert.True(expense.IsReadOnly)
            Dim sale = Find(Of Sale)(s, "[Comments] = 'NBN upgrade for head office'")
            ' A user alone leaves the sale unlocked. A user together with a time locks it, and the
            ' first read-only reason names that user's full name.
            sale.UpdateLockFromDb(UserNamed(s, "sam"), Nothing)
            Assert.False(sale.IsLocked)
            sale.UpdateLockFromDb(UserNamed(s, "mary"), New Date(2026, 12, 14, 9, 0, 0))
            Assert.True(sale.IsLocked)
            Assert.Contains("Mary Manager", sale.ReadOnlyReason(0))
            Assert.Throws(Of InvalidOperationException)(Sub() sale.Save(True, False, False))
        End Using
    End Sub

    <Fact>
    Public Sub UrgentNotificationsAreMailedAndCountedForTheDailyLimit()
        Using s = DataModule.CreateSession()
            ' The mail pickup directory is pointed into the test's temporary folder and saved, so
            ' each notification lands there as an .eml file that the last assertion counts.
            Dim setting = s.GetSetting()
            setting.MailPickupDirectory = Path.Combine(Folder, "mail")
            setting.Save()
            Dim note = Find(Of Note)(s, "[NoteTitle] = 'Follow up install date'")
            Dim recipients As New List(Of Communication.EmailAddress) From {New Communication.EmailAddress("chris@harbourcafe.example")}
            ' Four sends of the same notification; each is counted below as an urgent one made
            ' today by the signed-in user.
            For i = 1 To 4
                note.SendNotification(recipients, "Please call", String.Empty, False, True, Nothing)
            Next
            ' The note is saved so its notifications are stored before they are counted.
            note.Save(True, False, False)
            ' Today runs from local midnight up to the next local midnight, both converted to UTC
            ' before comparing with CreatedOn. At UTC+10, for example, it runs from 14:00 UTC the
            ' day before to 14:00 UTC on the day.
            Dim urgentToday = s.GetObjectCount(Of NoteNotification)(New GroupOperator(GroupOperatorType.And, New CriteriaOperator() {
                New BinaryOperator(NoteNotification.Fields.CreatedOn, Date.Now.Date.ToUniversalTime, BinaryOperatorType.GreaterOrEqual),
                New BinaryOperator(NoteNotification.Fields.CreatedOn, Date.Now.AddDays(1).Date.ToUniversalTime, BinaryOperatorType.Less),
                New BinaryOperator(NoteNotification.Fields.Urgent, New OperandValue(True), BinaryOperatorType.Equal),
                New BinaryOperator(NoteNotification.Fields.CreatedBy, New OperandValue(s.UserId), BinaryOperatorType.Equal)}), False, False)
            ' Four urgent notifications exceed the seed's UrgentNoteRestrictionDailyLimit, so this
            ' holds only while that limit is under four.
            Assert.True(urgentToday > s.GetSetting().UrgentNoteRestrictionDailyLimit)
            Assert.Equal(4, Directory.GetFiles(Path.Combine(Folder, "mail"), "*.eml").Length)
        End Using
    End Sub

    <Fact>
    Public Sub InactiveRecordsAreLeftOutUnlessAsked()
        Using s = DataModule.CreateSession()
            ' Without the second argument, GetCollection leaves inactive records out; passing True
            ' brings in the one inactive product, so 5 becomes 6.
            Assert.Equal(5, s.GetCollection(Of VendorServiceProduct)(Nothing).Count)
            Assert.Equal(6, s.GetCollection(Of VendorServiceProduct)(Nothing, True).Count)
        End Using
    End Sub

    <Fact>
    Public Sub PermissionsComeFromTheNearestRoleThatDefinesThem()
        Using s = DataModule.CreateSession()
            Dim sam = UserNamed(s, "sam"), mary = UserNamed(s, "mary")
            ' The same modify permission is refused to one user and granted to the other, who also
            ' gets view access to sales.
            Assert.False(sam.HasPermission("VendorServiceCommission.Access.Modify"))
            Assert.True(mary.HasPermission("VendorServiceCommission.Access.Modify"))
            Assert.True(mary.HasPermission("Sale.Access.View"))
            ' GetRoleIds lists the role itself first and then the other user's role, in that
            ' order, which the array comparison checks.
            Assert.Equal({mary.Role.ID, sam.Role.ID}, mary.Role.GetRoleIds)
        End Using
    End Sub

    <Fact>
    Public Sub UserInfoListsSupervisedUsersAndManagedDealers()
        Using s = DataModule.CreateSession()
            Dim mary = UserNamed(s, "mary")
            Dim info = UserSessionInfo.Get(s, mary.ID, True)
            ' Both lists are sorted before comparing, so the order in which Get returns supervised
            ' users does not matter.
            Assert.Equal({"sam", "tom", "alice"}.Select(Function(n) UserNamed(s, n).ID).OrderBy(Function(i) i), info.SupervisesUserIds.OrderBy(Function(i) i))
            Assert.Equal({mary.Dealer.ID}, info.DealersManagedIds)
        End Using
    End Sub

    <Fact>
    Public Sub TheFirstDealerAssignedBecomesTheSaleDealer()
        Using s = DataModule.CreateSession()
            Dim sale As New Sale(s)
            Dim mary = UserNamed(s, "mary")
            ' The first assignment gives a dealer and a salesperson. The second gives another
            ' dealer and no salesperson, and leaves the sale's dealer and primary salesperson as
            ' the first call set them.
            sale.AssignDealer(mary.Dealer, mary)
            sale.AssignDealer(Find(Of Dealer)(s, "[Code] = 'HO'"), Nothing, 0D)
            Assert.Same(mary.Dealer, sale.Dealer)
            Assert.Same(mary, sale.PrimaryDealerAssignment.SalePerson)
        End Using
    End Sub

    <Fact>
    Public Sub CommittedRecordsAreKeptInTheDataFile()
        Using s = DataModule.CreateSession()
            Dim c As New Entity(s) With {.TradingName = "Corner Store", .Dealer = Find(Of Dealer)(s, "[Code] = 'NSC'")}
            c.Save(True, False, False)
        End Using
        ' Initialize is called again on the same data file without a seed, so the new session can
        ' only find the client if Save wrote it to the file.
        DataModule.Initialize(DataModule.DataFilePath)
        Using s = DataModule.CreateSession()
            Assert.NotNull(s.FindObject(Of Entity)(Entity.Fields.TradingName = "Corner Store"))
        End Using
    End Sub
    <Fact>
    Public Sub SavingRaisesSavedAndClearsTheModifiedState()
        Using s = DataModule.CreateSession()
            Dim client = Find(Of Entity)(s, "[TradingName] = 'Harbour Cafe'")
            Dim saved = 0, changes = 0
            AddHandler client.Saved, Sub(o) saved += 1
            ' ModifiedStateChanged fires twice: once when the phone change makes the client
            ' modified and once when Save clears it. Saved fires once.
            AddHandler client.ModifiedStateChanged, Sub() changes += 1
            client.MainPhone = "0299990000"
            Assert.True(client.IsModified)
            client.Save(True, False, False)
            Assert.False(client.IsModified)
            Assert.Equal(1, saved)
            Assert.Equal(2, changes)
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAProductRebuildsTheServiceCommissions()
        Using s = DataModule.CreateSession()
            Dim sale = Find(Of Sale)(s, "[Comments] = 'NBN upgrade for head office'")
            ' The service is added to the sale before its product is set, so setting the product
            ' rebuilds commissions with the sale already in place as the collection's related
            ' object.
            Dim service As New VendorService(s) With {.Quantity = 2}
            sale.VendorServices.Add(service)
            service.Product = Find(Of VendorServiceProduct)(s, "[ProductCode] = 'BPL'")
            Assert.Same(sale, DirectCast(sale.VendorServices, IBelnorexAssociationCollection).RelatedObject)
            ' The rebuild gives a single vendor commission of 240, split into sale commissions
            ' that add up to the same 240.
            Assert.Equal(240D, service.Commissions.Single().Amount)
            Assert.Equal(240D, service.Commissions.Single().SaleCommissions.Sum(Function(c) c.Amount))
            ' Once the commission is manual, changing the quantity from 2 to 3 leaves the total at
            ' 240 instead of rebuilding it.
            service.IsManualCommission = True
            service.Quantity = 3
            Assert.Equal(240D, service.TotalVendorCommissions)
        End Using
    End Sub
    <Fact>
    Public Sub OnlyOwnersSuperUsersAndWriteSharesMayChangeAView()
        Using s = DataModule.CreateSession()
            Dim view = Find(Of UICustomisation)(s, "[Title] = 'Sales by date'")
            Dim sam = UserNamed(s, "sam").ID
            ' Two users may write without any share. The third may write only once the view's
            ' share, which Single requires to be its only one, gets CanWrite.
            Assert.True(view.CanWrite(UserNamed(s, "mary").ID))
            Assert.True(view.CanWrite(UserNamed(s, "admin").ID))
            Assert.False(view.CanWrite(sam))
            view.SharedWith.Single().CanWrite = True
            Assert.True(view.CanWrite(sam))
        End Using
    End Sub
    <Fact>
    Public Sub TheAuditTrailOfAMonitorListsItsExportsWithTheirDetails()
        Using s = DataModule.CreateSession()
            ' The trail for Sale turns the child elements of the XML Value into columns.
            ' RowsExported must come back as the Integer 2, since a boxed 2 compared with text or
            ' another number type is not equal.
            Dim a As New Audit(s) With {.AuditEvent = "monitor export", .LinkTable = NameOf(Sale), .Comment = "sam exported Sales",
                .Value = "<AuditMonitorExportItem><ExportedBy>sam</ExportedBy><RowsExported>2</RowsExported><ExportType>xlsx</ExportType></AuditMonitorExportItem>"}
            a.Save(True, False, False)
            Dim trail = BaseObject.GetAuditTrail(s, GetType(Sale))
            Assert.Equal(1, trail.Rows.Count)
            Assert.Equal("sam", trail.Rows(0)("ExportedBy"))
            Assert.Equal(2, trail.Rows(0)("RowsExported"))
            ' The audit links only to Sale, so the trail for Entity has no rows.
            Assert.Equal(0, BaseObject.GetAuditTrail(s, GetType(Entity)).Rows.Count)
        End Using
    End Sub
End Class
