Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A commission the vendor pays for one product of a service.</summary>
    Public Class VendorServiceCommission
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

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

        Private fProductType As VendorServiceCommission.ProductTypeEnum
        Public Property ProductType As VendorServiceCommission.ProductTypeEnum
            Get
                Return fProductType
            End Get
            Set(value As VendorServiceCommission.ProductTypeEnum)
                SetPropertyValue(NameOf(ProductType), fProductType, value)
            End Set
        End Property

        Private fProduct As VendorServiceProduct
        Public Property Product As VendorServiceProduct
            Get
                Return fProduct
            End Get
            Set(value As VendorServiceProduct)
                SetPropertyValue(NameOf(Product), fProduct, value)
            End Set
        End Property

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

        <Aggregated>
        <Association("VendorServiceCommission-SaleCommissions")>
        Public ReadOnly Property SaleCommissions As XPCollection(Of SaleCommission)
            Get
                Return GetCollection(Of SaleCommission)(NameOf(SaleCommissions))
            End Get
        End Property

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

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property VendorService As VendorService.FieldsClass
                Get
                    Return New VendorService.FieldsClass(GetNestedName("VendorService"))
                End Get
            End Property
            Public ReadOnly Property ProductType As OperandProperty
                Get
                    Return P("ProductType")
                End Get
            End Property
            Public ReadOnly Property Product As VendorServiceProduct.FieldsClass
                Get
                    Return New VendorServiceProduct.FieldsClass(GetNestedName("Product"))
                End Get
            End Property
            Public ReadOnly Property Amount As OperandProperty
                Get
                    Return P("Amount")
                End Get
            End Property
            Public ReadOnly Property AmountSubmitted As OperandProperty
                Get
                    Return P("AmountSubmitted")
                End Get
            End Property
            Public ReadOnly Property IsSubmitted As OperandProperty
                Get
                    Return P("IsSubmitted")
                End Get
            End Property
            Public ReadOnly Property SaleCommissions As OperandProperty
                Get
                    Return P("SaleCommissions")
                End Get
            End Property
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
