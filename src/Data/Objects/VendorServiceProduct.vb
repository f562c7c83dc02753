Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A product a vendor service can be sold as, with its base commission.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    <ActiveFlagField("IsObsolete")>
    Public Class VendorServiceProduct
        Inherits BaseObjectWithID

        ''' <summary>
        ''' The object belongs to the given session; nothing is loaded or saved by this constructor
        ''' itself.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' ProductCode and CommissionCode are free strings. Neither setter checks format, length or
        ''' uniqueness.
        ''' </summary>
        Private fProductCode As String
        Public Property ProductCode As String
            Get
                Return fProductCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ProductCode), fProductCode, value)
            End Set
        End Property

        Private fCommissionCode As String
        Public Property CommissionCode As String
            Get
                Return fCommissionCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(CommissionCode), fCommissionCode, value)
            End Set
        End Property

        ''' <summary>A code the sale screens look products up by ("custom" marks a manually commissioned product).</summary>
        Private fLookupCode As String
        ''' <summary>
        ''' The setter stores the value exactly as given, with no trimming or case change. Any
        ''' comparison against "custom" therefore sees the raw stored text.
        ''' </summary>
        Public Property LookupCode As String
            Get
                Return fLookupCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(LookupCode), fLookupCode, value)
            End Set
        End Property

        ''' <summary>
        ''' Title is the DefaultProperty named on the class, so component-model consumers that show
        ''' an object by its default property display this value.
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
        ''' Description, Category and Group are unconstrained text. This class gives Category and
        ''' Group no list of allowed values.
        ''' </summary>
        Private fDescription As String
        Public Property Description As String
            Get
                Return fDescription
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Description), fDescription, value)
            End Set
        End Property

        Private fCategory As String
        Public Property Category As String
            Get
                Return fCategory
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Category), fCategory, value)
            End Set
        End Property

        Private fGroup As String
        Public Property Group As String
            Get
                Return fGroup
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Group), fGroup, value)
            End Set
        End Property

        ''' <summary>
        ''' Reference with no association attribute, so the descriptor keeps no back collection of
        ''' products. A null value leaves the product without a descriptor.
        ''' </summary>
        Private fDescriptor As VendorServiceProductDescriptor
        Public Property Descriptor As VendorServiceProductDescriptor
            Get
                Return fDescriptor
            End Get
            Set(value As VendorServiceProductDescriptor)
                SetPropertyValue(NameOf(Descriptor), fDescriptor, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored as an enum value. Like ProductType on VendorServiceCommission, the stored number
        ''' depends on the enum's member order.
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
        ''' Plain integer with no range check. It is 0 until set, and negative values are accepted.
        ''' </summary>
        Private fTerm As Integer
        Public Property Term As Integer
            Get
                Return fTerm
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(Term), fTerm, value)
            End Set
        End Property

        ''' <summary>
        ''' AnnualRetailRevenue and TotalBaseSaleCommission are stored figures. No code here
        ''' computes one from the other, and both are 0 for a new object.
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

        Private fTotalBaseSaleCommission As Decimal
        Public Property TotalBaseSaleCommission As Decimal
            Get
                Return fTotalBaseSaleCommission
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(TotalBaseSaleCommission), fTotalBaseSaleCommission, value)
            End Set
        End Property

        ''' <summary>
        ''' IsAro, IsMro, IsDevice and IsInstallation are independent flags. No setter clears
        ''' another, so several, or none, can be true at once.
        ''' </summary>
        Private fIsAro As Boolean
        Public Property IsAro As Boolean
            Get
                Return fIsAro
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsAro), fIsAro, value)
            End Set
        End Property

        Private fIsMro As Boolean
        Public Property IsMro As Boolean
            Get
                Return fIsMro
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsMro), fIsMro, value)
            End Set
        End Property

        Private fIsDevice As Boolean
        Public Property IsDevice As Boolean
            Get
                Return fIsDevice
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsDevice), fIsDevice, value)
            End Set
        End Property

        Private fIsInstallation As Boolean
        Public Property IsInstallation As Boolean
            Get
                Return fIsInstallation
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsInstallation), fIsInstallation, value)
            End Set
        End Property

        ''' <summary>
        ''' Only stored here. Whatever limit applies per order line has to be checked by the code
        ''' that builds order lines.
        ''' </summary>
        Private fAllowMultiplePerOrderLine As Boolean
        Public Property AllowMultiplePerOrderLine As Boolean
            Get
                Return fAllowMultiplePerOrderLine
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(AllowMultiplePerOrderLine), fAllowMultiplePerOrderLine, value)
            End Set
        End Property

        ''' <summary>
        ''' IsObsolete is the field named by the ActiveFlagField attribute on the class. Its setter
        ''' does not change ObsoleteOn, and ObsoleteOn does not change it.
        ''' </summary>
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
        ''' Nullable: Nothing means no obsolete date is recorded, even when IsObsolete is True.
        ''' </summary>
        Private fObsoleteOn As Date?
        Public Property ObsoleteOn As Date?
            Get
                Return fObsoleteOn
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(ObsoleteOn), fObsoleteOn, value)
            End Set
        End Property

        ''' <summary>
        ''' EffectiveFrom and EffectiveTill are nullable, and a missing bound is stored as Nothing.
        ''' No check keeps EffectiveFrom earlier than EffectiveTill.
        ''' </summary>
        Private fEffectiveFrom As Date?
        Public Property EffectiveFrom As Date?
            Get
                Return fEffectiveFrom
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(EffectiveFrom), fEffectiveFrom, value)
            End Set
        End Property

        Private fEffectiveTill As Date?
        Public Property EffectiveTill As Date?
            Get
                Return fEffectiveTill
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(EffectiveTill), fEffectiveTill, value)
            End Set
        End Property

        ''' <summary>
        ''' Data1 to Data5 are generic string slots whose meaning this class does not define. All
        ''' five are stored as given.
        ''' </summary>
        Private fData1 As String
        Public Property Data1 As String
            Get
                Return fData1
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data1), fData1, value)
            End Set
        End Property

        Private fData2 As String
        Public Property Data2 As String
            Get
                Return fData2
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data2), fData2, value)
            End Set
        End Property

        Private fData3 As String
        Public Property Data3 As String
            Get
                Return fData3
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data3), fData3, value)
            End Set
        End Property

        Private fData4 As String
        Public Property Data4 As String
            Get
                Return fData4
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data4), fData4, value)
            End Set
        End Property

        Private fData5 As String
        Public Property Data5 As String
            Get
                Return fData5
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data5), fData5, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated, so the aliases are owned by this product and deleted with it. Each alias
        ''' must hold the matching "VendorServiceProduct-Aliases" reference to appear in this
        ''' collection.
        ''' </summary>
        <Aggregated>
        <Association("VendorServiceProduct-Aliases")>
        Public ReadOnly Property Aliases As XPCollection(Of VendorServiceProductAlias)
            Get
                Return GetCollection(Of VendorServiceProductAlias)(NameOf(Aliases))
            End Get
        End Property

        ''' <summary>
        ''' Criteria field names for this type. Shadows replaces the base FieldsClass, so Fields
        ''' here returns these members.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Takes the path prefix used when this class is reached through a reference, as
            ''' VendorServiceCommission.Fields.Product does.
            ''' </summary>
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly ProductCode As OperandProperty = P("ProductCode")
            Public ReadOnly CommissionCode As OperandProperty = P("CommissionCode")
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly Description As OperandProperty = P("Description")
            Public ReadOnly Category As OperandProperty = P("Category")
            Public ReadOnly Group As OperandProperty = P("Group")
            ''' <summary>
            ''' A new nested instance per access, built from "Descriptor", so criteria can reach the
            ''' descriptor's properties through this reference.
            ''' </summary>
            Public ReadOnly Property Descriptor As VendorServiceProductDescriptor.FieldsClass
                Get
                    Return New VendorServiceProductDescriptor.FieldsClass(GetNestedName("Descriptor"))
                End Get
            End Property
            Public ReadOnly ServiceType As OperandProperty = P("ServiceType")
            Public ReadOnly Term As OperandProperty = P("Term")
            Public ReadOnly AnnualRetailRevenue As OperandProperty = P("AnnualRetailRevenue")
            Public ReadOnly TotalBaseSaleCommission As OperandProperty = P("TotalBaseSaleCommission")
            Public ReadOnly IsAro As OperandProperty = P("IsAro")
            Public ReadOnly IsMro As OperandProperty = P("IsMro")
            Public ReadOnly IsDevice As OperandProperty = P("IsDevice")
            Public ReadOnly IsInstallation As OperandProperty = P("IsInstallation")
            Public ReadOnly AllowMultiplePerOrderLine As OperandProperty = P("AllowMultiplePerOrderLine")
            Public ReadOnly IsObsolete As OperandProperty = P("IsObsolete")
            Public ReadOnly ObsoleteOn As OperandProperty = P("ObsoleteOn")
            Public ReadOnly EffectiveFrom As OperandProperty = P("EffectiveFrom")
            Public ReadOnly EffectiveTill As OperandProperty = P("EffectiveTill")
            Public ReadOnly Data1 As OperandProperty = P("Data1")
            Public ReadOnly Data2 As OperandProperty = P("Data2")
            Public ReadOnly Data3 As OperandProperty = P("Data3")
            Public ReadOnly Data4 As OperandProperty = P("Data4")
            Public ReadOnly Data5 As OperandProperty = P("Data5")
            ''' <summary>
            ''' Operand for the whole alias collection, usable in criteria over a product's aliases.
            ''' </summary>
            Public ReadOnly Aliases As OperandProperty = P("Aliases")
        End Class
        ''' <summary>
        ''' Shared root instance with no prefix, used when criteria start at this type.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
