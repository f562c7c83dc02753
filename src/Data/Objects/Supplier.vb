Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A company parts are bought from.</summary>
    <ComponentModel.DefaultProperty("Company")>
    <SortField("Company")>
    Public Class Supplier
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Company is the DefaultProperty for component-model tools and the sort field, so it
        ''' serves as the supplier's displayed value; it is not checked for empty or duplicate
        ''' names.
        ''' </summary>
        Private fCompany As String
        Public Property Company As String
            Get
                Return fCompany
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Company), fCompany, value)
            End Set
        End Property

        ''' <summary>
        ''' Free text stored as given, with XPO's default column size since no Size attribute is
        ''' set.
        ''' </summary>
        Private fPartAlertNote As String
        Public Property PartAlertNote As String
            Get
                Return fPartAlertNote
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PartAlertNote), fPartAlertNote, value)
            End Set
        End Property

        ''' <summary>
        ''' A plain reference with no Association attribute; it may be Nothing.
        ''' </summary>
        Private fVendor As Vendor
        Public Property Vendor As Vendor
            Get
                Return fVendor
            End Get
            Set(value As Vendor)
                SetPropertyValue(NameOf(Vendor), fVendor, value)
            End Set
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Company As OperandProperty = P("Company")
            Public ReadOnly PartAlertNote As OperandProperty = P("PartAlertNote")
            ''' <summary>
            ''' Returned as a new Vendor.FieldsClass per access, named with GetNestedName, so
            ''' criteria can reach the vendor's properties through the supplier.
            ''' </summary>
            Public ReadOnly Property Vendor As Vendor.FieldsClass
                Get
                    Return New Vendor.FieldsClass(GetNestedName("Vendor"))
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Shared root instance for building criteria on Supplier.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
