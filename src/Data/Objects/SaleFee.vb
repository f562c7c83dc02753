Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A fee taken from a sale: a percent of its contract, equipment or install amount, or a set amount.</summary>
    Public Class SaleFee
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Pairs with the sale's fee collection. The amount aliases below read the sale's CallPlans
        ''' and Materials through this reference.
        ''' </summary>
        Private fSale As Sale
        <Association("Sale-Fees")>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting a category copies its default percent and flags onto this fee (see OnChanged).
        ''' After that the fee keeps its own copies.
        ''' </summary>
        Private fCategory As SaleFeeCategory
        Public Property Category As SaleFeeCategory
            Get
                Return fCategory
            End Get
            Set(value As SaleFeeCategory)
                SetPropertyValue(NameOf(Category), fCategory, value)
            End Set
        End Property

        ''' <summary>
        ''' Applied as a plain multiplier on the selected bases, so 0.1 takes a tenth, not 10 times.
        ''' </summary>
        Private fAppliedPercent As Decimal
        Public Property AppliedPercent As Decimal
            Get
                Return fAppliedPercent
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(AppliedPercent), fAppliedPercent, value)
            End Set
        End Property

        ''' <summary>
        ''' A fixed amount added to TotalAmount without scaling by AppliedPercent.
        ''' </summary>
        Private fAppliedAmount As Decimal
        Public Property AppliedAmount As Decimal
            Get
                Return fAppliedAmount
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(AppliedAmount), fAppliedAmount, value)
            End Set
        End Property

        ''' <summary>
        ''' Each flag switches one base amount on. When a flag is off, its alias returns 0 and that
        ''' base drops out of TotalAmount.
        ''' </summary>
        Private fIsContractFee As Boolean
        Public Property IsContractFee As Boolean
            Get
                Return fIsContractFee
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsContractFee), fIsContractFee, value)
            End Set
        End Property

        Private fIsEquipmentFee As Boolean
        Public Property IsEquipmentFee As Boolean
            Get
                Return fIsEquipmentFee
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsEquipmentFee), fIsEquipmentFee, value)
            End Set
        End Property

        Private fIsInstallFee As Boolean
        Public Property IsInstallFee As Boolean
            Get
                Return fIsInstallFee
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsInstallFee), fIsInstallFee, value)
            End Set
        End Property

        ''' <summary>
        ''' Sums RepGrossProfit × (1 + RepGrossProfitMultiplier) over the sale's call plans. A plan
        ''' with 100 and 0.5 adds 150. IsNull gives 0 when there are no plans, since the sum of
        ''' nothing is null.
        ''' </summary>
        <PersistentAlias("Iif([IsContractFee], IsNull([Sale.CallPlans].Sum([RepGrossProfit] * (1 + [RepGrossProfitMultiplier])), 0), 0)")>
        Public ReadOnly Property ContractAmount As Decimal
            Get
                Return If(EvaluateAlias(NameOf(ContractAmount)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Margin on the sale's materials: quantity 3 at sell 120 and cost 80 adds 3 × 40 = 120.
        ''' </summary>
        <PersistentAlias("Iif([IsEquipmentFee], IsNull([Sale.Materials].Sum([Quantity] * ([UnitSellPrice] - [UnitCostPrice])), 0), 0)")>
        Public ReadOnly Property EquipmentAmount As Decimal
            Get
                Return If(EvaluateAlias(NameOf(EquipmentAmount)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Sell value of the same Materials, with cost not subtracted: quantity 3 at 120 adds 360.
        ''' </summary>
        <PersistentAlias("Iif([IsInstallFee], IsNull([Sale.Materials].Sum([Quantity] * [UnitSellPrice]), 0), 0)")>
        Public ReadOnly Property InstallAmount As Decimal
            Get
                Return If(EvaluateAlias(NameOf(InstallAmount)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Applied amount plus the percent of the selected bases. For example, 50 + (1000 + 120 +
        ''' 0) × 0.1 = 162.
        ''' </summary>
        <PersistentAlias("[AppliedAmount] + ([ContractAmount] + [EquipmentAmount] + [InstallAmount]) * [AppliedPercent]")>
        Public ReadOnly Property TotalAmount As Decimal
            Get
                Return If(EvaluateAlias(NameOf(TotalAmount)), 0)
            End Get
        End Property

        ''' <summary>
        ''' SetPropertyValue raises this override for every property change, so it first filters for
        ''' a real Category change.
        ''' </summary>
        Protected Overrides Sub OnChanged(propertyName As String, oldValue As Object, newValue As Object)
            MyBase.OnChanged(propertyName, oldValue, newValue)
            ' IsLoading skips the copy while XPO fills the object from storage, so saved percents
            ' and flags are not overwritten by the category's current defaults. Clearing Category
            ' leaves the earlier values in place.
            If IsLoading OrElse propertyName <> NameOf(Category) OrElse Category Is Nothing Then Return
            ' Overwrites any percent and flags set by hand before the category changed.
            ' AppliedAmount is left untouched.
            AppliedPercent = Category.DefaultPercent
            IsContractFee = Category.IsContractFee
            IsEquipmentFee = Category.IsEquipmentFee
            IsInstallFee = Category.IsInstallFee
        End Sub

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
            ''' <summary>
            ''' Nested operands allow criteria such as SaleFee.Fields.Category.DefaultPercent,
            ''' reached through this fee's Category path.
            ''' </summary>
            Public ReadOnly Property Category As SaleFeeCategory.FieldsClass
                Get
                    Return New SaleFeeCategory.FieldsClass(GetNestedName("Category"))
                End Get
            End Property
            Public ReadOnly AppliedPercent As OperandProperty = P("AppliedPercent")
            Public ReadOnly AppliedAmount As OperandProperty = P("AppliedAmount")
            Public ReadOnly IsContractFee As OperandProperty = P("IsContractFee")
            Public ReadOnly IsEquipmentFee As OperandProperty = P("IsEquipmentFee")
            Public ReadOnly IsInstallFee As OperandProperty = P("IsInstallFee")
            Public ReadOnly ContractAmount As OperandProperty = P("ContractAmount")
            Public ReadOnly EquipmentAmount As OperandProperty = P("EquipmentAmount")
            Public ReadOnly InstallAmount As OperandProperty = P("InstallAmount")
            Public ReadOnly TotalAmount As OperandProperty = P("TotalAmount")
        End Class
        ''' <summary>
        ''' Shadows the base Fields so SaleFee.Fields exposes the nested Sale and Category members.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
