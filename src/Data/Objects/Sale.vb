Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A sale to a client by one or more dealers: services, call plans, materials, fees and payments.</summary>
    <ComponentModel.DefaultProperty("ID")>
    Public Class Sale
        Inherits BaseObjectWithID
        Implements IDealerObject
        Implements IActivitiesObject

        ''' <summary>
        ''' Records a sale: the client and billing client, the dealer and several staff users,
        ''' lookup references, dates, approval state, and child collections of dealer splits,
        ''' services, materials, call plans, fees, payments and notes. Money totals are
        ''' PersistentAlias expressions: XPO can run them in database queries, and EvaluateAlias
        ''' computes them in memory with the same formula. Dealer splits go through AssignDealer,
        ''' are read back by PrimaryDealerAssignment, the SalePerson alias and the Rep1 aliases, and
        ''' Validate caps their total at 1. A new sale is dated today in AfterConstruction, and
        ''' ReadOnlyReason locks a saved sale once it is both approved and completed.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fClient As Entity
        ''' <summary>
        ''' The reference end of "Entity-Sales". Setting it places the sale in that entity's
        ''' collection. ClientToBill below has no association, so it appears in no collection on
        ''' Entity.
        ''' </summary>
        <Association("Entity-Sales")>
        Public Property Client As Entity
            Get
                Return fClient
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(Client), fClient, value)
            End Set
        End Property

        Private fClientToBill As Entity
        Public Property ClientToBill As Entity
            Get
                Return fClientToBill
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(ClientToBill), fClientToBill, value)
            End Set
        End Property

        Private fDealer As Dealer
        ''' <summary>
        ''' Validate requires this. AssignDealer fills it from the first dealer it is given, but
        ''' only while it is still empty, and IDealerObject exposes the same value.
        ''' </summary>
        Public Property Dealer As Dealer
            Get
                Return fDealer
            End Get
            Set(value As Dealer)
                SetPropertyValue(NameOf(Dealer), fDealer, value)
            End Set
        End Property

        Private fDealerManager As User
        ''' <summary>
        ''' Plain references to User with no association, so a User keeps no list of the sales it is
        ''' named on in these roles.
        ''' </summary>
        Public Property DealerManager As User
            Get
                Return fDealerManager
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(DealerManager), fDealerManager, value)
            End Set
        End Property

        Private fProjectCoordinator As User
        Public Property ProjectCoordinator As User
            Get
                Return fProjectCoordinator
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(ProjectCoordinator), fProjectCoordinator, value)
            End Set
        End Property

        Private fTelemarketer As User
        Public Property Telemarketer As User
            Get
                Return fTelemarketer
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(Telemarketer), fTelemarketer, value)
            End Set
        End Property

        Private fTelemarketerManager As User
        Public Property TelemarketerManager As User
            Get
                Return fTelemarketerManager
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(TelemarketerManager), fTelemarketerManager, value)
            End Set
        End Property

        Private fCategory As SaleCategory
        ''' <summary>
        ''' Required by Validate.
        ''' </summary>
        Public Property Category As SaleCategory
            Get
                Return fCategory
            End Get
            Set(value As SaleCategory)
                SetPropertyValue(NameOf(Category), fCategory, value)
            End Set
        End Property

        Private fStatus As SaleStatus
        Public Property Status As SaleStatus
            Get
                Return fStatus
            End Get
            Set(value As SaleStatus)
                SetPropertyValue(NameOf(Status), fStatus, value)
            End Set
        End Property

        Private fFinance As SaleFinance
        Public Property Finance As SaleFinance
            Get
                Return fFinance
            End Get
            Set(value As SaleFinance)
                SetPropertyValue(NameOf(Finance), fFinance, value)
            End Set
        End Property

        Private fProductGroup As ProductGroup
        Public Property ProductGroup As ProductGroup
            Get
                Return fProductGroup
            End Get
            Set(value As ProductGroup)
                SetPropertyValue(NameOf(ProductGroup), fProductGroup, value)
            End Set
        End Property

        Private fLeadSource As LeadSource
        Public Property LeadSource As LeadSource
            Get
                Return fLeadSource
            End Get
            Set(value As LeadSource)
                SetPropertyValue(NameOf(LeadSource), fLeadSource, value)
            End Set
        End Property

        Private fLeadSourceLegacy As LeadSource
        Public Property LeadSourceLegacy As LeadSource
            Get
                Return fLeadSourceLegacy
            End Get
            Set(value As LeadSource)
                SetPropertyValue(NameOf(LeadSourceLegacy), fLeadSourceLegacy, value)
            End Set
        End Property

        Private fDealSplit As DealSplit
        Public Property DealSplit As DealSplit
            Get
                Return fDealSplit
            End Get
            Set(value As DealSplit)
                SetPropertyValue(NameOf(DealSplit), fDealSplit, value)
            End Set
        End Property

        Private fProduct As Product
        Public Property Product As Product
            Get
                Return fProduct
            End Get
            Set(value As Product)
                SetPropertyValue(NameOf(Product), fProduct, value)
            End Set
        End Property

        Private fMarketingManager As User
        Public Property MarketingManager As User
            Get
                Return fMarketingManager
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(MarketingManager), fMarketingManager, value)
            End Set
        End Property

        Private fClientReference As String
        Public Property ClientReference As String
            Get
                Return fClientReference
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ClientReference), fClientReference, value)
            End Set
        End Property

        Private fSaleDate As Date
        ''' <summary>
        ''' Not nullable. AfterConstruction sets it for new sales, and the Age alias counts days
        ''' from it.
        ''' </summary>
        Public Property SaleDate As Date
            Get
                Return fSaleDate
            End Get
            Set(value As Date)
                SetPropertyValue(NameOf(SaleDate), fSaleDate, value)
            End Set
        End Property

        Private fSubmissionDate As Date?
        ''' <summary>
        ''' The nullable dates stay Nothing until they are set, and nothing in this class fills
        ''' them.
        ''' </summary>
        Public Property SubmissionDate As Date?
            Get
                Return fSubmissionDate
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(SubmissionDate), fSubmissionDate, value)
            End Set
        End Property

        Private fInstallDate As Date?
        Public Property InstallDate As Date?
            Get
                Return fInstallDate
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(InstallDate), fInstallDate, value)
            End Set
        End Property

        Private fInstallJob As Job
        Public Property InstallJob As Job
            Get
                Return fInstallJob
            End Get
            Set(value As Job)
                SetPropertyValue(NameOf(InstallJob), fInstallJob, value)
            End Set
        End Property

        Private fComments As String
        <Size(SizeAttribute.Unlimited)>
        Public Property Comments As String
            Get
                Return fComments
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Comments), fComments, value)
            End Set
        End Property

        Private fSolutionProposed As String
        <Size(SizeAttribute.Unlimited)>
        Public Property SolutionProposed As String
            Get
                Return fSolutionProposed
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(SolutionProposed), fSolutionProposed, value)
            End Set
        End Property

        Private fIsApproved As Boolean
        ''' <summary>
        ''' Together with IsCompleted, this drives ReadOnlyReason. Nothing in this class sets
        ''' ApprovedBy or ApprovedOn when this flag changes.
        ''' </summary>
        Public Property IsApproved As Boolean
            Get
                Return fIsApproved
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsApproved), fIsApproved, value)
            End Set
        End Property

        Private fApprovedBy As User
        Public Property ApprovedBy As User
            Get
                Return fApprovedBy
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(ApprovedBy), fApprovedBy, value)
            End Set
        End Property

        Private fApprovedOn As Date?
        Public Property ApprovedOn As Date?
            Get
                Return fApprovedOn
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(ApprovedOn), fApprovedOn, value)
            End Set
        End Property

        Private fIsCompleted As Boolean
        Public Property IsCompleted As Boolean
            Get
                Return fIsCompleted
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsCompleted), fIsCompleted, value)
            End Set
        End Property

        Private fTBSPTClientLink As EntityTBSPTLink
        Public Property TBSPTClientLink As EntityTBSPTLink
            Get
                Return fTBSPTClientLink
            End Get
            Set(value As EntityTBSPTLink)
                SetPropertyValue(NameOf(TBSPTClientLink), fTBSPTClientLink, value)
            End Set
        End Property

        ''' <summary>The ID of the TBSPT site chosen for the sale.</summary>
        Private fTBSPTSite As Integer
        ''' <summary>
        ''' Kept as a plain integer rather than a persistent reference, so it defaults to 0 and no
        ''' association keeps it in step with the site it names.
        ''' </summary>
        Public Property TBSPTSite As Integer
            Get
                Return fTBSPTSite
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(TBSPTSite), fTBSPTSite, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated, so XPO deletes the split records together with the sale. Fees and Payments
        ''' below behave the same way.
        ''' </summary>
        <Aggregated>
        <Association("Sale-DealerAssignments")>
        Public ReadOnly Property DealerAssignments As XPCollection(Of SaleDealerAssignment)
            Get
                Return GetCollection(Of SaleDealerAssignment)(NameOf(DealerAssignments))
            End Get
        End Property

        ''' <summary>
        ''' This association and the other non-aggregated ones below are not marked Aggregated, so
        ''' deleting the sale does not delete their records with it.
        ''' </summary>
        <Association("Sale-VendorServices")>
        Public ReadOnly Property VendorServices As BelnorexAssociationCollection(Of VendorService)
            Get
                Return GetAssociation(Of VendorService)(NameOf(VendorServices))
            End Get
        End Property

        <Association("Sale-Qualifications")>
        Public ReadOnly Property Qualifications As BelnorexAssociationCollection(Of VendorServiceQualification)
            Get
                Return GetAssociation(Of VendorServiceQualification)(NameOf(Qualifications))
            End Get
        End Property

        ''' <summary>The sale's attachments: the attachments tab reuses them, and the upload dialog finds the sale through them (its DPT import).</summary>
        <NonPersistent>
        Public ReadOnly Property Attachments As BelnorexAssociationCollection(Of Attachment)
            Get
                ' Built on first read and cached in fAttachments for the life of this object. It
                ' is a filtered collection, not an XPO association: it matches attachments whose
                ' LinkType is GetAttachmentType() (Sale) and whose LinkID is GetID(). Both values
                ' are taken when the collection is first built.
                If fAttachments Is Nothing Then fAttachments = New BelnorexAssociationCollection(Of Attachment)(Session, Me, Attachment.Fields.LinkType = GetAttachmentType() And Attachment.Fields.LinkID = GetID())
                Return fAttachments
            End Get
        End Property
        ''' <summary>
        ''' Cache for the Attachments property. It stays Nothing until that property is first read.
        ''' </summary>
        Private fAttachments As BelnorexAssociationCollection(Of Attachment)

        <Association("Sale-CallPlans")>
        Public ReadOnly Property CallPlans As XPCollection(Of CallPlan)
            Get
                Return GetCollection(Of CallPlan)(NameOf(CallPlans))
            End Get
        End Property

        <Association("Sale-ItemValues")>
        Public ReadOnly Property ItemValues As BelnorexAssociationCollection(Of ItemValue)
            Get
                Return GetAssociation(Of ItemValue)(NameOf(ItemValues))
            End Get
        End Property

        <Association("Sale-Materials")>
        Public ReadOnly Property Materials As BelnorexAssociationCollection(Of Material)
            Get
                Return GetAssociation(Of Material)(NameOf(Materials))
            End Get
        End Property

        <Association("Sale-MobileContracts")>
        Public ReadOnly Property MobileContracts As XPCollection(Of MobileContract)
            Get
                Return GetCollection(Of MobileContract)(NameOf(MobileContracts))
            End Get
        End Property

        <Aggregated>
        <Association("Sale-Fees")>
        Public ReadOnly Property Fees As XPCollection(Of SaleFee)
            Get
                Return GetCollection(Of SaleFee)(NameOf(Fees))
            End Get
        End Property

        <Aggregated>
        <Association("Sale-Payments")>
        Public ReadOnly Property Payments As XPCollection(Of SalePayment)
            Get
                Return GetCollection(Of SalePayment)(NameOf(Payments))
            End Get
        End Property

        <Association("Sale-Notes")>
        Public ReadOnly Property Notes As XPCollection(Of Note)
            Get
                Return GetCollection(Of Note)(NameOf(Notes))
            End Get
        End Property

        ''' <summary>
        ''' Whole days between SaleDate and now. For example, a sale dated three days before today
        ''' gives 3.
        ''' </summary>
        <PersistentAlias("DateDiffDay([SaleDate], Now())")>
        Public ReadOnly Property Age As Integer
            Get
                ' EvaluateAlias returns an Object. The If turns Nothing into 0, and the result is
                ' converted to the property's type. Every alias getter below follows this pattern.
                Return If(EvaluateAlias(NameOf(Age)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Only assignments with an AssignmentPercent above 0 count. When none qualify, the
        ''' aggregate yields Nothing and the CType returns Nothing.
        ''' </summary>
        <PersistentAlias("[DealerAssignments][[AssignmentPercent] > 0].Max([SalePerson])")>
        Public ReadOnly Property SalePerson As User
            Get
                Return CType(EvaluateAlias(NameOf(SalePerson)), User)
            End Get
        End Property

        ''' <summary>
        ''' Sum of Quantity × UnitSellPrice over all materials, or 0 when there are none. For
        ''' example, 2 at 50 plus 1 at 30 gives 130.
        ''' </summary>
        <PersistentAlias("IsNull([Materials].Sum([Quantity] * [UnitSellPrice]), 0)")>
        Public ReadOnly Property TotalSalePrice As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalSalePrice)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Same shape as TotalSalePrice, but using UnitCostPrice. For example, 2 at 40 plus 1 at 20
        ''' gives 100.
        ''' </summary>
        <PersistentAlias("IsNull([Materials].Sum([Quantity] * [UnitCostPrice]), 0)")>
        Public ReadOnly Property TotalMaterialCost As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalMaterialCost)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Counts only services that are not cancelled, and adds once-off and annual revenue for
        ''' each. For example, 1000 once-off plus 200 annual gives 1200, and a cancelled service
        ''' adds nothing.
        ''' </summary>
        <PersistentAlias("IsNull([VendorServices][[IsCancelled] = False].Sum([OnceOffRetailRevenue] + [AnnualRetailRevenue]), 0)")>
        Public ReadOnly Property TotalServiceRevenue As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalServiceRevenue)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Repeats the TotalSalePrice and TotalServiceRevenue formulas inline instead of naming
        ''' those aliases, so all three must be changed together. With the numbers above, 130 + 1200
        ''' = 1330.
        ''' </summary>
        <PersistentAlias("IsNull([Materials].Sum([Quantity] * [UnitSellPrice]), 0) + IsNull([VendorServices][[IsCancelled] = False].Sum([OnceOffRetailRevenue] + [AnnualRetailRevenue]), 0)")>
        Public ReadOnly Property TotalSaleRevenue As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalSaleRevenue)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Each call plan's RepGrossProfit is scaled by (1 + RepGrossProfitMultiplier). For
        ''' example, 100 with a multiplier of 0.25 gives 125.
        ''' </summary>
        <PersistentAlias("IsNull([CallPlans].Sum([RepGrossProfit] * (1 + [RepGrossProfitMultiplier])), 0)")>
        Public ReadOnly Property TotalRepGrossProfit As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalRepGrossProfit)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Per material, Quantity × (UnitSellPrice − UnitCostPrice). For example, 2 × (50 − 40) =
        ''' 20 and 1 × (30 − 20) = 10, for a total of 30.
        ''' </summary>
        <PersistentAlias("IsNull([Materials].Sum([Quantity] * ([UnitSellPrice] - [UnitCostPrice])), 0)")>
        Public ReadOnly Property TotalEquipmentGrossProfit As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalEquipmentGrossProfit)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Repeats the equipment and rep formulas inline, so they must be kept in step with those
        ''' two aliases. With the numbers above, 30 + 125 = 155.
        ''' </summary>
        <PersistentAlias("IsNull([Materials].Sum([Quantity] * ([UnitSellPrice] - [UnitCostPrice])), 0) + IsNull([CallPlans].Sum([RepGrossProfit] * (1 + [RepGrossProfitMultiplier])), 0)")>
        Public ReadOnly Property TotalGrossProfit As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalGrossProfit)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Sum of all payment amounts, or 0 when there are no payments.
        ''' </summary>
        <PersistentAlias("IsNull([Payments].Sum([Amount]), 0)")>
        Public ReadOnly Property TotalPayments As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalPayments)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Sums AppliedAmount over all fees, or 0 when there are none.
        ''' </summary>
        <PersistentAlias("IsNull([Fees].Sum([AppliedAmount]), 0)")>
        Public ReadOnly Property FeeTotalAmount As Decimal
            Get
                Return If(EvaluateAlias(NameOf(FeeTotalAmount)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Only once-off revenue from services that are not cancelled and have an
        ''' InstallationProduct set. Annual revenue is left out.
        ''' </summary>
        <PersistentAlias("IsNull([VendorServices][[IsCancelled] = False And [InstallationProduct] Is Not Null].Sum([OnceOffRetailRevenue]), 0)")>
        Public ReadOnly Property TotalInstallRevenue As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalInstallRevenue)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Only annual revenue from services that are not cancelled. Together with once-off revenue
        ''' it makes up TotalServiceRevenue.
        ''' </summary>
        <PersistentAlias("IsNull([VendorServices][[IsCancelled] = False].Sum([AnnualRetailRevenue]), 0)")>
        Public ReadOnly Property TotalMaintenanceRevenue As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalMaintenanceRevenue)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Refers to another alias, so XPO expands it to the same expression as
        ''' TotalRepGrossProfit.
        ''' </summary>
        <PersistentAlias("[TotalRepGrossProfit]")>
        Public ReadOnly Property TotalContractGrossProfit As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalContractGrossProfit)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Adds the fee total to TotalGrossProfit. For example, 155 plus 10 in fees gives 165.
        ''' </summary>
        <PersistentAlias("[TotalGrossProfit] + [FeeTotalAmount]")>
        Public ReadOnly Property TotalGrossProfitBeforeFee As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalGrossProfitBeforeFee)), 0)
            End Get
        End Property

        ''' <summary>
        ''' The Iif returns 0 instead of dividing by zero when there is no revenue. Otherwise the
        ''' result is a fraction: 155 / 1330 ≈ 0.1165.
        ''' </summary>
        <PersistentAlias("Iif([TotalSaleRevenue] = 0, 0, [TotalGrossProfit] / [TotalSaleRevenue])")>
        Public ReadOnly Property TotalGrossMargin As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalGrossMargin)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Multiplies TotalGrossProfit by the largest AssignmentPercent, or by 1 when there are no
        ''' assignments. For example, splits of 0.6 and 0.4 give 155 × 0.6 = 93.
        ''' </summary>
        <PersistentAlias("[TotalGrossProfit] * IsNull([DealerAssignments].Max([AssignmentPercent]), 1)")>
        Public ReadOnly Property Rep1TotalGrossProfit As Decimal
            Get
                Return If(EvaluateAlias(NameOf(Rep1TotalGrossProfit)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Same rule applied to TotalRepGrossProfit. For example, 125 × 0.6 = 75.
        ''' </summary>
        <PersistentAlias("[TotalRepGrossProfit] * IsNull([DealerAssignments].Max([AssignmentPercent]), 1)")>
        Public ReadOnly Property Rep1ContractGrossProfit As Decimal
            Get
                Return If(EvaluateAlias(NameOf(Rep1ContractGrossProfit)), 0)
            End Get
        End Property

        ''' <summary>
        ''' XPO calls this only for newly created objects, not when loading saved ones, so stored
        ''' sale dates are not reset.
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
            SaleDate = Date.Today
        End Sub

        ''' <summary>The assignment with the largest split (the first one on a tie).</summary>
        Public ReadOnly Property PrimaryDealerAssignment As SaleDealerAssignment
            Get
                ' Sorts in memory by split, largest first, and breaks ties by the lower ID.
                ' Returns Nothing when there are no assignments. For example, two 0.5 splits with
                ' IDs 7 and 4 return the one with ID 4.
                Return DealerAssignments.OrderByDescending(Function(a) a.AssignmentPercent).ThenBy(Function(a) a.ID).FirstOrDefault()
            End Get
        End Property

        ''' <summary>
        ''' Gives the sale to a dealer (and its sale person) with a split of the sale (a fraction,
        ''' 1 being all of it); the first dealer assigned becomes the sale's dealer.
        ''' </summary>
        Public Function AssignDealer(dealer As Dealer, salePerson As User, Optional split As Decimal = 1D) As SaleDealerAssignment
            ' A Nothing dealer leaves the sale unchanged and returns Nothing.
            If dealer Is Nothing Then Return Nothing
            ' Matches by object reference, so the dealer has to come from this sale's session. A
            ' copy of the same dealer loaded elsewhere would get a second assignment.
            Dim a = DealerAssignments.FirstOrDefault(Function(x) x.Dealer Is dealer)
            If a Is Nothing Then
                a = New SaleDealerAssignment(Session) With {.Dealer = dealer}
                DealerAssignments.Add(a)
            End If
            ' Calling again with a dealer that is already assigned overwrites its person and split
            ' instead of adding a row. The split is not checked here; Validate rejects totals over
            ' 1. For example, 0.6 for one dealer and 0.5 for another fails validation.
            a.SalePerson = salePerson
            a.AssignmentPercent = split
            ' Only fills an empty Dealer. Assigning further dealers or changing splits never
            ' replaces it.
            If Me.Dealer Is Nothing Then Me.Dealer = dealer
            Return a
        End Function

        Public Overrides Function GetAttachmentType() As AttachmentType
            ' Gives the LinkType value that the Attachments filter matches.
            Return AttachmentType.Sale
        End Function

        ''' <summary>
        ''' Private explicit implementation, so IDealerObject callers see the same Dealer property.
        ''' </summary>
        Private ReadOnly Property IDealerObject_Dealer As Dealer Implements IDealerObject.Dealer
            Get
                Return Dealer
            End Get
        End Property

        ''' <summary>As the notes and qualifications name a sale (the recent sales menu shows it).</summary>
        Public Overrides Function ToString() As String
            ' With no client, the interpolated Nothing becomes empty text, so a sale with ID 12
            ' shows as "Sale 12 - ".
            Return $"Sale {ID} - {Client?.DisplayName}"
        End Function

        Public Sub CreateUserViewActivity(user As User, commit As Boolean) Implements IActivitiesObject.CreateUserViewActivity
            ' Passes the commit flag through unchanged to UserActivity.Record.
            UserActivity.Record(Me, user, commit)
        End Sub

        Protected Overrides Sub Validate(errors As List(Of String))
            ' Errors are collected rather than thrown, so every check runs and several messages
            ' can come back together.
            If Client Is Nothing Then errors.Add("Client is required")
            If Dealer Is Nothing Then errors.Add("Dealer is required")
            If Category Is Nothing Then errors.Add("Category is required")
            ' The Count guard skips the sum when there are no assignments. A total of exactly 1
            ' passes, 0.5 + 0.5 passes, 0.6 + 0.5 = 1.1 fails, and totals below 1 are accepted.
            If DealerAssignments.Count > 0 AndAlso DealerAssignments.Sum(Function(a) a.AssignmentPercent) > 1D Then errors.Add("Dealer splits add up to more than 100%")
        End Sub

        Public Overrides ReadOnly Property ReadOnlyReason As List(Of String)
            Get
                ' Adds to whatever reasons the base class gives. Only a saved sale that is both
                ' approved and completed gets the extra reason; a new one never does.
                Dim l = MyBase.ReadOnlyReason
                If IsApproved AndAlso IsCompleted AndAlso Not IsNew Then l.Add("Sale has been approved and completed")
                Return l
            End Get
        End Property

        ''' <summary>
        ''' References return nested FieldsClass instances for path criteria. Collections and
        ''' aliases are plain operands, and XPO expands the alias operands into their expressions in
        ''' queries.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Each read builds a new Entity.FieldsClass prefixed with "Client", so its operands
            ''' name paths such as Client plus the entity's own field.
            ''' </summary>
            Public ReadOnly Property Client As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("Client"))
                End Get
            End Property
            Public ReadOnly Property ClientToBill As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("ClientToBill"))
                End Get
            End Property
            Public ReadOnly Property Dealer As Dealer.FieldsClass
                Get
                    Return New Dealer.FieldsClass(GetNestedName("Dealer"))
                End Get
            End Property
            Public ReadOnly Property DealerManager As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("DealerManager"))
                End Get
            End Property
            Public ReadOnly Property ProjectCoordinator As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("ProjectCoordinator"))
                End Get
            End Property
            Public ReadOnly Property Telemarketer As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("Telemarketer"))
                End Get
            End Property
            Public ReadOnly Property TelemarketerManager As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("TelemarketerManager"))
                End Get
            End Property
            Public ReadOnly Property Category As SaleCategory.FieldsClass
                Get
                    Return New SaleCategory.FieldsClass(GetNestedName("Category"))
                End Get
            End Property
            Public ReadOnly Property Status As SaleStatus.FieldsClass
                Get
                    Return New SaleStatus.FieldsClass(GetNestedName("Status"))
                End Get
            End Property
            Public ReadOnly Property Finance As SaleFinance.FieldsClass
                Get
                    Return New SaleFinance.FieldsClass(GetNestedName("Finance"))
                End Get
            End Property
            Public ReadOnly Property ProductGroup As ProductGroup.FieldsClass
                Get
                    Return New ProductGroup.FieldsClass(GetNestedName("ProductGroup"))
                End Get
            End Property
            Public ReadOnly Property LeadSource As LeadSource.FieldsClass
                Get
                    Return New LeadSource.FieldsClass(GetNestedName("LeadSource"))
                End Get
            End Property
            Public ReadOnly Property LeadSourceLegacy As LeadSource.FieldsClass
                Get
                    Return New LeadSource.FieldsClass(GetNestedName("LeadSourceLegacy"))
                End Get
            End Property
            Public ReadOnly Property DealSplit As DealSplit.FieldsClass
                Get
                    Return New DealSplit.FieldsClass(GetNestedName("DealSplit"))
                End Get
            End Property
            Public ReadOnly Property Product As Product.FieldsClass
                Get
                    Return New Product.FieldsClass(GetNestedName("Product"))
                End Get
            End Property
            Public ReadOnly Property MarketingManager As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("MarketingManager"))
                End Get
            End Property
            Public ReadOnly ClientReference As OperandProperty = P("ClientReference")
            Public ReadOnly SaleDate As OperandProperty = P("SaleDate")
            Public ReadOnly SubmissionDate As OperandProperty = P("SubmissionDate")
            Public ReadOnly InstallDate As OperandProperty = P("InstallDate")
            Public ReadOnly Property InstallJob As Job.FieldsClass
                Get
                    Return New Job.FieldsClass(GetNestedName("InstallJob"))
                End Get
            End Property
            Public ReadOnly Comments As OperandProperty = P("Comments")
            Public ReadOnly SolutionProposed As OperandProperty = P("SolutionProposed")
            Public ReadOnly IsApproved As OperandProperty = P("IsApproved")
            Public ReadOnly Property ApprovedBy As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("ApprovedBy"))
                End Get
            End Property
            Public ReadOnly ApprovedOn As OperandProperty = P("ApprovedOn")
            Public ReadOnly IsCompleted As OperandProperty = P("IsCompleted")
            Public ReadOnly Property TBSPTClientLink As EntityTBSPTLink.FieldsClass
                Get
                    Return New EntityTBSPTLink.FieldsClass(GetNestedName("TBSPTClientLink"))
                End Get
            End Property
            Public ReadOnly TBSPTSite As OperandProperty = P("TBSPTSite")
            ''' <summary>
            ''' These collection operands are meant for aggregate criteria, the same bracket syntax
            ''' the aliases above use.
            ''' </summary>
            Public ReadOnly DealerAssignments As OperandProperty = P("DealerAssignments")
            Public ReadOnly VendorServices As OperandProperty = P("VendorServices")
            Public ReadOnly Qualifications As OperandProperty = P("Qualifications")
            Public ReadOnly CallPlans As OperandProperty = P("CallPlans")
            Public ReadOnly Materials As OperandProperty = P("Materials")
            Public ReadOnly MobileContracts As OperandProperty = P("MobileContracts")
            Public ReadOnly Fees As OperandProperty = P("Fees")
            Public ReadOnly Payments As OperandProperty = P("Payments")
            Public ReadOnly Notes As OperandProperty = P("Notes")
            ''' <summary>
            ''' Operands for the PersistentAlias members. They can be used in filters and sorts just
            ''' like stored columns.
            ''' </summary>
            Public ReadOnly Age As OperandProperty = P("Age")
            Public ReadOnly SalePerson As OperandProperty = P("SalePerson")
            Public ReadOnly TotalSalePrice As OperandProperty = P("TotalSalePrice")
            Public ReadOnly TotalMaterialCost As OperandProperty = P("TotalMaterialCost")
            Public ReadOnly TotalServiceRevenue As OperandProperty = P("TotalServiceRevenue")
            Public ReadOnly TotalSaleRevenue As OperandProperty = P("TotalSaleRevenue")
            Public ReadOnly TotalRepGrossProfit As OperandProperty = P("TotalRepGrossProfit")
            Public ReadOnly TotalEquipmentGrossProfit As OperandProperty = P("TotalEquipmentGrossProfit")
            Public ReadOnly TotalGrossProfit As OperandProperty = P("TotalGrossProfit")
            Public ReadOnly TotalPayments As OperandProperty = P("TotalPayments")
            Public ReadOnly FeeTotalAmount As OperandProperty = P("FeeTotalAmount")
            Public ReadOnly TotalInstallRevenue As OperandProperty = P("TotalInstallRevenue")
            Public ReadOnly TotalMaintenanceRevenue As OperandProperty = P("TotalMaintenanceRevenue")
            Public ReadOnly TotalContractGrossProfit As OperandProperty = P("TotalContractGrossProfit")
            Public ReadOnly TotalGrossProfitBeforeFee As OperandProperty = P("TotalGrossProfitBeforeFee")
            Public ReadOnly TotalGrossMargin As OperandProperty = P("TotalGrossMargin")
            Public ReadOnly Rep1TotalGrossProfit As OperandProperty = P("Rep1TotalGrossProfit")
            Public ReadOnly Rep1ContractGrossProfit As OperandProperty = P("Rep1ContractGrossProfit")
        End Class
        ''' <summary>
        ''' The shared root instance with no prefix. Use it as Sale.Fields to start criteria on
        ''' Sale.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
