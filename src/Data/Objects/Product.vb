Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A product clients hold or are sold.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class Product
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Title is the property named by both the DefaultProperty and SortField attributes on the
        ''' class.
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
        ''' Free text, with no format or uniqueness check in this class.
        ''' </summary>
        Private fCommissionCode As String
        Public Property CommissionCode As String
            Get
                Return fCommissionCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(CommissionCode), fCommissionCode, value)
            End Set
        End Property

        ''' <summary>
        ''' Descriptor and ProductGroup are plain references with no Association attribute. Neither
        ''' target therefore gets a back collection of products.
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
        ''' Any group can be assigned, including one flagged Inactive, because the flag is not
        ''' checked here.
        ''' </summary>
        Private fProductGroup As ProductGroup
        Public Property ProductGroup As ProductGroup
            Get
                Return fProductGroup
            End Get
            Set(value As ProductGroup)
                SetPropertyValue(NameOf(ProductGroup), fProductGroup, value)
            End Set
        End Property

        ''' <summary>
        ''' Criteria helpers. Descriptor and ProductGroup return nested field sets under their
        ''' property names; for example, Fields.ProductGroup.Title addresses the group's title in a
        ''' filter.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly CommissionCode As OperandProperty = P("CommissionCode")
            Public ReadOnly Property Descriptor As VendorServiceProductDescriptor.FieldsClass
                Get
                    Return New VendorServiceProductDescriptor.FieldsClass(GetNestedName("Descriptor"))
                End Get
            End Property
            Public ReadOnly Property ProductGroup As ProductGroup.FieldsClass
                Get
                    Return New ProductGroup.FieldsClass(GetNestedName("ProductGroup"))
                End Get
            End Property
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
