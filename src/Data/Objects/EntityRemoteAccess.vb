Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>How to reach a client's equipment remotely.</summary>
    Public Class EntityRemoteAccess
        Inherits BaseObjectWithID

        ''' <summary>
        ''' The session passed here binds the record to the unit of work that loads and saves it.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fClient As Entity
        ''' <summary>
        ''' This association name is singular; it must match the name on Entity's collection side
        ''' exactly, or XPO cannot pair the reference with the client's remote access list.
        ''' </summary>
        <Association("Entity-RemoteAccess")>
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
        ''' No Association attribute, so XPO keeps this as a one-way reference to the product being
        ''' reached.
        ''' </summary>
        Public Property Product As Product
            Get
                Return fProduct
            End Get
            Set(value As Product)
                SetPropertyValue(NameOf(Product), fProduct, value)
            End Set
        End Property

        Private fRemoteAddress As String
        ''' <summary>
        ''' Free text; this class applies no format check to it or to ConnectionDetails.
        ''' </summary>
        Public Property RemoteAddress As String
            Get
                Return fRemoteAddress
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(RemoteAddress), fRemoteAddress, value)
            End Set
        End Property

        Private fConnectionDetails As String
        Public Property ConnectionDetails As String
            Get
                Return fConnectionDetails
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ConnectionDetails), fConnectionDetails, value)
            End Set
        End Property

        Private fPassword As String
        Public Property Password As String
            Get
                Return fPassword
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Password), fPassword, value)
            End Set
        End Property

        Private fLastDownload As Date?
        ''' <summary>
        ''' Nothing until a download time is recorded.
        ''' </summary>
        Public Property LastDownload As Date?
            Get
                Return fLastDownload
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(LastDownload), fLastDownload, value)
            End Set
        End Property

        Private fAttachmentCount As Integer
        ''' <summary>
        ''' A stored number, not counted from any attachment collection in this class, so it starts
        ''' at 0 and changes only when set.
        ''' </summary>
        Public Property AttachmentCount As Integer
            Get
                Return fAttachmentCount
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(AttachmentCount), fAttachmentCount, value)
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base FieldsClass; Client and Product each return a new nested FieldsClass
        ''' named through GetNestedName, so criteria can reach members such as the client's under a
        ''' "Client" path.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Roots this FieldsClass at a nested path; the parameterless constructor roots it at
            ''' EntityRemoteAccess.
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
            ''' <summary>
            ''' Each literal must match its property name, because criteria resolve members by name
            ''' and a rename will not update them.
            ''' </summary>
            Public ReadOnly RemoteAddress As OperandProperty = P("RemoteAddress")
            Public ReadOnly ConnectionDetails As OperandProperty = P("ConnectionDetails")
            Public ReadOnly Password As OperandProperty = P("Password")
            Public ReadOnly LastDownload As OperandProperty = P("LastDownload")
            Public ReadOnly AttachmentCount As OperandProperty = P("AttachmentCount")
        End Class
        ''' <summary>
        ''' Shared instance rooted at EntityRemoteAccess, hiding the base Fields.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
