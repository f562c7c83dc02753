Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>Equipment a client has, possibly sold on a sale.</summary>
    Public Class EntityAsset
        Inherits BaseObjectWithID

        ''' <summary>
        ''' The session goes to the base constructor so the new asset belongs to the unit of work
        ''' that will load, track and save it.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Getters return the backing field directly; setters go through SetPropertyValue, which
        ''' stores the value and raises the change notification only when it differs, so the object
        ''' is marked modified for the next save.
        ''' </summary>
        Private fClient As Entity
        ''' <summary>
        ''' XPO pairs this reference with the collection on Entity that carries the same association
        ''' name, so "Entity-Assets" must stay identical on both sides or the client's asset list
        ''' will not resolve.
        ''' </summary>
        <Association("Entity-Assets")>
        Public Property Client As Entity
            Get
                Return fClient
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(Client), fClient, value)
            End Set
        End Property

        Private fProduct As Product
        ''' <summary>
        ''' Unlike Client, Product and Sale carry no Association attribute, so XPO treats them as
        ''' one-way references; Sale may remain Nothing for equipment the client has that was not
        ''' sold on a sale.
        ''' </summary>
        Public Property Product As Product
            Get
                Return fProduct
            End Get
            Set(value As Product)
                SetPropertyValue(NameOf(Product), fProduct, value)
            End Set
        End Property

        Private fSale As Sale
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        Private fMake As String
        Public Property Make As String
            Get
                Return fMake
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Make), fMake, value)
            End Set
        End Property

        Private fModel As String
        Public Property Model As String
            Get
                Return fModel
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Model), fModel, value)
            End Set
        End Property

        Private fSerialNumber As String
        Public Property SerialNumber As String
            Get
                Return fSerialNumber
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(SerialNumber), fSerialNumber, value)
            End Set
        End Property

        Private fInstallDate As Date?
        ''' <summary>
        ''' Nothing means no install date has been recorded.
        ''' </summary>
        Public Property InstallDate As Date?
            Get
                Return fInstallDate
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(InstallDate), fInstallDate, value)
            End Set
        End Property

        Private fPrimary As Boolean
        ''' <summary>
        ''' Defaults to False, and nothing in this class stops two assets of the same client from
        ''' both being marked Primary.
        ''' </summary>
        Public Property Primary As Boolean
            Get
                Return fPrimary
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(Primary), fPrimary, value)
            End Set
        End Property

        ''' <summary>
        ''' Shadows replaces the base FieldsClass so EntityAsset.Fields offers typed members for
        ''' building criteria; each reference member returns a new nested FieldsClass named through
        ''' GetNestedName, so Fields.Sale's members refer to paths under "Sale".
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Used by a parent FieldsClass to root this one at a nested path; the parameterless
            ''' constructor roots it at EntityAsset itself.
            ''' </summary>
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Client As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("Client"))
                End Get
            End Property
            Public ReadOnly Property Product As Product.FieldsClass
                Get
                    Return New Product.FieldsClass(GetNestedName("Product"))
                End Get
            End Property
            Public ReadOnly Property Sale As Sale.FieldsClass
                Get
                    Return New Sale.FieldsClass(GetNestedName("Sale"))
                End Get
            End Property
            ''' <summary>
            ''' These literal names must match the property names exactly, because criteria reach
            ''' persistent members by name and a rename of a property will not update them.
            ''' </summary>
            Public ReadOnly Make As OperandProperty = P("Make")
            Public ReadOnly Model As OperandProperty = P("Model")
            Public ReadOnly SerialNumber As OperandProperty = P("SerialNumber")
            Public ReadOnly InstallDate As OperandProperty = P("InstallDate")
            Public ReadOnly Primary As OperandProperty = P("Primary")
        End Class
        ''' <summary>
        ''' One shared instance, built with the parameterless constructor, so every path it produces
        ''' starts at EntityAsset.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
