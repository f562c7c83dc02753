Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A dealer of the network: its users, clients, vendors and groups.</summary>
    <ComponentModel.DefaultProperty("TradingName")>
    <SortField("TradingName")>
    <ActiveFlagField("Inactive")>
    Public Class Dealer
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Code and the name fields are plain text, and this class does not validate them, so empty
        ''' or duplicate values are accepted.
        ''' </summary>
        Private fCode As String
        Public Property Code As String
            Get
                Return fCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Code), fCode, value)
            End Set
        End Property

        ''' <summary>
        ''' TradingName is the DefaultProperty and SortField, but DisplayName falls back to
        ''' LegalName when TradingName is empty.
        ''' </summary>
        Private fTradingName As String
        Public Property TradingName As String
            Get
                Return fTradingName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(TradingName), fTradingName, value)
            End Set
        End Property

        Private fLegalName As String
        Public Property LegalName As String
            Get
                Return fLegalName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(LegalName), fLegalName, value)
            End Set
        End Property

        Private fCategory As DealerCategory
        Public Property Category As DealerCategory
            Get
                Return fCategory
            End Get
            Set(value As DealerCategory)
                SetPropertyValue(NameOf(Category), fCategory, value)
            End Set
        End Property

        Private fAccountManager As User
        ''' <summary>
        ''' The association name must match the one on the User side; XPO pairs this reference with
        ''' that collection through the string.
        ''' </summary>
        <Association("Dealer-AccountManager")>
        Public Property AccountManager As User
            Get
                Return fAccountManager
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(AccountManager), fAccountManager, value)
            End Set
        End Property

        Private fContact1 As String
        Public Property Contact1 As String
            Get
                Return fContact1
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact1), fContact1, value)
            End Set
        End Property

        Private fAddress As String
        Public Property Address As String
            Get
                Return fAddress
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Address), fAddress, value)
            End Set
        End Property

        Private fSuburb As String
        Public Property Suburb As String
            Get
                Return fSuburb
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Suburb), fSuburb, value)
            End Set
        End Property

        Private fState As String
        Public Property State As String
            Get
                Return fState
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(State), fState, value)
            End Set
        End Property

        Private fPostCode As String
        Public Property PostCode As String
            Get
                Return fPostCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PostCode), fPostCode, value)
            End Set
        End Property

        Private fPhone As String
        Public Property Phone As String
            Get
                Return fPhone
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Phone), fPhone, value)
            End Set
        End Property

        Private fEmailAddress As String
        Public Property EmailAddress As String
            Get
                Return fEmailAddress
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(EmailAddress), fEmailAddress, value)
            End Set
        End Property

        ''' <summary>
        ''' Named by the class's ActiveFlagField attribute as the dealer's active flag. Setting it
        ''' leaves the row and its collections in place.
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
        ''' One-to-many: each User on the other end of "Dealer-Users" holds the Dealer reference,
        ''' and GetCollection fills this list from it.
        ''' </summary>
        <Association("Dealer-Users")>
        Public ReadOnly Property Users As XPCollection(Of User)
            Get
                Return GetCollection(Of User)(NameOf(Users))
            End Get
        End Property

        ''' <summary>
        ''' Aggregated makes the DealerVendor rows part of the dealer, so XPO deletes them together
        ''' with the dealer. DealerVendor.Dealer is the other end.
        ''' </summary>
        <Aggregated>
        <Association("Dealer-Vendors")>
        Public ReadOnly Property Vendors As XPCollection(Of DealerVendor)
            Get
                Return GetCollection(Of DealerVendor)(NameOf(Vendors))
            End Get
        End Property

        ''' <summary>
        ''' Both ends of "DealerGroups-Dealers" are collections (the other is DealerGroup.Dealers),
        ''' so XPO keeps this many-to-many link in an intermediate table. A dealer added here also
        ''' shows in the group's Dealers.
        ''' </summary>
        <Association("DealerGroups-Dealers")>
        Public ReadOnly Property DealerGroups As XPCollection(Of DealerGroup)
            Get
                Return GetCollection(Of DealerGroup)(NameOf(DealerGroups))
            End Get
        End Property

        ''' <summary>
        ''' PersistentAlias lets criteria and sorting use this expression inside the query, while
        ''' the getter evaluates it in memory. For example, an empty TradingName with LegalName
        ''' "North Pty" gives "North Pty". A TradingName of only spaces is not empty, so it still
        ''' wins.
        ''' </summary>
        <PersistentAlias("Iif(IsNullOrEmpty([TradingName]), [LegalName], [TradingName])")>
        Public ReadOnly Property DisplayName As String
            Get
                Return CType(EvaluateAlias(NameOf(DisplayName)), String)
            End Get
        End Property

        ''' <summary>The IDs of the quote tools set on the dealer's vendors.</summary>
        Public Function GetQuoteToolIds() As Integer()
            ' Skips vendors without a quote tool, takes each tool's ID and drops repeats. Tools
            ' with IDs 5, 5 and 7, plus one vendor with none, give {5, 7}; no vendors give an
            ' empty array. Reading Vendors loads the collection.
            Return Vendors.Where(Function(v) v.TBSPT IsNot Nothing).Select(Function(v) v.TBSPT.ID).Distinct().ToArray()
        End Function

        Public Overrides Function ToString() As String
            ' Returns DisplayName, which is Nothing when both names are null.
            Return DisplayName
        End Function

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Code As OperandProperty = P("Code")
            Public ReadOnly TradingName As OperandProperty = P("TradingName")
            Public ReadOnly LegalName As OperandProperty = P("LegalName")
            ''' <summary>
            ''' Built on each access rather than held in a field, so the nested DealerCategory
            ''' operands get the path from GetNestedName("Category").
            ''' </summary>
            Public ReadOnly Property Category As DealerCategory.FieldsClass
                Get
                    Return New DealerCategory.FieldsClass(GetNestedName("Category"))
                End Get
            End Property
            Public ReadOnly Property AccountManager As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("AccountManager"))
                End Get
            End Property
            Public ReadOnly Contact1 As OperandProperty = P("Contact1")
            Public ReadOnly Address As OperandProperty = P("Address")
            Public ReadOnly Suburb As OperandProperty = P("Suburb")
            Public ReadOnly State As OperandProperty = P("State")
            Public ReadOnly PostCode As OperandProperty = P("PostCode")
            Public ReadOnly Phone As OperandProperty = P("Phone")
            Public ReadOnly EmailAddress As OperandProperty = P("EmailAddress")
            Public ReadOnly Inactive As OperandProperty = P("Inactive")
            ''' <summary>
            ''' Collections get a plain operand rather than a nested FieldsClass, so conditions on
            ''' their members have to start from this operand.
            ''' </summary>
            Public ReadOnly Users As OperandProperty = P("Users")
            Public ReadOnly Vendors As OperandProperty = P("Vendors")
            Public ReadOnly DealerGroups As OperandProperty = P("DealerGroups")
            ''' <summary>
            ''' DisplayName has an operand too, because its PersistentAlias expression can be
            ''' evaluated inside a query.
            ''' </summary>
            Public ReadOnly DisplayName As OperandProperty = P("DisplayName")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
