Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A call plan agreement sold on a sale, paid off by payments.</summary>
    Public Class CallPlan
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Records one call plan sold as part of a Sale, with its commercial figures and the
        ''' payments made against it. Choosing a Product copies that product's description, period,
        ''' gross profit and revenue onto the plan in OnChanged. The plan therefore keeps its own
        ''' snapshot and can be adjusted later without touching the product. The end date, total
        ''' gross profit, amount paid and outstanding balance are XPO persistent aliases, so the
        ''' same expressions work when read in code and inside database criteria. Payments belong to
        ''' the plan through the aggregated CallPlan-Payments association.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fSale As Sale
        ''' <summary>
        ''' The association name must match the one on the Sale side. That makes this reference and
        ''' the sale's collection two ends of the same link.
        ''' </summary>
        <Association("Sale-CallPlans")>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        Private fProduct As CallPlanProduct
        Public Property Product As CallPlanProduct
            Get
                Return fProduct
            End Get
            Set(value As CallPlanProduct)
                SetPropertyValue(NameOf(Product), fProduct, value)
            End Set
        End Property

        Private fProductDescription As String
        Public Property ProductDescription As String
            Get
                Return fProductDescription
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ProductDescription), fProductDescription, value)
            End Set
        End Property

        Private fStartDate As Date
        Public Property StartDate As Date
            Get
                Return fStartDate
            End Get
            Set(value As Date)
                SetPropertyValue(NameOf(StartDate), fStartDate, value)
            End Set
        End Property

        Private fPeriod As Integer
        ''' <summary>
        ''' The number of months the plan runs. It is copied from Product.PlanPeriod and drives
        ''' EndDate.
        ''' </summary>
        Public Property Period As Integer
            Get
                Return fPeriod
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(Period), fPeriod, value)
            End Set
        End Property

        Private fUpfrontAmount As Decimal
        Public Property UpfrontAmount As Decimal
            Get
                Return fUpfrontAmount
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(UpfrontAmount), fUpfrontAmount, value)
            End Set
        End Property

        Private fRepGrossProfit As Decimal
        Public Property RepGrossProfit As Decimal
            Get
                Return fRepGrossProfit
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(RepGrossProfit), fRepGrossProfit, value)
            End Set
        End Property

        Private fRepGrossProfitMultiplier As Decimal
        ''' <summary>
        ''' Applied as a fraction in TotalRepGrossProfit, so 0.25 adds a quarter. It is not copied
        ''' from the product.
        ''' </summary>
        Public Property RepGrossProfitMultiplier As Decimal
            Get
                Return fRepGrossProfitMultiplier
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(RepGrossProfitMultiplier), fRepGrossProfitMultiplier, value)
            End Set
        End Property

        Private fTotalRevenue As Decimal
        ''' <summary>
        ''' Copied from the product's computed total. It is the starting amount that Balance reduces
        ''' by the payments.
        ''' </summary>
        Public Property TotalRevenue As Decimal
            Get
                Return fTotalRevenue
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(TotalRevenue), fTotalRevenue, value)
            End Set
        End Property

        Private fIsUpgraded As Boolean
        Public Property IsUpgraded As Boolean
            Get
                Return fIsUpgraded
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsUpgraded), fIsUpgraded, value)
            End Set
        End Property

        Private fIsMigrated As Boolean
        Public Property IsMigrated As Boolean
            Get
                Return fIsMigrated
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsMigrated), fIsMigrated, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated makes the payments owned by the plan, so XPO deletes them together with it.
        ''' </summary>
        <Aggregated>
        <Association("CallPlan-Payments")>
        Public ReadOnly Property Payments As XPCollection(Of AgreementPayment)
            Get
                Return GetCollection(Of AgreementPayment)(NameOf(Payments))
            End Get
        End Property

        ''' <summary>
        ''' Evaluates to Nothing when no Sale is assigned, which is why the type is nullable.
        ''' </summary>
        <PersistentAlias("[Sale.ID]")>
        Public ReadOnly Property SaleId As Integer?
            Get
                Return CType(EvaluateAlias(NameOf(SaleId)), Integer?)
            End Get
        End Property

        ''' <summary>
        ''' AddMonths shifts by calendar months. A Period of 24 ends two years after StartDate, and
        ''' a Period of 0 gives StartDate itself.
        ''' </summary>
        <PersistentAlias("AddMonths([StartDate], [Period])")>
        Public ReadOnly Property EndDate As Date
            Get
                Return CType(EvaluateAlias(NameOf(EndDate)), Date)
            End Get
        End Property

        ''' <summary>
        ''' Example: a RepGrossProfit of 100 with a multiplier of 0.25 gives 100 times 1.25 = 125,
        ''' and a multiplier of 0 leaves the profit unchanged. If the alias evaluates to Nothing,
        ''' the getter returns 0.
        ''' </summary>
        <PersistentAlias("[RepGrossProfit] * (1 + [RepGrossProfitMultiplier])")>
        Public ReadOnly Property TotalRepGrossProfit As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalRepGrossProfit)), 0)
            End Get
        End Property

        ''' <summary>
        ''' IsNull turns the sum over an empty payment list into 0 rather than a null result.
        ''' </summary>
        <PersistentAlias("IsNull([Payments].Sum([Amount]), 0)")>
        Public ReadOnly Property TotalPayments As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalPayments)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Example: a TotalRevenue of 600 with payments of 100 and 50 gives 600 - 150 = 450.
        ''' Overpayment makes the balance negative.
        ''' </summary>
        <PersistentAlias("[TotalRevenue] - IsNull([Payments].Sum([Amount]), 0)")>
        Public ReadOnly Property Balance As Decimal
            Get
                Return If(EvaluateAlias(NameOf(Balance)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Fills the plan from a newly chosen product so the figures need not be copied by hand.
        ''' </summary>
        Protected Overrides Sub OnChanged(propertyName As String, oldValue As Object, newValue As Object)
            MyBase.OnChanged(propertyName, oldValue, newValue)
            ' Skips while XPO is loading the object, because otherwise stored values would be
            ' overwritten with current product values on every read. It also ignores changes to
            ' other properties, and clearing the product leaves the previous figures in place.
            If IsLoading OrElse propertyName <> NameOf(Product) OrElse Product Is Nothing Then Return
            ' Each assignment below raises OnChanged again, but the property-name test above
            ' returns early, so there is no recursion.
            ProductDescription = Product.Description
            Period = Product.PlanPeriod
            RepGrossProfit = Product.RepGrossProfit
            ' Example: a product with an InstallmentAmount of 25 over a PlanPeriod of 24 sets
            ' Period to 24 and TotalRevenue to 600. UpfrontAmount and RepGrossProfitMultiplier are
            ' left as they were.
            TotalRevenue = Product.TotalRevenue
        End Sub

        ''' <summary>
        ''' Provides typed criteria operands for CallPlan. Relations return nested field classes, so
        ''' paths through Sale or Product can be extended into the related object.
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
            Public ReadOnly Property Product As CallPlanProduct.FieldsClass
                Get
                    Return New CallPlanProduct.FieldsClass(GetNestedName("Product"))
                End Get
            End Property
            Public ReadOnly ProductDescription As OperandProperty = P("ProductDescription")
            Public ReadOnly StartDate As OperandProperty = P("StartDate")
            Public ReadOnly Period As OperandProperty = P("Period")
            Public ReadOnly UpfrontAmount As OperandProperty = P("UpfrontAmount")
            Public ReadOnly RepGrossProfit As OperandProperty = P("RepGrossProfit")
            Public ReadOnly RepGrossProfitMultiplier As OperandProperty = P("RepGrossProfitMultiplier")
            Public ReadOnly TotalRevenue As OperandProperty = P("TotalRevenue")
            Public ReadOnly IsUpgraded As OperandProperty = P("IsUpgraded")
            Public ReadOnly IsMigrated As OperandProperty = P("IsMigrated")
            ''' <summary>
            ''' Collection and alias members are exposed as plain operands, for use in aggregates or
            ''' comparisons within criteria.
            ''' </summary>
            Public ReadOnly Payments As OperandProperty = P("Payments")
            Public ReadOnly SaleId As OperandProperty = P("SaleId")
            Public ReadOnly EndDate As OperandProperty = P("EndDate")
            Public ReadOnly TotalRepGrossProfit As OperandProperty = P("TotalRepGrossProfit")
            Public ReadOnly TotalPayments As OperandProperty = P("TotalPayments")
            Public ReadOnly Balance As OperandProperty = P("Balance")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
