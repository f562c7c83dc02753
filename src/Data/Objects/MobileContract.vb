Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A mobile phone contract sold on a sale.</summary>
    Public Class MobileContract
        Inherits BaseObjectWithID

        ''' <summary>
        ''' XPO needs this session constructor both for new contracts and for rows it loads from the
        ''' database.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' XPO pairs this reference with the association named Sale-MobileContracts; a contract
        ''' with no sale leaves it Nothing.
        ''' </summary>
        Private fSale As Sale
        <Association("Sale-MobileContracts")>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        ''' <summary>
        ''' Nullable, so a contract can be stored before its date is known; this class does not
        ''' validate it.
        ''' </summary>
        Private fContractDate As Date?
        Public Property ContractDate As Date?
            Get
                Return fContractDate
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(ContractDate), fContractDate, value)
            End Set
        End Property

        Private fMobileNumber As String
        Public Property MobileNumber As String
            Get
                Return fMobileNumber
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(MobileNumber), fMobileNumber, value)
            End Set
        End Property

        ''' <summary>
        ''' The handset is a Part, so criteria on it go through Part.FieldsClass via Fields.Phone
        ''' rather than through a plain operand.
        ''' </summary>
        Private fPhone As Part
        Public Property Phone As Part
            Get
                Return fPhone
            End Get
            Set(value As Part)
                SetPropertyValue(NameOf(Phone), fPhone, value)
            End Set
        End Property

        Private fPhoneSerialNumber As String
        Public Property PhoneSerialNumber As String
            Get
                Return fPhoneSerialNumber
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PhoneSerialNumber), fPhoneSerialNumber, value)
            End Set
        End Property

        Private fSimCard As String
        Public Property SimCard As String
            Get
                Return fSimCard
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(SimCard), fSimCard, value)
            End Set
        End Property

        ''' <summary>
        ''' The reference texts and the category and plan titles below are stored exactly as
        ''' entered; this class neither derives nor checks any of them.
        ''' </summary>
        Private fClientReference As String
        Public Property ClientReference As String
            Get
                Return fClientReference
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ClientReference), fClientReference, value)
            End Set
        End Property

        Private fOrderReference As String
        Public Property OrderReference As String
            Get
                Return fOrderReference
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(OrderReference), fOrderReference, value)
            End Set
        End Property

        Private fCategoryTitle As String
        Public Property CategoryTitle As String
            Get
                Return fCategoryTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(CategoryTitle), fCategoryTitle, value)
            End Set
        End Property

        Private fPlanTitle As String
        Public Property PlanTitle As String
            Get
                Return fPlanTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PlanTitle), fPlanTitle, value)
            End Set
        End Property

        Private fPlanTermTitle As String
        Public Property PlanTermTitle As String
            Get
                Return fPlanTermTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PlanTermTitle), fPlanTermTitle, value)
            End Set
        End Property

        Private fPlanCallSpendTitle As String
        Public Property PlanCallSpendTitle As String
            Get
                Return fPlanCallSpendTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PlanCallSpendTitle), fPlanCallSpendTitle, value)
            End Set
        End Property

        ''' <summary>
        ''' Both gross-profit figures are entered values. This class derives neither, and
        ''' TotalGrossProfit only adds them together.
        ''' </summary>
        Private fPlanGrossProfit As Decimal
        Public Property PlanGrossProfit As Decimal
            Get
                Return fPlanGrossProfit
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(PlanGrossProfit), fPlanGrossProfit, value)
            End Set
        End Property

        Private fPhoneGrossProfit As Decimal
        Public Property PhoneGrossProfit As Decimal
            Get
                Return fPhoneGrossProfit
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(PhoneGrossProfit), fPhoneGrossProfit, value)
            End Set
        End Property

        ''' <summary>
        ''' Persisted flag; IsUpgraded below exposes the same value under another name for display.
        ''' </summary>
        Private fIsMigrated As Boolean
        Public Property IsMigrated As Boolean
            Get
                Return fIsMigrated
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsMigrated), fIsMigrated, value)
            End Set
        End Property

        ''' <summary>Whether the contract has been migrated (the grid's "Migrated?" column).</summary>
        <PersistentAlias("[IsMigrated]")>
        Public ReadOnly Property IsUpgraded As Boolean
            Get
                ' CBool turns a null result into False, so the property never yields Nothing.
                Return CBool(EvaluateAlias(NameOf(IsUpgraded)))
            End Get
        End Property

        ''' <summary>
        ''' XPO evaluates this sum in queries and in memory. Example: plan 120 plus phone 45 gives
        ''' 165, and a null result falls back to 0 through the If.
        ''' </summary>
        <PersistentAlias("[PlanGrossProfit] + [PhoneGrossProfit]")>
        Public ReadOnly Property TotalGrossProfit As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalGrossProfit)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Typed criteria builder. Sale and Phone return nested builders rooted at their path
        ''' through GetNestedName, and the rest are operands for stored and alias properties.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' A new nested instance is built on every access, prefixed with the Sale path so
            ''' criteria on the linked sale's fields can be composed.
            ''' </summary>
            Public ReadOnly Property Sale As Sale.FieldsClass
                Get
                    Return New Sale.FieldsClass(GetNestedName("Sale"))
                End Get
            End Property
            Public ReadOnly ContractDate As OperandProperty = P("ContractDate")
            Public ReadOnly MobileNumber As OperandProperty = P("MobileNumber")
            Public ReadOnly Property Phone As Part.FieldsClass
                Get
                    Return New Part.FieldsClass(GetNestedName("Phone"))
                End Get
            End Property
            Public ReadOnly PhoneSerialNumber As OperandProperty = P("PhoneSerialNumber")
            Public ReadOnly SimCard As OperandProperty = P("SimCard")
            Public ReadOnly ClientReference As OperandProperty = P("ClientReference")
            Public ReadOnly OrderReference As OperandProperty = P("OrderReference")
            Public ReadOnly CategoryTitle As OperandProperty = P("CategoryTitle")
            Public ReadOnly PlanTitle As OperandProperty = P("PlanTitle")
            Public ReadOnly PlanTermTitle As OperandProperty = P("PlanTermTitle")
            Public ReadOnly PlanCallSpendTitle As OperandProperty = P("PlanCallSpendTitle")
            Public ReadOnly PlanGrossProfit As OperandProperty = P("PlanGrossProfit")
            Public ReadOnly PhoneGrossProfit As OperandProperty = P("PhoneGrossProfit")
            Public ReadOnly IsMigrated As OperandProperty = P("IsMigrated")
            ''' <summary>
            ''' TotalGrossProfit is listed so criteria can filter or sort on the sum. IsUpgraded has
            ''' no operand here, so criteria go through IsMigrated instead.
            ''' </summary>
            Public ReadOnly TotalGrossProfit As OperandProperty = P("TotalGrossProfit")
        End Class
        ''' <summary>
        ''' Shared root instance made with the parameterless constructor, used to start criteria
        ''' paths for MobileContract.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
