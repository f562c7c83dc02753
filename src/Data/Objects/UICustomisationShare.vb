Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A layout shared with a user, a dealer or a dealer group.</summary>
    Public Class UICustomisationShare
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Pairs with UICustomisation.SharedWith, which is aggregated, so a share is deleted with
        ''' its layout.
        ''' </summary>
        Private fUICustomisation As UICustomisation
        <Association("UICustomisation-SharedWith")>
        Public Property UICustomisation As UICustomisation
            Get
                Return fUICustomisation
            End Get
            Set(value As UICustomisation)
                SetPropertyValue(NameOf(UICustomisation), fUICustomisation, value)
            End Set
        End Property

        ''' <summary>
        ''' User, Dealer and DealerGroup are independent plain references; UICustomisation.CanWrite
        ''' tests each one that is set, so a share naming several targets grants access when any of
        ''' them matches, and one naming none matches nobody.
        ''' </summary>
        Private fUser As User
        Public Property User As User
            Get
                Return fUser
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(User), fUser, value)
            End Set
        End Property

        ''' <summary>
        ''' Compared with the dealer ID from the user's session info, not with User.Dealer directly.
        ''' </summary>
        Private fDealer As Dealer
        Public Property Dealer As Dealer
            Get
                Return fDealer
            End Get
            Set(value As Dealer)
                SetPropertyValue(NameOf(Dealer), fDealer, value)
            End Set
        End Property

        ''' <summary>
        ''' Matches when the group's ID is among the user's dealer group IDs taken from the session
        ''' info.
        ''' </summary>
        Private fDealerGroup As DealerGroup
        Public Property DealerGroup As DealerGroup
            Get
                Return fDealerGroup
            End Get
            Set(value As DealerGroup)
                SetPropertyValue(NameOf(DealerGroup), fDealerGroup, value)
            End Set
        End Property

        ''' <summary>
        ''' When False the share is passed over by UICustomisation.CanWrite; this class holds no
        ''' separate read flag.
        ''' </summary>
        Private fCanWrite As Boolean
        Public Property CanWrite As Boolean
            Get
                Return fCanWrite
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(CanWrite), fCanWrite, value)
            End Set
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Each nested FieldsClass is created on access with a name from GetNestedName, so
            ''' criteria can reach the layout, user, dealer or group through the share.
            ''' </summary>
            Public ReadOnly Property UICustomisation As UICustomisation.FieldsClass
                Get
                    Return New UICustomisation.FieldsClass(GetNestedName("UICustomisation"))
                End Get
            End Property
            Public ReadOnly Property User As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("User"))
                End Get
            End Property
            Public ReadOnly Property Dealer As Dealer.FieldsClass
                Get
                    Return New Dealer.FieldsClass(GetNestedName("Dealer"))
                End Get
            End Property
            Public ReadOnly Property DealerGroup As DealerGroup.FieldsClass
                Get
                    Return New DealerGroup.FieldsClass(GetNestedName("DealerGroup"))
                End Get
            End Property
            Public ReadOnly CanWrite As OperandProperty = P("CanWrite")
        End Class
        ''' <summary>
        ''' Shared root for criteria on shares.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
