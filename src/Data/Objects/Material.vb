Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A part used on a job or sold on a sale, with its stock and order state.</summary>
    Public Class Material
        Inherits BaseObjectWithID

        ''' <summary>
        ''' XPO needs this session constructor both for objects created in code and for rows it
        ''' loads from the database.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' XPO pairs this reference with the association named Job-Materials, so a material can
        ''' also be reached from the job side of that relation.
        ''' </summary>
        Private fJob As Job
        <Association("Job-Materials")>
        Public Property Job As Job
            Get
                Return fJob
            End Get
            Set(value As Job)
                SetPropertyValue(NameOf(Job), fJob, value)
            End Set
        End Property

        ''' <summary>
        ''' A material can hold both a Job and a Sale; when both are set, LinkedTo reports the job.
        ''' </summary>
        Private fSale As Sale
        <Association("Sale-Materials")>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        ''' <summary>
        ''' Assigning a part outside loading copies the part's description, cost and sell price, and
        ''' its supplier's vendor when no vendor is set yet (see OnChanged).
        ''' </summary>
        Private fPart As Part
        Public Property Part As Part
            Get
                Return fPart
            End Get
            Set(value As Part)
                SetPropertyValue(NameOf(Part), fPart, value)
            End Set
        End Property

        ''' <summary>
        ''' Filled from the part's supplier only while it is empty, so a vendor chosen by hand
        ''' survives a later change of part.
        ''' </summary>
        Private fVendor As Vendor
        Public Property Vendor As Vendor
            Get
                Return fVendor
            End Get
            Set(value As Vendor)
                SetPropertyValue(NameOf(Vendor), fVendor, value)
            End Set
        End Property

        ''' <summary>
        ''' A plain reference with no association; PurchaseOrderId reads its ID for grids and
        ''' criteria.
        ''' </summary>
        Private fPurchaseOrder As PurchaseOrder
        Public Property PurchaseOrder As PurchaseOrder
            Get
                Return fPurchaseOrder
            End Get
            Set(value As PurchaseOrder)
                SetPropertyValue(NameOf(PurchaseOrder), fPurchaseOrder, value)
            End Set
        End Property

        ''' <summary>
        ''' Both this and MobileContractPhone point at a MobileContract, and each has its own ID
        ''' alias and criteria path.
        ''' </summary>
        Private fMobileContract As MobileContract
        Public Property MobileContract As MobileContract
            Get
                Return fMobileContract
            End Get
            Set(value As MobileContract)
                SetPropertyValue(NameOf(MobileContract), fMobileContract, value)
            End Set
        End Property

        Private fMobileContractPhone As MobileContract
        Public Property MobileContractPhone As MobileContract
            Get
                Return fMobileContractPhone
            End Get
            Set(value As MobileContract)
                SetPropertyValue(NameOf(MobileContractPhone), fMobileContractPhone, value)
            End Set
        End Property

        Private fDescription As String
        Public Property Description As String
            Get
                Return fDescription
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Description), fDescription, value)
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

        ''' <summary>
        ''' Must be above zero to pass Validate, and it multiplies both unit prices in the total
        ''' aliases.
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
        ''' Changing either unit price recomputes Markup as (sell − cost) / cost rounded to 4
        ''' places, or 0 when the cost is 0.
        ''' </summary>
        Private fUnitCostPrice As Decimal
        Public Property UnitCostPrice As Decimal
            Get
                Return fUnitCostPrice
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(UnitCostPrice), fUnitCostPrice, value)
            End Set
        End Property

        Private fUnitSellPrice As Decimal
        Public Property UnitSellPrice As Decimal
            Get
                Return fUnitSellPrice
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(UnitSellPrice), fUnitSellPrice, value)
            End Set
        End Property

        ''' <summary>
        ''' Set only from the part's cost when a part is assigned, and never changed by markup
        ''' edits, so it keeps the cost the part had when it was chosen.
        ''' </summary>
        Private fPartCost As Decimal
        Public Property PartCost As Decimal
            Get
                Return fPartCost
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(PartCost), fPartCost, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored as a fraction, e.g. 0.25 for 25%. Setting it rewrites UnitSellPrice when the cost
        ''' is nonzero, and that price change writes back a recomputed fraction.
        ''' </summary>
        Private fMarkup As Decimal
        Public Property Markup As Decimal
            Get
                Return fMarkup
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(Markup), fMarkup, value)
            End Set
        End Property

        ''' <summary>
        ''' The stock and ordering quantities are stored as given; nothing in this class derives or
        ''' checks them.
        ''' </summary>
        Private fQuantityStock As Decimal
        Public Property QuantityStock As Decimal
            Get
                Return fQuantityStock
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(QuantityStock), fQuantityStock, value)
            End Set
        End Property

        Private fQuantityOrdered As Decimal
        Public Property QuantityOrdered As Decimal
            Get
                Return fQuantityOrdered
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(QuantityOrdered), fQuantityOrdered, value)
            End Set
        End Property

        Private fQuantityBackOrdered As Decimal
        Public Property QuantityBackOrdered As Decimal
            Get
                Return fQuantityBackOrdered
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(QuantityBackOrdered), fQuantityBackOrdered, value)
            End Set
        End Property

        Private fQuantityArrived As Decimal
        Public Property QuantityArrived As Decimal
            Get
                Return fQuantityArrived
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(QuantityArrived), fQuantityArrived, value)
            End Set
        End Property

        Private fQuantityAllocated As Decimal
        Public Property QuantityAllocated As Decimal
            Get
                Return fQuantityAllocated
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(QuantityAllocated), fQuantityAllocated, value)
            End Set
        End Property

        Private fPurchaseOrderEtaComment As String
        Public Property PurchaseOrderEtaComment As String
            Get
                Return fPurchaseOrderEtaComment
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PurchaseOrderEtaComment), fPurchaseOrderEtaComment, value)
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base member of the same name, so ReadOnlyReason and code typed as Material
        ''' read this persisted flag, while code typed as the base class reaches the hidden member.
        ''' </summary>
        Private fIsLocked As Boolean
        Public Shadows Property IsLocked As Boolean
            Get
                Return fIsLocked
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsLocked), fIsLocked, value)
            End Set
        End Property

        ''' <summary>
        ''' XPO evaluates this expression both in queries and in memory. EvaluateAlias returns
        ''' Object, so the If falls back to 0 when the expression yields null. Example: 3 × 80 =
        ''' 240.
        ''' </summary>
        <PersistentAlias("[Quantity] * [UnitCostPrice]")>
        Public ReadOnly Property TotalCostPrice As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalCostPrice)), 0)
            End Get
        End Property

        <PersistentAlias("[Quantity] * [UnitSellPrice]")>
        Public ReadOnly Property TotalSellPrice As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalSellPrice)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Computed per line rather than from the other two aliases: 3 × (100 − 80) = 60.
        ''' </summary>
        <PersistentAlias("[Quantity] * ([UnitSellPrice] - [UnitCostPrice])")>
        Public ReadOnly Property TotalGrossProfit As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalGrossProfit)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Follows CreatedBy to its Fullname and yields Nothing when there is no creator.
        ''' </summary>
        <PersistentAlias("[CreatedBy.Fullname]")>
        Public ReadOnly Property CreatedByFullname As String
            Get
                Return CType(EvaluateAlias(NameOf(CreatedByFullname)), String)
            End Get
        End Property

        ''' <summary>
        ''' Nullable, so a material with no purchase order reads Nothing rather than 0.
        ''' </summary>
        <PersistentAlias("[PurchaseOrder.ID]")>
        Public ReadOnly Property PurchaseOrderId As Integer?
            Get
                Return CType(EvaluateAlias(NameOf(PurchaseOrderId)), Integer?)
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as PurchaseOrderId: Nothing when no job is linked.
        ''' </summary>
        <PersistentAlias("[Job.ID]")>
        Public ReadOnly Property JobId As Integer?
            Get
                Return CType(EvaluateAlias(NameOf(JobId)), Integer?)
            End Get
        End Property

        <PersistentAlias("[Sale.ID]")>
        Public ReadOnly Property SaleId As Integer?
            Get
                Return CType(EvaluateAlias(NameOf(SaleId)), Integer?)
            End Get
        End Property

        <PersistentAlias("[MobileContract.ID]")>
        Public ReadOnly Property MobileContractId As Integer?
            Get
                Return CType(EvaluateAlias(NameOf(MobileContractId)), Integer?)
            End Get
        End Property

        <PersistentAlias("[MobileContractPhone.ID]")>
        Public ReadOnly Property MobileContractPhoneId As Integer?
            Get
                Return CType(EvaluateAlias(NameOf(MobileContractPhoneId)), Integer?)
            End Get
        End Property

        ''' <summary>
        ''' Job takes precedence over Sale. With Job 12 and Sale 5 the result is "Job 12", with only
        ''' Sale 5 it is "Sale 5", and with neither it is empty text.
        ''' </summary>
        <PersistentAlias("Iif([Job] Is Null, Iif([Sale] Is Null, '', Concat('Sale ', ToStr([Sale.ID]))), Concat('Job ', ToStr([Job.ID])))")>
        Public ReadOnly Property LinkedTo As String
            Get
                Return CType(EvaluateAlias(NameOf(LinkedTo)), String)
            End Get
        End Property

        ''' <summary>
        ''' Runs after each SetPropertyValue change. Base handling comes first, then the derived
        ''' values; derivation is skipped while XPO is loading so stored prices and markup are not
        ''' recalculated over.
        ''' </summary>
        Protected Overrides Sub OnChanged(propertyName As String, oldValue As Object, newValue As Object)
            MyBase.OnChanged(propertyName, oldValue, newValue)
            If IsLoading Then Return
            Select Case propertyName
                Case NameOf(Part)
                    If Part Is Nothing Then Return
                    ' Each assignment below raises OnChanged again. Setting UnitCostPrice
                    ' recomputes Markup against the old sell price, then setting UnitSellPrice
                    ' recomputes it with both new prices, so this order leaves Markup matching the
                    ' part. Example: cost 80 and sell 100 give 0.25.
                    Description = Part.Description
                    PartCost = Part.UnitCostPrice
                    UnitCostPrice = Part.UnitCostPrice
                    UnitSellPrice = Part.UnitSellPrice
                    ' Only an empty vendor is filled; a part with no supplier leaves it Nothing
                    ' through the null-conditional.
                    If Vendor Is Nothing Then Vendor = Part.Supplier?.Vendor
                Case NameOf(Markup)
                    ' With a cost of 0 a markup has no base, so the sell price is left unchanged.
                    ' Example: cost 80 and markup 0.25 give 100.00.
                    If UnitCostPrice <> 0 Then UnitSellPrice = Math.Round(UnitCostPrice * (1 + Markup), 2) ' a fraction: the grid shows it as a percentage
                Case NameOf(UnitCostPrice), NameOf(UnitSellPrice)
                    ' A cost of 0 maps to a markup of 0 instead of dividing by zero.
                    Dim m = If(UnitCostPrice = 0, 0D, Math.Round((UnitSellPrice - UnitCostPrice) / UnitCostPrice, 4))
                    ' Writes through SetPropertyValue only when the value differs. That write runs
                    ' the Markup case above, which re-derives the sell price from the 4-place
                    ' markup and rounds it to 2 places.
                    If m <> Markup Then SetPropertyValue(NameOf(Markup), fMarkup, m)
            End Select
        End Sub

        ''' <summary>
        ''' Adds messages to the list instead of throwing, one message for each failed rule.
        ''' </summary>
        Protected Overrides Sub Validate(errors As List(Of String))
            ' A free-text line with no part is allowed as long as it has a description.
            If Part Is Nothing AndAlso String.IsNullOrWhiteSpace(Description) Then errors.Add("Part or description is required")
            If Quantity <= 0 Then errors.Add("Quantity must be more than 0")
        End Sub

        ''' <summary>
        ''' Adds to the base reasons. A locked material counts as read-only only once it is no
        ''' longer new, so an unsaved one can still be edited.
        ''' </summary>
        Public Overrides ReadOnly Property ReadOnlyReason As List(Of String)
            Get
                Dim l = MyBase.ReadOnlyReason
                If IsLocked AndAlso Not IsNew Then l.Add("Material has been invoiced and is locked")
                Return l
            End Get
        End Property

        ''' <summary>
        ''' Typed criteria builder. Reference members return a nested FieldsClass built from
        ''' GetNestedName, so paths through Job, Sale or Part can be composed. Plain members are
        ''' operands for this class's stored and alias properties.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' A new nested instance is built on every access; nothing is cached.
            ''' </summary>
            Public ReadOnly Property Job As Job.FieldsClass
                Get
                    Return New Job.FieldsClass(GetNestedName("Job"))
                End Get
            End Property
            Public ReadOnly Property Sale As Sale.FieldsClass
                Get
                    Return New Sale.FieldsClass(GetNestedName("Sale"))
                End Get
            End Property
            Public ReadOnly Property Part As Part.FieldsClass
                Get
                    Return New Part.FieldsClass(GetNestedName("Part"))
                End Get
            End Property
            Public ReadOnly Property Vendor As Vendor.FieldsClass
                Get
                    Return New Vendor.FieldsClass(GetNestedName("Vendor"))
                End Get
            End Property
            Public ReadOnly Property PurchaseOrder As PurchaseOrder.FieldsClass
                Get
                    Return New PurchaseOrder.FieldsClass(GetNestedName("PurchaseOrder"))
                End Get
            End Property
            Public ReadOnly Property MobileContract As MobileContract.FieldsClass
                Get
                    Return New MobileContract.FieldsClass(GetNestedName("MobileContract"))
                End Get
            End Property
            Public ReadOnly Property MobileContractPhone As MobileContract.FieldsClass
                Get
                    Return New MobileContract.FieldsClass(GetNestedName("MobileContractPhone"))
                End Get
            End Property
            Public ReadOnly Description As OperandProperty = P("Description")
            Public ReadOnly Comment As OperandProperty = P("Comment")
            Public ReadOnly Quantity As OperandProperty = P("Quantity")
            Public ReadOnly UnitCostPrice As OperandProperty = P("UnitCostPrice")
            Public ReadOnly UnitSellPrice As OperandProperty = P("UnitSellPrice")
            Public ReadOnly PartCost As OperandProperty = P("PartCost")
            Public ReadOnly Markup As OperandProperty = P("Markup")
            Public ReadOnly QuantityStock As OperandProperty = P("QuantityStock")
            Public ReadOnly QuantityOrdered As OperandProperty = P("QuantityOrdered")
            Public ReadOnly QuantityBackOrdered As OperandProperty = P("QuantityBackOrdered")
            Public ReadOnly QuantityArrived As OperandProperty = P("QuantityArrived")
            Public ReadOnly QuantityAllocated As OperandProperty = P("QuantityAllocated")
            Public ReadOnly PurchaseOrderEtaComment As OperandProperty = P("PurchaseOrderEtaComment")
            Public ReadOnly IsLocked As OperandProperty = P("IsLocked")
            ''' <summary>
            ''' Alias properties are listed too, so criteria can filter or sort on computed values
            ''' as well as stored ones.
            ''' </summary>
            Public ReadOnly TotalCostPrice As OperandProperty = P("TotalCostPrice")
            Public ReadOnly TotalSellPrice As OperandProperty = P("TotalSellPrice")
            Public ReadOnly TotalGrossProfit As OperandProperty = P("TotalGrossProfit")
            Public ReadOnly CreatedByFullname As OperandProperty = P("CreatedByFullname")
            Public ReadOnly PurchaseOrderId As OperandProperty = P("PurchaseOrderId")
            Public ReadOnly JobId As OperandProperty = P("JobId")
            Public ReadOnly SaleId As OperandProperty = P("SaleId")
            Public ReadOnly MobileContractId As OperandProperty = P("MobileContractId")
            Public ReadOnly MobileContractPhoneId As OperandProperty = P("MobileContractPhoneId")
            Public ReadOnly LinkedTo As OperandProperty = P("LinkedTo")
        End Class
        ''' <summary>
        ''' Shared root instance made with the parameterless constructor, used to start criteria
        ''' paths for Material.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
