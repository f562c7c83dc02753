Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>Another commission code a vendor's files use for a product.</summary>
    Public Class VendorServiceProductAlias
        Inherits BaseObjectWithID

        ''' <summary>
        ''' XPO calls this constructor when it loads a record, and code calls it to make a new alias
        ''' in that session.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' This is one end of the "VendorServiceProduct-Aliases" association. The name must match
        ''' the one on VendorServiceProduct's collection, or XPO cannot pair the two sides.
        ''' </summary>
        Private fProduct As VendorServiceProduct
        <Association("VendorServiceProduct-Aliases")>
        Public Property Product As VendorServiceProduct
            Get
                Return fProduct
            End Get
            Set(value As VendorServiceProduct)
                ' SetPropertyValue stores the value, raises the change notification and marks the
                ' object as modified, so the session saves it on commit.
                SetPropertyValue(NameOf(Product), fProduct, value)
            End Set
        End Property

        Private fAliasKey As String
        Public Property AliasKey As String
            Get
                Return fAliasKey
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(AliasKey), fAliasKey, value)
            End Set
        End Property

        ''' <summary>
        ''' The alias code is paired with RealCommissionCode below, so each alias row holds both
        ''' codes.
        ''' </summary>
        Private fAliasCommissionCode As String
        Public Property AliasCommissionCode As String
            Get
                Return fAliasCommissionCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(AliasCommissionCode), fAliasCommissionCode, value)
            End Set
        End Property

        Private fRealCommissionCode As String
        Public Property RealCommissionCode As String
            Get
                Return fRealCommissionCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(RealCommissionCode), fRealCommissionCode, value)
            End Set
        End Property

        ''' <summary>
        ''' This is a plain stored flag. Nothing in this class reads it.
        ''' </summary>
        Private fInactive As Boolean
        Public Property Inactive As Boolean
            Get
                Return fInactive
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(Inactive), fInactive, value)
            End Set
        End Property

        ''' <summary>
        ''' FieldsClass builds typed criteria operands for this class. Shadows hides the base
        ''' FieldsClass, while the base still supplies the inherited ID operand.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Each read builds a product FieldsClass rooted at the Product path, so criteria can
            ''' reach the product's own fields through the alias.
            ''' </summary>
            Public ReadOnly Property Product As VendorServiceProduct.FieldsClass
                Get
                    Return New VendorServiceProduct.FieldsClass(GetNestedName("Product"))
                End Get
            End Property
            Public ReadOnly AliasKey As OperandProperty = P("AliasKey")
            Public ReadOnly AliasCommissionCode As OperandProperty = P("AliasCommissionCode")
            Public ReadOnly RealCommissionCode As OperandProperty = P("RealCommissionCode")
            Public ReadOnly Inactive As OperandProperty = P("Inactive")
        End Class
        ''' <summary>
        ''' One shared instance serves every criteria expression built from
        ''' VendorServiceProductAlias.Fields.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
