Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A vendor service sold on a sale, with its products and commissions.</summary>
    Public Class VendorService
        Inherits BaseObjectWithID

        ''' <summary>
        ''' New objects also run AfterConstruction below; objects loaded from the database do not.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fSale As Sale
        ''' <summary>
        ''' Pairs with the Sale side's "Sale-VendorServices" collection; a change here triggers a
        ''' commission recalculation in OnChanged unless commission is manual.
        ''' </summary>
        <Association("Sale-VendorServices")>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        ''' <summary>
        ''' A plain reference with no association, so Entity has no back-collection of services.
        ''' </summary>
        Private fSite As Entity
        Public Property Site As Entity
            Get
                Return fSite
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(Site), fSite, value)
            End Set
        End Property

        ''' <summary>
        ''' Overwritten from Product's ServiceType whenever Product changes outside loading, so a
        ''' value set by hand is lost when the product is switched.
        ''' </summary>
        Private fServiceType As VendorServiceTypeEnum
        Public Property ServiceType As VendorServiceTypeEnum
            Get
                Return fServiceType
            End Get
            Set(value As VendorServiceTypeEnum)
                SetPropertyValue(NameOf(ServiceType), fServiceType, value)
            End Set
        End Property

        ''' <summary>
        ''' Required by Validate; setting it copies ServiceType, may copy AnnualRetailRevenue, then
        ''' recalculates.
        ''' </summary>
        Private fProduct As VendorServiceProduct
        Public Property Product As VendorServiceProduct
            Get
                Return fProduct
            End Get
            Set(value As VendorServiceProduct)
                SetPropertyValue(NameOf(Product), fProduct, value)
            End Set
        End Property

        ''' <summary>
        ''' This and the MRO, device, bonus and installation products each trigger a commission
        ''' recalculation when changed, unless commission is manual.
        ''' </summary>
        Private fAroProduct As VendorServiceProduct
        Public Property AroProduct As VendorServiceProduct
            Get
                Return fAroProduct
            End Get
            Set(value As VendorServiceProduct)
                SetPropertyValue(NameOf(AroProduct), fAroProduct, value)
            End Set
        End Property

        Private fMroProduct As VendorServiceProduct
        Public Property MroProduct As VendorServiceProduct
            Get
                Return fMroProduct
            End Get
            Set(value As VendorServiceProduct)
                SetPropertyValue(NameOf(MroProduct), fMroProduct, value)
            End Set
        End Property

        Private fDeviceProduct As VendorServiceProduct
        Public Property DeviceProduct As VendorServiceProduct
            Get
                Return fDeviceProduct
            End Get
            Set(value As VendorServiceProduct)
                SetPropertyValue(NameOf(DeviceProduct), fDeviceProduct, value)
            End Set
        End Property

        Private fBonusProduct As VendorServiceProduct
        Public Property BonusProduct As VendorServiceProduct
            Get
                Return fBonusProduct
            End Get
            Set(value As VendorServiceProduct)
                SetPropertyValue(NameOf(BonusProduct), fBonusProduct, value)
            End Set
        End Property

        Private fInstallationProduct As VendorServiceProduct
        Public Property InstallationProduct As VendorServiceProduct
            Get
                Return fInstallationProduct
            End Get
            Set(value As VendorServiceProduct)
                SetPropertyValue(NameOf(InstallationProduct), fInstallationProduct, value)
            End Set
        End Property

        ''' <summary>
        ''' Typed as a product but absent from OnChanged's recalculation list, so changing it alone
        ''' recalculates nothing.
        ''' </summary>
        Private fUpgradeFromService As VendorServiceProduct
        Public Property UpgradeFromService As VendorServiceProduct
            Get
                Return fUpgradeFromService
            End Get
            Set(value As VendorServiceProduct)
                SetPropertyValue(NameOf(UpgradeFromService), fUpgradeFromService, value)
            End Set
        End Property

        ''' <summary>
        ''' Cost and sell are stored values that no code here derives or recalculates.
        ''' </summary>
        Private fDeviceProductCost As Decimal
        Public Property DeviceProductCost As Decimal
            Get
                Return fDeviceProductCost
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(DeviceProductCost), fDeviceProductCost, value)
            End Set
        End Property

        Private fDeviceProductSell As Decimal
        Public Property DeviceProductSell As Decimal
            Get
                Return fDeviceProductSell
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(DeviceProductSell), fDeviceProductSell, value)
            End Set
        End Property

        Private fDeviceProductStock As StockItem
        Public Property DeviceProductStock As StockItem
            Get
                Return fDeviceProductStock
            End Get
            Set(value As StockItem)
                SetPropertyValue(NameOf(DeviceProductStock), fDeviceProductStock, value)
            End Set
        End Property

        ''' <summary>
        ''' Set to 1 for new objects; Validate rejects 0 or less, and each change recalculates
        ''' commission unless it is manual.
        ''' </summary>
        Private fQuantity As Decimal
        Public Property Quantity As Decimal
            Get
                Return fQuantity
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(Quantity), fQuantity, value)
            End Set
        End Property

        ''' <summary>
        ''' Filled from the product only while it is 0: with 0 and a product value of 1200 it
        ''' becomes 1200, but an entered 900, or a value copied from an earlier product, stays when
        ''' the product changes.
        ''' </summary>
        Private fAnnualRetailRevenue As Decimal
        Public Property AnnualRetailRevenue As Decimal
            Get
                Return fAnnualRetailRevenue
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(AnnualRetailRevenue), fAnnualRetailRevenue, value)
            End Set
        End Property

        ''' <summary>
        ''' Not touched by any logic in this class.
        ''' </summary>
        Private fOnceOffRetailRevenue As Decimal
        Public Property OnceOffRetailRevenue As Decimal
            Get
                Return fOnceOffRetailRevenue
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(OnceOffRetailRevenue), fOnceOffRetailRevenue, value)
            End Set
        End Property

        ''' <summary>
        ''' Defaults to 1 for new objects so that a multiplied commission is not zeroed; changes
        ''' recalculate unless commission is manual.
        ''' </summary>
        Private fSaleCommissionMultiplier As Decimal
        Public Property SaleCommissionMultiplier As Decimal
            Get
                Return fSaleCommissionMultiplier
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(SaleCommissionMultiplier), fSaleCommissionMultiplier, value)
            End Set
        End Property

        Private fComment As String
        Public Property Comment As String
            Get
                Return fComment
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Comment), fComment, value)
            End Set
        End Property

        Private fContractType As String
        Public Property ContractType As String
            Get
                Return fContractType
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ContractType), fContractType, value)
            End Set
        End Property

        ''' <summary>
        ''' Must be non-empty for IsReadyForProcessing to be true.
        ''' </summary>
        Private fOrderNumber As String
        Public Property OrderNumber As String
            Get
                Return fOrderNumber
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(OrderNumber), fOrderNumber, value)
            End Set
        End Property

        Private fOrderLineNumber As Integer
        Public Property OrderLineNumber As Integer
            Get
                Return fOrderLineNumber
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(OrderLineNumber), fOrderLineNumber, value)
            End Set
        End Property

        Private fReferenceNumber As String
        Public Property ReferenceNumber As String
            Get
                Return fReferenceNumber
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ReferenceNumber), fReferenceNumber, value)
            End Set
        End Property

        Private fServiceNumber As String
        Public Property ServiceNumber As String
            Get
                Return fServiceNumber
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ServiceNumber), fServiceNumber, value)
            End Set
        End Property

        Private fClaimReference As String
        Public Property ClaimReference As String
            Get
                Return fClaimReference
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ClaimReference), fClaimReference, value)
            End Set
        End Property

        Private fProposedDevice As String
        Public Property ProposedDevice As String
            Get
                Return fProposedDevice
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ProposedDevice), fProposedDevice, value)
            End Set
        End Property

        Private fProposedSerialNumber As String
        Public Property ProposedSerialNumber As String
            Get
                Return fProposedSerialNumber
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ProposedSerialNumber), fProposedSerialNumber, value)
            End Set
        End Property

        ''' <summary>
        ''' A stored value only; no code here sets it.
        ''' </summary>
        Private fProvisionedDate As Date?
        Public Property ProvisionedDate As Date?
            Get
                Return fProvisionedDate
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(ProvisionedDate), fProvisionedDate, value)
            End Set
        End Property

        Private fImportLineNumber As Integer
        Public Property ImportLineNumber As Integer
            Get
                Return fImportLineNumber
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(ImportLineNumber), fImportLineNumber, value)
            End Set
        End Property

        Private fQuoteToolAttachment As Attachment
        Public Property QuoteToolAttachment As Attachment
            Get
                Return fQuoteToolAttachment
            End Get
            Set(value As Attachment)
                SetPropertyValue(NameOf(QuoteToolAttachment), fQuoteToolAttachment, value)
            End Set
        End Property

        ''' <summary>
        ''' A stored number; nothing here compares it with the sale.
        ''' </summary>
        Private fSaleRevision As Integer
        Public Property SaleRevision As Integer
            Get
                Return fSaleRevision
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(SaleRevision), fSaleRevision, value)
            End Set
        End Property

        Private fIsMobile As Boolean
        Public Property IsMobile As Boolean
            Get
                Return fIsMobile
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsMobile), fIsMobile, value)
            End Set
        End Property

        Private fIsSinglePayment As Boolean
        Public Property IsSinglePayment As Boolean
            Get
                Return fIsSinglePayment
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsSinglePayment), fIsSinglePayment, value)
            End Set
        End Property

        ''' <summary>
        ''' While True, OnChanged skips every recalculation, so hand-entered commissions survive
        ''' product, quantity or multiplier edits; turning it back to False does not trigger a
        ''' recalculation by itself.
        ''' </summary>
        Private fIsManualCommission As Boolean
        Public Property IsManualCommission As Boolean
            Get
                Return fIsManualCommission
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsManualCommission), fIsManualCommission, value)
            End Set
        End Property

        ''' <summary>
        ''' Each change stamps or clears SubmittedOn and SubmittedBy in OnChanged.
        ''' </summary>
        Private fIsSubmitted As Boolean
        Public Property IsSubmitted As Boolean
            Get
                Return fIsSubmitted
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsSubmitted), fIsSubmitted, value)
            End Set
        End Property

        Private fSubmittedBy As User
        Public Property SubmittedBy As User
            Get
                Return fSubmittedBy
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(SubmittedBy), fSubmittedBy, value)
            End Set
        End Property

        ''' <summary>
        ''' Stamped with local time from Date.Now, unlike the UTC time UserActivity records.
        ''' </summary>
        Private fSubmittedOn As Date?
        Public Property SubmittedOn As Date?
            Get
                Return fSubmittedOn
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(SubmittedOn), fSubmittedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' An explicit date that, when present, wins in GetBestSubmissionDate over every other
        ''' source.
        ''' </summary>
        Private fSubmissionDate As Date?
        Public Property SubmissionDate As Date?
            Get
                Return fSubmissionDate
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(SubmissionDate), fSubmissionDate, value)
            End Set
        End Property

        ''' <summary>
        ''' Set by other code; it plays no part in IsReadyForProcessing.
        ''' </summary>
        Private fIsCompleted As Boolean
        Public Property IsCompleted As Boolean
            Get
                Return fIsCompleted
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsCompleted), fIsCompleted, value)
            End Set
        End Property

        ''' <summary>
        ''' Each change stamps or clears CancelledOn and CancelledBy; once saved, a cancelled
        ''' service reports a read-only reason.
        ''' </summary>
        Private fIsCancelled As Boolean
        Public Property IsCancelled As Boolean
            Get
                Return fIsCancelled
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsCancelled), fIsCancelled, value)
            End Set
        End Property

        Private fCancelledBy As User
        Public Property CancelledBy As User
            Get
                Return fCancelledBy
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(CancelledBy), fCancelledBy, value)
            End Set
        End Property

        Private fCancelledOn As Date?
        Public Property CancelledOn As Date?
            Get
                Return fCancelledOn
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(CancelledOn), fCancelledOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Any superseded service is excluded from IsReadyForProcessing.
        ''' </summary>
        Private fIsSuperceded As Boolean
        Public Property IsSuperceded As Boolean
            Get
                Return fIsSuperceded
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsSuperceded), fIsSuperceded, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated, so the commissions are owned by the service and are deleted with it.
        ''' </summary>
        <Aggregated>
        <Association("VendorService-Commissions")>
        Public ReadOnly Property Commissions As XPCollection(Of VendorServiceCommission)
            Get
                Return GetCollection(Of VendorServiceCommission)(NameOf(Commissions))
            End Get
        End Property

        ''' <summary>
        ''' As a persistent alias this works both in query criteria and on a loaded object: a
        ''' service that is submitted, not cancelled and not superseded, but has an empty
        ''' OrderNumber, evaluates to False.
        ''' </summary>
        <PersistentAlias("[IsSubmitted] And Not [IsCancelled] And Not [IsSuperceded] And Not IsNullOrEmpty([OrderNumber])")>
        Public ReadOnly Property IsReadyForProcessing As Boolean
            Get
                ' EvaluateAlias computes the expression against this object's current values.
                Return CType(EvaluateAlias(NameOf(IsReadyForProcessing)), Boolean)
            End Get
        End Property

        ''' <summary>
        ''' IsNull turns the Nothing that Sum gives over no commissions into 0; the getter's If also
        ''' maps a Nothing result to 0.
        ''' </summary>
        <PersistentAlias("IsNull([Commissions].Sum([Amount]), 0)")>
        Public ReadOnly Property TotalVendorCommissions As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalVendorCommissions)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Same shape as TotalVendorCommissions, summing the submitted amounts instead.
        ''' </summary>
        <PersistentAlias("IsNull([Commissions].Sum([AmountSubmitted]), 0)")>
        Public ReadOnly Property TotalVendorCommissionsSubmitted As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalVendorCommissionsSubmitted)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Inside the inner aggregate, names resolve to each sale commission row (a parent member
        ''' would need the ^ prefix): rows of 50×1×2 and 30×1.5×1 give 100 + 45 = 145, summed over
        ''' all commissions.
        ''' </summary>
        <PersistentAlias("IsNull([Commissions].Sum([SaleCommissions].Sum([BaseSaleCommission] * [Multiplier] * [Quantity])), 0)")>
        Public ReadOnly Property TotalSaleCommissions As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalSaleCommissions)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Runs only for new objects; the two assignments go through SetPropertyValue, so OnChanged
        ''' fires and, unless commission is manual, recalculates while Product and Sale are still
        ''' unset.
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
            Quantity = 1D
            SaleCommissionMultiplier = 1D
        End Sub

        ''' <summary>The date the service counts as submitted on: its own, else when it was submitted, else the sale's.</summary>
        Public ReadOnly Property GetBestSubmissionDate As Date
            Get
                ' Falls back in a fixed order: the service's own date, then the submission stamp
                ' cut to its day (14:30 becomes midnight), then the sale's submission date, then
                ' the sale date; today is used only when there is no sale.
                If SubmissionDate.HasValue Then Return SubmissionDate.Value
                If SubmittedOn.HasValue Then Return SubmittedOn.Value.Date
                ' The null-conditional skips the sale test when there is no Sale, so Sale.SaleDate
                ' below is read only when a sale exists.
                If Sale?.SubmissionDate IsNot Nothing Then Return Sale.SubmissionDate.Value
                Return If(Sale Is Nothing, Date.Today, Sale.SaleDate)
            End Get
        End Property

        ''' <summary>Where GetBestSubmissionDate comes from.</summary>
        Public ReadOnly Property GetBestSubmissionDateSource As String
            Get
                ' Must keep the same order as GetBestSubmissionDate; the last text still reads
                ' "Sale date" when there is no sale and today was used.
                If SubmissionDate.HasValue Then Return "Service submission date"
                If SubmittedOn.HasValue Then Return "Date submitted"
                If Sale?.SubmissionDate IsNot Nothing Then Return "Sale submission date"
                Return "Sale date"
            End Get
        End Property

        ''' <summary>
        ''' SetPropertyValue calls this after any property value changes, with the old and new
        ''' values.
        ''' </summary>
        Protected Overrides Sub OnChanged(propertyName As String, oldValue As Object, newValue As Object)
            MyBase.OnChanged(propertyName, oldValue, newValue)
            ' Skipped while XPO loads values from the database, so loading neither re-stamps dates
            ' nor recalculates commissions.
            If IsLoading Then Return
            Select Case propertyName
                Case NameOf(Product)
                    ' Clearing Product skips the copy but still recalculates below.
                    If Product IsNot Nothing Then
                        ServiceType = Product.ServiceType
                        If AnnualRetailRevenue = 0 Then AnnualRetailRevenue = Product.AnnualRetailRevenue
                    End If
                    ' Runs after ServiceType and revenue are copied, so the recalculation sees the
                    ' new product's values.
                    If Not IsManualCommission Then SaleUtils.RecalculateSaleVendorCommission(Me)
                Case NameOf(Sale), NameOf(AroProduct), NameOf(MroProduct), NameOf(DeviceProduct), NameOf(BonusProduct), NameOf(InstallationProduct), NameOf(Quantity), NameOf(SaleCommissionMultiplier)
                    If Not IsManualCommission Then SaleUtils.RecalculateSaleVendorCommission(Me)
                Case NameOf(IsSubmitted)
                    ' Casting Nothing to Date? keeps the If result nullable; without it Nothing
                    ' would become Date.MinValue and the date would not clear.
                    SubmittedOn = If(IsSubmitted, Date.Now, CType(Nothing, Date?))
                    ' Unsubmitting clears the submitter, so the stamp always describes the latest
                    ' submission.
                    SubmittedBy = If(IsSubmitted, CurrentUser, Nothing)
                Case NameOf(IsCancelled)
                    ' Same stamp-and-clear pattern as submission, for cancellation.
                    CancelledOn = If(IsCancelled, Date.Now, CType(Nothing, Date?))
                    CancelledBy = If(IsCancelled, CurrentUser, Nothing)
            End Select
        End Sub

        ''' <summary>
        ''' Adds one message per failed rule, so a service with no product and quantity 0 gets both
        ''' errors.
        ''' </summary>
        Protected Overrides Sub Validate(errors As List(Of String))
            If Product Is Nothing Then errors.Add("Product is required")
            If Quantity <= 0 Then errors.Add("Quantity must be more than 0")
        End Sub

        ''' <summary>
        ''' Extends the base reasons; a cancelled service that is still new stays editable until it
        ''' is first saved.
        ''' </summary>
        Public Overrides ReadOnly Property ReadOnlyReason As List(Of String)
            Get
                Dim l = MyBase.ReadOnlyReason
                If IsCancelled AndAlso Not IsNew Then l.Add("Service has been cancelled")
                Return l
            End Get
        End Property

        ''' <summary>
        ''' Criteria operands for this class; reference properties return nested field classes built
        ''' through GetNestedName.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Sale As Sale.FieldsClass
                Get
                    Return New Sale.FieldsClass(GetNestedName("Sale"))
                End Get
            End Property
            Public ReadOnly Property Site As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("Site"))
                End Get
            End Property
            ''' <summary>
            ''' The operand strings must match the property names exactly; they are not bound with
            ''' NameOf.
            ''' </summary>
            Public ReadOnly ServiceType As OperandProperty = P("ServiceType")
            Public ReadOnly Property Product As VendorServiceProduct.FieldsClass
                Get
                    Return New VendorServiceProduct.FieldsClass(GetNestedName("Product"))
                End Get
            End Property
            Public ReadOnly Property AroProduct As VendorServiceProduct.FieldsClass
                Get
                    Return New VendorServiceProduct.FieldsClass(GetNestedName("AroProduct"))
                End Get
            End Property
            Public ReadOnly Property MroProduct As VendorServiceProduct.FieldsClass
                Get
                    Return New VendorServiceProduct.FieldsClass(GetNestedName("MroProduct"))
                End Get
            End Property
            Public ReadOnly Property DeviceProduct As VendorServiceProduct.FieldsClass
                Get
                    Return New VendorServiceProduct.FieldsClass(GetNestedName("DeviceProduct"))
                End Get
            End Property
            Public ReadOnly Property BonusProduct As VendorServiceProduct.FieldsClass
                Get
                    Return New VendorServiceProduct.FieldsClass(GetNestedName("BonusProduct"))
                End Get
            End Property
            Public ReadOnly Property InstallationProduct As VendorServiceProduct.FieldsClass
                Get
                    Return New VendorServiceProduct.FieldsClass(GetNestedName("InstallationProduct"))
                End Get
            End Property
            Public ReadOnly Property UpgradeFromService As VendorServiceProduct.FieldsClass
                Get
                    Return New VendorServiceProduct.FieldsClass(GetNestedName("UpgradeFromService"))
                End Get
            End Property
            Public ReadOnly DeviceProductCost As OperandProperty = P("DeviceProductCost")
            Public ReadOnly DeviceProductSell As OperandProperty = P("DeviceProductSell")
            Public ReadOnly Property DeviceProductStock As StockItem.FieldsClass
                Get
                    Return New StockItem.FieldsClass(GetNestedName("DeviceProductStock"))
                End Get
            End Property
            Public ReadOnly Quantity As OperandProperty = P("Quantity")
            Public ReadOnly AnnualRetailRevenue As OperandProperty = P("AnnualRetailRevenue")
            Public ReadOnly OnceOffRetailRevenue As OperandProperty = P("OnceOffRetailRevenue")
            Public ReadOnly SaleCommissionMultiplier As OperandProperty = P("SaleCommissionMultiplier")
            Public ReadOnly Comment As OperandProperty = P("Comment")
            Public ReadOnly ContractType As OperandProperty = P("ContractType")
            Public ReadOnly OrderNumber As OperandProperty = P("OrderNumber")
            Public ReadOnly OrderLineNumber As OperandProperty = P("OrderLineNumber")
            Public ReadOnly ReferenceNumber As OperandProperty = P("ReferenceNumber")
            Public ReadOnly ServiceNumber As OperandProperty = P("ServiceNumber")
            Public ReadOnly ClaimReference As OperandProperty = P("ClaimReference")
            Public ReadOnly ProposedDevice As OperandProperty = P("ProposedDevice")
            Public ReadOnly ProposedSerialNumber As OperandProperty = P("ProposedSerialNumber")
            Public ReadOnly ProvisionedDate As OperandProperty = P("ProvisionedDate")
            Public ReadOnly ImportLineNumber As OperandProperty = P("ImportLineNumber")
            Public ReadOnly Property QuoteToolAttachment As Attachment.FieldsClass
                Get
                    Return New Attachment.FieldsClass(GetNestedName("QuoteToolAttachment"))
                End Get
            End Property
            Public ReadOnly SaleRevision As OperandProperty = P("SaleRevision")
            Public ReadOnly IsMobile As OperandProperty = P("IsMobile")
            Public ReadOnly IsSinglePayment As OperandProperty = P("IsSinglePayment")
            Public ReadOnly IsManualCommission As OperandProperty = P("IsManualCommission")
            Public ReadOnly IsSubmitted As OperandProperty = P("IsSubmitted")
            Public ReadOnly Property SubmittedBy As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("SubmittedBy"))
                End Get
            End Property
            Public ReadOnly SubmittedOn As OperandProperty = P("SubmittedOn")
            Public ReadOnly SubmissionDate As OperandProperty = P("SubmissionDate")
            Public ReadOnly IsCompleted As OperandProperty = P("IsCompleted")
            Public ReadOnly IsCancelled As OperandProperty = P("IsCancelled")
            Public ReadOnly Property CancelledBy As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("CancelledBy"))
                End Get
            End Property
            Public ReadOnly CancelledOn As OperandProperty = P("CancelledOn")
            Public ReadOnly IsSuperceded As OperandProperty = P("IsSuperceded")
            Public ReadOnly Commissions As OperandProperty = P("Commissions")
            ''' <summary>
            ''' The alias operands can be used in criteria because the properties are persistent
            ''' aliases, so queries evaluate the same expressions.
            ''' </summary>
            Public ReadOnly IsReadyForProcessing As OperandProperty = P("IsReadyForProcessing")
            Public ReadOnly TotalVendorCommissions As OperandProperty = P("TotalVendorCommissions")
            Public ReadOnly TotalVendorCommissionsSubmitted As OperandProperty = P("TotalVendorCommissionsSubmitted")
            Public ReadOnly TotalSaleCommissions As OperandProperty = P("TotalSaleCommissions")
        End Class
        ''' <summary>
        ''' The shared root of criteria for VendorService queries.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
