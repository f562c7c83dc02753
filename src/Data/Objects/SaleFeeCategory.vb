Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A kind of sale fee with its default percent and what it applies to.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class SaleFeeCategory
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Title is named by DefaultProperty and SortField on the class.
        ''' </summary>
        Private fTitle As String
        Public Property Title As String
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
            End Set
        End Property

        ''' <summary>
        ''' Copied into SaleFee.AppliedPercent when a fee's Category is set, on the same fraction
        ''' scale: 0.1 means a tenth of the selected bases.
        ''' </summary>
        Private fDefaultPercent As Decimal
        Public Property DefaultPercent As Decimal
            Get
                Return fDefaultPercent
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(DefaultPercent), fDefaultPercent, value)
            End Set
        End Property

        ''' <summary>
        ''' Copied to SaleFee.IsContractFee, which turns on the call-plan gross profit base for that
        ''' fee.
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

        ''' <summary>
        ''' Copied to SaleFee.IsEquipmentFee, the materials margin base.
        ''' </summary>
        Private fIsEquipmentFee As Boolean
        Public Property IsEquipmentFee As Boolean
            Get
                Return fIsEquipmentFee
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsEquipmentFee), fIsEquipmentFee, value)
            End Set
        End Property

        ''' <summary>
        ''' Copied to SaleFee.IsInstallFee, the materials sell-value base.
        ''' </summary>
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
        ''' Editing a category later does not change fees that already use it. The copy runs only
        ''' when a fee's Category property changes.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly DefaultPercent As OperandProperty = P("DefaultPercent")
            Public ReadOnly IsContractFee As OperandProperty = P("IsContractFee")
            Public ReadOnly IsEquipmentFee As OperandProperty = P("IsEquipmentFee")
            Public ReadOnly IsInstallFee As OperandProperty = P("IsInstallFee")
        End Class
        ''' <summary>
        ''' Shadows the base Fields so SaleFeeCategory.Fields gives these typed operands for
        ''' criteria.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
