Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A dealer's commission from a vendor service commission of its sale.</summary>
    Public Class SaleCommission
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' The association name must match the one on SaleDealerAssignment.Commissions. XPO pairs
        ''' the two ends by this string, so setting this property also places the commission in that
        ''' assignment's collection.
        ''' </summary>
        Private fSaleDealerAssignment As SaleDealerAssignment
        <Association("SaleDealerAssignment-Commissions")>
        Public Property SaleDealerAssignment As SaleDealerAssignment
            Get
                Return fSaleDealerAssignment
            End Get
            Set(value As SaleDealerAssignment)
                SetPropertyValue(NameOf(SaleDealerAssignment), fSaleDealerAssignment, value)
            End Set
        End Property

        ''' <summary>
        ''' Pairs with the SaleCommissions collection on VendorServiceCommission, which SaleUtils
        ''' fills when it splits a vendor commission among dealers.
        ''' </summary>
        Private fVendorServiceCommission As VendorServiceCommission
        <Association("VendorServiceCommission-SaleCommissions")>
        Public Property VendorServiceCommission As VendorServiceCommission
            Get
                Return fVendorServiceCommission
            End Get
            Set(value As VendorServiceCommission)
                SetPropertyValue(NameOf(VendorServiceCommission), fVendorServiceCommission, value)
            End Set
        End Property

        ''' <summary>
        ''' Set from the assignment's Dealer when SaleUtils generates the row. It is stored on its
        ''' own, apart from SaleDealerAssignment.Dealer.
        ''' </summary>
        Private fDealer As Dealer
        Public Property Dealer As Dealer
            Get
                Return fDealer
            End Get
            Set(value As Dealer)
                SetPropertyValue(NameOf(Dealer), fDealer, value)
            End Set
        End Property

        Private fCommissionType As PaymentTypeEnum
        Public Property CommissionType As PaymentTypeEnum
            Get
                Return fCommissionType
            End Get
            Set(value As PaymentTypeEnum)
                SetPropertyValue(NameOf(CommissionType), fCommissionType, value)
            End Set
        End Property

        ''' <summary>
        ''' Per-unit base before multiplier and quantity. Generated rows already scale it by the
        ''' dealer's share: a product base of 30 at an assignment percent of 0.5 gives 15.
        ''' </summary>
        Private fBaseSaleCommission As Decimal
        Public Property BaseSaleCommission As Decimal
            Get
                Return fBaseSaleCommission
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(BaseSaleCommission), fBaseSaleCommission, value)
            End Set
        End Property

        ''' <summary>
        ''' Starts at 1 (see AfterConstruction). Validate rejects negatives but allows 0, which
        ''' makes Amount 0.
        ''' </summary>
        Private fMultiplier As Decimal
        Public Property Multiplier As Decimal
            Get
                Return fMultiplier
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(Multiplier), fMultiplier, value)
            End Set
        End Property

        ''' <summary>
        ''' Starts at 1. Validate requires it to be above 0.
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
        ''' Stored separately and not part of the Amount formula, so nothing here ties it to the
        ''' computed Amount.
        ''' </summary>
        Private fAmountSubmitted As Decimal
        Public Property AmountSubmitted As Decimal
            Get
                Return fAmountSubmitted
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(AmountSubmitted), fAmountSubmitted, value)
            End Set
        End Property

        ''' <summary>
        ''' Nullable. Generated rows get the service's best submission date plus one month.
        ''' </summary>
        Private fDateExpected As Date?
        Public Property DateExpected As Date?
            Get
                Return fDateExpected
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(DateExpected), fDateExpected, value)
            End Set
        End Property

        ''' <summary>
        ''' Generated rows leave this at its default, False.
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
        ''' The alias lets XPO compute Amount inside database criteria and in memory through
        ''' EvaluateAlias. For example, base 15, multiplier 1.2 and quantity 2 give 15 × 1.2 × 2 =
        ''' 36.
        ''' </summary>
        <PersistentAlias("[BaseSaleCommission] * [Multiplier] * [Quantity]")>
        Public ReadOnly Property Amount As Decimal
            Get
                ' If(..., 0) turns a Nothing result into 0 rather than converting Nothing to
                ' Decimal.
                Return If(EvaluateAlias(NameOf(Amount)), 0)
            End Get
        End Property

        ''' <summary>
        ''' XPO calls this only for objects created in code, not for ones loaded from storage, so
        ''' stored multipliers and quantities are never reset.
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
            ' Without these defaults a new commission would have Quantity 0, fail Validate and
            ' compute an Amount of 0.
            Multiplier = 1D
            Quantity = 1D
        End Sub

        ''' <summary>
        ''' Appends messages instead of throwing. All three checks run, so one call can report
        ''' several problems at once.
        ''' </summary>
        Protected Overrides Sub Validate(errors As List(Of String))
            If SaleDealerAssignment Is Nothing Then errors.Add("Dealer assignment is required")
            If Multiplier < 0 Then errors.Add("Multiplier cannot be negative")
            If Quantity <= 0 Then errors.Add("Quantity must be more than 0")
        End Sub

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Each call builds a new nested FieldsClass whose operand paths go through
            ''' GetNestedName("SaleDealerAssignment"), so criteria can reach the assignment's own
            ''' properties from a commission.
            ''' </summary>
            Public ReadOnly Property SaleDealerAssignment As SaleDealerAssignment.FieldsClass
                Get
                    Return New SaleDealerAssignment.FieldsClass(GetNestedName("SaleDealerAssignment"))
                End Get
            End Property
            Public ReadOnly Property VendorServiceCommission As VendorServiceCommission.FieldsClass
                Get
                    Return New VendorServiceCommission.FieldsClass(GetNestedName("VendorServiceCommission"))
                End Get
            End Property
            Public ReadOnly Property Dealer As Dealer.FieldsClass
                Get
                    Return New Dealer.FieldsClass(GetNestedName("Dealer"))
                End Get
            End Property
            ''' <summary>
            ''' Plain operands for stored columns and for the Amount alias, which XPO expands into
            ''' its formula when used in criteria.
            ''' </summary>
            Public ReadOnly CommissionType As OperandProperty = P("CommissionType")
            Public ReadOnly BaseSaleCommission As OperandProperty = P("BaseSaleCommission")
            Public ReadOnly Multiplier As OperandProperty = P("Multiplier")
            Public ReadOnly Quantity As OperandProperty = P("Quantity")
            Public ReadOnly AmountSubmitted As OperandProperty = P("AmountSubmitted")
            Public ReadOnly DateExpected As OperandProperty = P("DateExpected")
            Public ReadOnly IsManualCommission As OperandProperty = P("IsManualCommission")
            Public ReadOnly Amount As OperandProperty = P("Amount")
        End Class
        ''' <summary>
        ''' Shadows the base Fields so SaleCommission.Fields returns this class's FieldsClass with
        ''' the nested members above.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
