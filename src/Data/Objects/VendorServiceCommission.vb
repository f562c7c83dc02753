Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A commission the vendor pays for one product of a service.</summary>
    Public Class VendorServiceCommission
        Inherits BaseObjectWithID

        ''' <summary>
        ''' XPO persistent objects are bound to the session passed here, and changes made through
        ''' the setters below are saved through that session.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Backing field for the owning service. It is the reference end of the
        ''' "VendorService-Commissions" association, so setting it also places this commission in
        ''' that service's collection with the same association name.
        ''' </summary>
        Private fVendorService As VendorService
        <Association("VendorService-Commissions")>
        Public Property VendorService As VendorService
            Get
                Return fVendorService
            End Get
            Set(value As VendorService)
                SetPropertyValue(NameOf(VendorService), fVendorService, value)
            End Set
        End Property

        ''' <summary>
        ''' Enum values are stored by their underlying integers (see ProductTypeEnum), so the stored
        ''' number must keep meaning the same member.
        ''' </summary>
        Private fProductType As VendorServiceCommission.ProductTypeEnum
        Public Property ProductType As VendorServiceCommission.ProductTypeEnum
            Get
                Return fProductType
            End Get
            Set(value As VendorServiceCommission.ProductTypeEnum)
                SetPropertyValue(NameOf(ProductType), fProductType, value)
            End Set
        End Property

        ''' <summary>
        ''' Plain reference with no association attribute, so the product keeps no collection of
        ''' commissions that point at it. Nothing in this class ties Product to ProductType.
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
        ''' Amount, AmountSubmitted and IsSubmitted are set independently: no setter here changes
        ''' another, so callers must keep them consistent.
        ''' </summary>
        Private fAmount As Decimal
        Public Property Amount As Decimal
            Get
                Return fAmount
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(Amount), fAmount, value)
            End Set
        End Property

        Private fAmountSubmitted As Decimal
        Public Property AmountSubmitted As Decimal
            Get
                Return fAmountSubmitted
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(AmountSubmitted), fAmountSubmitted, value)
            End Set
        End Property

        Private fIsSubmitted As Boolean
        Public Property IsSubmitted As Boolean
            Get
                Return fIsSubmitted
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsSubmitted), fIsSubmitted, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated, so the sale commissions in this collection are treated as part of this
        ''' commission and are deleted with it. Each child must carry the matching
        ''' "VendorServiceCommission-SaleCommissions" reference.
        ''' </summary>
        <Aggregated>
        <Association("VendorServiceCommission-SaleCommissions")>
        Public ReadOnly Property SaleCommissions As XPCollection(Of SaleCommission)
            Get
                Return GetCollection(Of SaleCommission)(NameOf(SaleCommissions))
            End Get
        End Property

        ''' <summary>
        ''' Members take implicit values from 0 in declaration order (Service = 0, Bonus = 4, MRC =
        ''' 8). Inserting or reordering members shifts the numbers already stored for ProductType.
        ''' </summary>
        Public Enum ProductTypeEnum
            Service
            Aro
            Mro
            Device
            Bonus
            Installation
            UpgradeFrom
            ARC
            MRC
        End Enum

        ''' <summary>
        ''' Typed property names for building criteria. Shadows hides the base FieldsClass, so
        ''' Fields on this type exposes these members.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Each access returns a new nested FieldsClass built from the name "VendorService", so
            ''' chains address the service's own properties through this reference.
            ''' </summary>
            Public ReadOnly Property VendorService As VendorService.FieldsClass
                Get
                    Return New VendorService.FieldsClass(GetNestedName("VendorService"))
                End Get
            End Property
            Public ReadOnly ProductType As OperandProperty = P("ProductType")
            ''' <summary>
            ''' Same nesting for the product, so Fields.Product.Title addresses the Title of the
            ''' referenced product.
            ''' </summary>
            Public ReadOnly Property Product As VendorServiceProduct.FieldsClass
                Get
                    Return New VendorServiceProduct.FieldsClass(GetNestedName("Product"))
                End Get
            End Property
            Public ReadOnly Amount As OperandProperty = P("Amount")
            Public ReadOnly AmountSubmitted As OperandProperty = P("AmountSubmitted")
            Public ReadOnly IsSubmitted As OperandProperty = P("IsSubmitted")
            ''' <summary>
            ''' An operand for the collection as a whole, usable in criteria over the related sale
            ''' commissions.
            ''' </summary>
            Public ReadOnly SaleCommissions As OperandProperty = P("SaleCommissions")
        End Class
        ''' <summary>
        ''' One shared instance built with no property name, serving as the root for every criteria
        ''' chain on this type.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
