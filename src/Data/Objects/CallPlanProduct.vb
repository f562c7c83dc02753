Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A call plan on offer: installments over a period.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    <ActiveFlagField("IsObsolete")>
    Public Class CallPlanProduct
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Describes a call plan that can be sold: its title and wording, plan name and type,
        ''' length in months, monthly installment and the rep's gross profit. CallPlan copies
        ''' Description, PlanPeriod, RepGrossProfit and TotalRevenue from here when a product is
        ''' chosen. Changing a product later therefore does not alter plans that already copied from
        ''' it. The class attributes name Title as the default property and sort field, and
        ''' IsObsolete as the active flag field.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fTitle As String
        Public Property Title As String
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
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

        Private fPlanName As String
        Public Property PlanName As String
            Get
                Return fPlanName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PlanName), fPlanName, value)
            End Set
        End Property

        Private fPlanType As String
        Public Property PlanType As String
            Get
                Return fPlanType
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PlanType), fPlanType, value)
            End Set
        End Property

        Private fPlanPeriod As Integer
        ''' <summary>
        ''' The length in months. It is copied into CallPlan.Period, where it sets EndDate, and it
        ''' is multiplied into TotalRevenue here.
        ''' </summary>
        Public Property PlanPeriod As Integer
            Get
                Return fPlanPeriod
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(PlanPeriod), fPlanPeriod, value)
            End Set
        End Property

        Private fInstallmentAmount As Decimal
        ''' <summary>
        ''' The amount charged for each month of PlanPeriod.
        ''' </summary>
        Public Property InstallmentAmount As Decimal
            Get
                Return fInstallmentAmount
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(InstallmentAmount), fInstallmentAmount, value)
            End Set
        End Property

        Private fRepGrossProfit As Decimal
        ''' <summary>
        ''' Copied into CallPlan.RepGrossProfit, where the plan applies its own multiplier on top.
        ''' </summary>
        Public Property RepGrossProfit As Decimal
            Get
                Return fRepGrossProfit
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(RepGrossProfit), fRepGrossProfit, value)
            End Set
        End Property

        Private fIsObsolete As Boolean
        Public Property IsObsolete As Boolean
            Get
                Return fIsObsolete
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsObsolete), fIsObsolete, value)
            End Set
        End Property

        ''' <summary>
        ''' Computed rather than stored: an InstallmentAmount of 25 over a PlanPeriod of 24 gives
        ''' 600, and a zero period gives 0. This is the value a CallPlan takes as its TotalRevenue
        ''' when the product is chosen. If the alias evaluates to Nothing, the getter returns 0.
        ''' </summary>
        <PersistentAlias("[InstallmentAmount] * [PlanPeriod]")>
        Public ReadOnly Property TotalRevenue As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalRevenue)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Provides typed criteria operands for the product's columns, including the computed
        ''' TotalRevenue.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly Description As OperandProperty = P("Description")
            Public ReadOnly PlanName As OperandProperty = P("PlanName")
            Public ReadOnly PlanType As OperandProperty = P("PlanType")
            Public ReadOnly PlanPeriod As OperandProperty = P("PlanPeriod")
            Public ReadOnly InstallmentAmount As OperandProperty = P("InstallmentAmount")
            Public ReadOnly RepGrossProfit As OperandProperty = P("RepGrossProfit")
            Public ReadOnly IsObsolete As OperandProperty = P("IsObsolete")
            Public ReadOnly TotalRevenue As OperandProperty = P("TotalRevenue")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
