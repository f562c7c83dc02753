Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A client (or a site of one) of a dealer.</summary>
    <ComponentModel.DefaultProperty("TradingName")>
    <SortField("TradingName")>
    <ActiveFlagField("Inactive")>
    Public Class Entity
        Inherits BaseObjectWithID
        Implements IDealerObject
        Implements IActivitiesObject

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Together with LegalName, this feeds DisplayName and Validate: at least one of the two
        ''' must hold non-blank text.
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

        ''' <summary>
        ''' Stored as typed, spaces included; Validate only tests its length after removing spaces.
        ''' </summary>
        Private fABN As String
        Public Property ABN As String
            Get
                Return fABN
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ABN), fABN, value)
            End Set
        End Property

        ''' <summary>
        ''' ACN and CIDN are stored as entered, and Validate does not check either one, unlike ABN.
        ''' </summary>
        Private fACN As String
        Public Property ACN As String
            Get
                Return fACN
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ACN), fACN, value)
            End Set
        End Property

        Private fCIDN As String
        Public Property CIDN As String
            Get
                Return fCIDN
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(CIDN), fCIDN, value)
            End Set
        End Property

        ''' <summary>
        ''' Lookup references such as this one carry no association, so the lookup objects have no
        ''' collection of the entities that use them.
        ''' </summary>
        Private fCompanyType As EntityCompanyType
        Public Property CompanyType As EntityCompanyType
            Get
                Return fCompanyType
            End Get
            Set(value As EntityCompanyType)
                SetPropertyValue(NameOf(CompanyType), fCompanyType, value)
            End Set
        End Property

        Private fIndustry As EntityIndustry
        Public Property Industry As EntityIndustry
            Get
                Return fIndustry
            End Get
            Set(value As EntityIndustry)
                SetPropertyValue(NameOf(Industry), fIndustry, value)
            End Set
        End Property

        Private fElteraBusinessUnit As EntityElteraBusinessUnit
        Public Property ElteraBusinessUnit As EntityElteraBusinessUnit
            Get
                Return fElteraBusinessUnit
            End Get
            Set(value As EntityElteraBusinessUnit)
                SetPropertyValue(NameOf(ElteraBusinessUnit), fElteraBusinessUnit, value)
            End Set
        End Property

        ''' <summary>
        ''' Free text rather than a lookup reference, unlike the business-unit property before it.
        ''' </summary>
        Private fTelstraBusinessUnit As String
        Public Property TelstraBusinessUnit As String
            Get
                Return fTelstraBusinessUnit
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(TelstraBusinessUnit), fTelstraBusinessUnit, value)
            End Set
        End Property

        ''' <summary>
        ''' This property and the one after it both reference EntitySector but are separate columns,
        ''' so setting one never changes the other.
        ''' </summary>
        Private fSector As EntitySector
        Public Property Sector As EntitySector
            Get
                Return fSector
            End Get
            Set(value As EntitySector)
                SetPropertyValue(NameOf(Sector), fSector, value)
            End Set
        End Property

        Private fSectorEltera As EntitySector
        Public Property SectorEltera As EntitySector
            Get
                Return fSectorEltera
            End Get
            Set(value As EntitySector)
                SetPropertyValue(NameOf(SectorEltera), fSectorEltera, value)
            End Set
        End Property

        ''' <summary>
        ''' Required by Validate. The association name must match the collection on the Dealer side
        ''' for XPO to pair the two ends.
        ''' </summary>
        Private fDealer As Dealer
        <Association("Dealer-Clients")>
        Public Property Dealer As Dealer
            Get
                Return fDealer
            End Get
            Set(value As Dealer)
                SetPropertyValue(NameOf(Dealer), fDealer, value)
            End Set
        End Property

        ''' <summary>
        ''' Plain reference to User, separate from Dealer.AccountManager; nothing here copies one to
        ''' the other.
        ''' </summary>
        Private fAccountManager As User
        Public Property AccountManager As User
            Get
                Return fAccountManager
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(AccountManager), fAccountManager, value)
            End Set
        End Property

        ''' <summary>
        ''' The two inline contacts are flat text columns on the entity itself. They are independent
        ''' of the Contacts collection, and nothing in this class keeps them in step.
        ''' </summary>
        Private fContact1FirstName As String
        Public Property Contact1FirstName As String
            Get
                Return fContact1FirstName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact1FirstName), fContact1FirstName, value)
            End Set
        End Property

        Private fContact1LastName As String
        Public Property Contact1LastName As String
            Get
                Return fContact1LastName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact1LastName), fContact1LastName, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored separately from Contact1FullName, which is derived from the first and last names,
        ''' so changing the names does not update this value.
        ''' </summary>
        Private fContact1DisplayName As String
        Public Property Contact1DisplayName As String
            Get
                Return fContact1DisplayName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact1DisplayName), fContact1DisplayName, value)
            End Set
        End Property

        Private fContact1Position As String
        Public Property Contact1Position As String
            Get
                Return fContact1Position
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact1Position), fContact1Position, value)
            End Set
        End Property

        Private fContact1Phone As String
        Public Property Contact1Phone As String
            Get
                Return fContact1Phone
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact1Phone), fContact1Phone, value)
            End Set
        End Property

        Private fContact1AltPhone As String
        Public Property Contact1AltPhone As String
            Get
                Return fContact1AltPhone
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact1AltPhone), fContact1AltPhone, value)
            End Set
        End Property

        Private fContact1Email As String
        Public Property Contact1Email As String
            Get
                Return fContact1Email
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact1Email), fContact1Email, value)
            End Set
        End Property

        ''' <summary>
        ''' Second inline contact with the same layout as the first. It has no derived full name and
        ''' is not validated.
        ''' </summary>
        Private fContact2FirstName As String
        Public Property Contact2FirstName As String
            Get
                Return fContact2FirstName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact2FirstName), fContact2FirstName, value)
            End Set
        End Property

        Private fContact2LastName As String
        Public Property Contact2LastName As String
            Get
                Return fContact2LastName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact2LastName), fContact2LastName, value)
            End Set
        End Property

        Private fContact2DisplayName As String
        Public Property Contact2DisplayName As String
            Get
                Return fContact2DisplayName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact2DisplayName), fContact2DisplayName, value)
            End Set
        End Property

        Private fContact2Position As String
        Public Property Contact2Position As String
            Get
                Return fContact2Position
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact2Position), fContact2Position, value)
            End Set
        End Property

        Private fContact2Phone As String
        Public Property Contact2Phone As String
            Get
                Return fContact2Phone
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact2Phone), fContact2Phone, value)
            End Set
        End Property

        Private fContact2AltPhone As String
        Public Property Contact2AltPhone As String
            Get
                Return fContact2AltPhone
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact2AltPhone), fContact2AltPhone, value)
            End Set
        End Property

        Private fContact2Email As String
        Public Property Contact2Email As String
            Get
                Return fContact2Email
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Contact2Email), fContact2Email, value)
            End Set
        End Property

        ''' <summary>
        ''' Entity-level phone, fax and email, kept separate from both inline contacts.
        ''' </summary>
        Private fMainPhone As String
        Public Property MainPhone As String
            Get
                Return fMainPhone
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(MainPhone), fMainPhone, value)
            End Set
        End Property

        Private fMainFax As String
        Public Property MainFax As String
            Get
                Return fMainFax
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(MainFax), fMainFax, value)
            End Set
        End Property

        Private fMainEmail As String
        Public Property MainEmail As String
            Get
                Return fMainEmail
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(MainEmail), fMainEmail, value)
            End Set
        End Property

        ''' <summary>
        ''' Street and Street2 feed the Address alias, which joins them with one space and trims the
        ''' ends.
        ''' </summary>
        Private fStreet As String
        Public Property Street As String
            Get
                Return fStreet
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Street), fStreet, value)
            End Set
        End Property

        Private fStreet2 As String
        Public Property Street2 As String
            Get
                Return fStreet2
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Street2), fStreet2, value)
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

        ''' <summary>
        ''' Country is free text while Geozone is a reference; neither is derived from the other.
        ''' </summary>
        Private fCountry As String
        Public Property Country As String
            Get
                Return fCountry
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Country), fCountry, value)
            End Set
        End Property

        Private fGeozone As Geozone
        Public Property Geozone As Geozone
            Get
                Return fGeozone
            End Get
            Set(value As Geozone)
                SetPropertyValue(NameOf(Geozone), fGeozone, value)
            End Set
        End Property

        ''' <summary>
        ''' The postal fields mirror the street ones; PostalAddress1 and PostalAddress2 feed the
        ''' PostalAddress alias.
        ''' </summary>
        Private fPostalAddress1 As String
        Public Property PostalAddress1 As String
            Get
                Return fPostalAddress1
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PostalAddress1), fPostalAddress1, value)
            End Set
        End Property

        Private fPostalAddress2 As String
        Public Property PostalAddress2 As String
            Get
                Return fPostalAddress2
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PostalAddress2), fPostalAddress2, value)
            End Set
        End Property

        Private fPostalSuburb As String
        Public Property PostalSuburb As String
            Get
                Return fPostalSuburb
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PostalSuburb), fPostalSuburb, value)
            End Set
        End Property

        Private fPostalState As String
        Public Property PostalState As String
            Get
                Return fPostalState
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PostalState), fPostalState, value)
            End Set
        End Property

        Private fPostalPostCode As String
        Public Property PostalPostCode As String
            Get
                Return fPostalPostCode
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PostalPostCode), fPostalPostCode, value)
            End Set
        End Property

        ''' <summary>
        ''' A direct Vendor reference with no association; it is not linked to the DealerVendor rows
        ''' of the entity's Dealer.
        ''' </summary>
        Private fVendorLegacy As Vendor
        Public Property VendorLegacy As Vendor
            Get
                Return fVendorLegacy
            End Get
            Set(value As Vendor)
                SetPropertyValue(NameOf(VendorLegacy), fVendorLegacy, value)
            End Set
        End Property

        ''' <summary>
        ''' Named by the class's ActiveFlagField attribute as the entity's active flag. Setting it
        ''' leaves the row and all its collections in place, whereas deleting the entity removes the
        ''' aggregated ones.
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

        Private fParentEntity As Entity
        ''' <summary>
        ''' ParentEntity and Sites both use "Entity-Sites", which makes a self-referencing
        ''' one-to-many: a site's ParentEntity is the entity whose Sites list holds it.
        ''' </summary>
        <Association("Entity-Sites")>
        Public Property ParentEntity As Entity
            Get
                Return fParentEntity
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(ParentEntity), fParentEntity, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting a child's ParentEntity puts it in this list. Sites are not marked Aggregated, so
        ''' XPO does not delete them along with their parent.
        ''' </summary>
        <Association("Entity-Sites")>
        Public ReadOnly Property Sites As XPCollection(Of Entity)
            Get
                Return GetCollection(Of Entity)(NameOf(Sites))
            End Get
        End Property

        ''' <summary>
        ''' Sales are linked but not aggregated, so they are not deleted with the entity.
        ''' </summary>
        <Association("Entity-Sales")>
        Public ReadOnly Property Sales As XPCollection(Of Sale)
            Get
                Return GetCollection(Of Sale)(NameOf(Sales))
            End Get
        End Property

        ''' <summary>
        ''' This and each following Aggregated collection are owned by the entity: XPO deletes their
        ''' rows when the entity is deleted.
        ''' </summary>
        <Aggregated>
        <Association("Entity-Contacts")>
        Public ReadOnly Property Contacts As XPCollection(Of Contact)
            Get
                Return GetCollection(Of Contact)(NameOf(Contacts))
            End Get
        End Property

        <Aggregated>
        <Association("Entity-Assets")>
        Public ReadOnly Property Assets As XPCollection(Of EntityAsset)
            Get
                Return GetCollection(Of EntityAsset)(NameOf(Assets))
            End Get
        End Property

        <Aggregated>
        <Association("Entity-InterestLevels")>
        Public ReadOnly Property InterestLevels As XPCollection(Of EntityInterestLevel)
            Get
                Return GetCollection(Of EntityInterestLevel)(NameOf(InterestLevels))
            End Get
        End Property

        <Aggregated>
        <Association("Entity-RemoteAccess")>
        Public ReadOnly Property RemoteAccess As XPCollection(Of EntityRemoteAccess)
            Get
                Return GetCollection(Of EntityRemoteAccess)(NameOf(RemoteAccess))
            End Get
        End Property

        <Aggregated>
        <Association("Entity-SiteNotes")>
        Public ReadOnly Property SiteNotes As XPCollection(Of EntitySiteNote)
            Get
                Return GetCollection(Of EntitySiteNote)(NameOf(SiteNotes))
            End Get
        End Property

        <Aggregated>
        <Association("Entity-TBSPTLinks")>
        Public ReadOnly Property TBSPTLinks As XPCollection(Of EntityTBSPTLink)
            Get
                Return GetCollection(Of EntityTBSPTLink)(NameOf(TBSPTLinks))
            End Get
        End Property

        ''' <summary>
        ''' The commit flag is passed unchanged to UserActivity.Record, which does the recording for
        ''' this entity and user.
        ''' </summary>
        Public Sub CreateUserViewActivity(user As User, commit As Boolean) Implements IActivitiesObject.CreateUserViewActivity
            UserActivity.Record(Me, user, commit)
        End Sub

        ''' <summary>
        ''' Evaluated in memory by the getter and inside queries via PersistentAlias. For example,
        ''' TradingName null and LegalName "Coast Freight" gives "Coast Freight"; when both names
        ''' are null the result is null.
        ''' </summary>
        <PersistentAlias("Iif(IsNullOrEmpty([TradingName]), [LegalName], [TradingName])")>
        Public ReadOnly Property DisplayName As String
            Get
                Return CType(EvaluateAlias(NameOf(DisplayName)), String)
            End Get
        End Property

        ''' <summary>
        ''' Joins first and last name with a space and trims the result. "Ann" and "Lee" give "Ann
        ''' Lee"; "Ann" with an empty last name gives "Ann" rather than "Ann ". It is read-only, so
        ''' change the name fields instead.
        ''' </summary>
        <PersistentAlias("Trim(Concat([Contact1FirstName], ' ', [Contact1LastName]))")>
        Public ReadOnly Property Contact1FullName As String
            Get
                Return CType(EvaluateAlias(NameOf(Contact1FullName)), String)
            End Get
        End Property

        ''' <summary>
        ''' Derived here, unlike Dealer's stored Address. "1 Main St" and "Unit 4" give "1 Main St
        ''' Unit 4", and an empty Street2 leaves just the street. Both parts are stored, so queries
        ''' can filter on this alias.
        ''' </summary>
        <PersistentAlias("Trim(Concat([Street], ' ', [Street2]))")>
        Public ReadOnly Property Address As String
            Get
                Return CType(EvaluateAlias(NameOf(Address)), String)
            End Get
        End Property

        ''' <summary>
        ''' The same trimmed, space-joined form for the two postal lines. For example, "PO Box 9"
        ''' and an empty second line give "PO Box 9".
        ''' </summary>
        <PersistentAlias("Trim(Concat([PostalAddress1], ' ', [PostalAddress2]))")>
        Public ReadOnly Property PostalAddress As String
            Get
                Return CType(EvaluateAlias(NameOf(PostalAddress)), String)
            End Get
        End Property

        ''' <summary>
        ''' Private explicit implementation: code holding the entity as IDealerObject gets the same
        ''' Dealer reference, while the public Dealer property with its setter stays the class's
        ''' own.
        ''' </summary>
        Private ReadOnly Property IDealerObject_Dealer As Dealer Implements IDealerObject.Dealer
            Get
                Return Dealer
            End Get
        End Property

        ''' <summary>
        ''' Each check runs on its own, so one entity can add up to three messages. The list passed
        ''' in is only appended to, never cleared.
        ''' </summary>
        Protected Overrides Sub Validate(errors As List(Of String))
            ' Uses IsNullOrWhiteSpace, so a name made only of spaces counts as missing here.
            If String.IsNullOrWhiteSpace(TradingName) AndAlso String.IsNullOrWhiteSpace(LegalName) Then errors.Add("Trading name or legal name is required")
            If Dealer Is Nothing Then errors.Add("Dealer is required")
            ' A null or empty ABN is allowed. Otherwise spaces are removed and the length must be
            ' 11: "12 345 678 901" passes, while "12 345 678" (8 characters) fails. Only spaces
            ' are stripped, so any other separator counts toward the length.
            If Not String.IsNullOrEmpty(ABN) AndAlso ABN.Replace(" ", "").Length <> 11 Then errors.Add("ABN must have 11 digits")
        End Sub

        Public Overrides Function ToString() As String
            ' Returns DisplayName, so the result is Nothing when both names are null.
            Return DisplayName
        End Function

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly TradingName As OperandProperty = P("TradingName")
            Public ReadOnly LegalName As OperandProperty = P("LegalName")
            Public ReadOnly ABN As OperandProperty = P("ABN")
            Public ReadOnly ACN As OperandProperty = P("ACN")
            Public ReadOnly CIDN As OperandProperty = P("CIDN")
            ''' <summary>
            ''' Lookup references get nested FieldsClass instances, so criteria can reach their
            ''' fields through the entity's path.
            ''' </summary>
            Public ReadOnly Property CompanyType As EntityCompanyType.FieldsClass
                Get
                    Return New EntityCompanyType.FieldsClass(GetNestedName("CompanyType"))
                End Get
            End Property
            Public ReadOnly Property Industry As EntityIndustry.FieldsClass
                Get
                    Return New EntityIndustry.FieldsClass(GetNestedName("Industry"))
                End Get
            End Property
            Public ReadOnly Property ElteraBusinessUnit As EntityElteraBusinessUnit.FieldsClass
                Get
                    Return New EntityElteraBusinessUnit.FieldsClass(GetNestedName("ElteraBusinessUnit"))
                End Get
            End Property
            ''' <summary>
            ''' A plain operand, because this business unit is stored as text, not as a reference.
            ''' </summary>
            Public ReadOnly TelstraBusinessUnit As OperandProperty = P("TelstraBusinessUnit")
            Public ReadOnly Property Sector As EntitySector.FieldsClass
                Get
                    Return New EntitySector.FieldsClass(GetNestedName("Sector"))
                End Get
            End Property
            Public ReadOnly Property SectorEltera As EntitySector.FieldsClass
                Get
                    Return New EntitySector.FieldsClass(GetNestedName("SectorEltera"))
                End Get
            End Property
            Public ReadOnly Property Dealer As Dealer.FieldsClass
                Get
                    Return New Dealer.FieldsClass(GetNestedName("Dealer"))
                End Get
            End Property
            Public ReadOnly Property AccountManager As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("AccountManager"))
                End Get
            End Property
            Public ReadOnly Contact1FirstName As OperandProperty = P("Contact1FirstName")
            Public ReadOnly Contact1LastName As OperandProperty = P("Contact1LastName")
            Public ReadOnly Contact1DisplayName As OperandProperty = P("Contact1DisplayName")
            Public ReadOnly Contact1Position As OperandProperty = P("Contact1Position")
            Public ReadOnly Contact1Phone As OperandProperty = P("Contact1Phone")
            Public ReadOnly Contact1AltPhone As OperandProperty = P("Contact1AltPhone")
            Public ReadOnly Contact1Email As OperandProperty = P("Contact1Email")
            Public ReadOnly Contact2FirstName As OperandProperty = P("Contact2FirstName")
            Public ReadOnly Contact2LastName As OperandProperty = P("Contact2LastName")
            Public ReadOnly Contact2DisplayName As OperandProperty = P("Contact2DisplayName")
            Public ReadOnly Contact2Position As OperandProperty = P("Contact2Position")
            Public ReadOnly Contact2Phone As OperandProperty = P("Contact2Phone")
            Public ReadOnly Contact2AltPhone As OperandProperty = P("Contact2AltPhone")
            Public ReadOnly Contact2Email As OperandProperty = P("Contact2Email")
            Public ReadOnly MainPhone As OperandProperty = P("MainPhone")
            Public ReadOnly MainFax As OperandProperty = P("MainFax")
            Public ReadOnly MainEmail As OperandProperty = P("MainEmail")
            Public ReadOnly Street As OperandProperty = P("Street")
            Public ReadOnly Street2 As OperandProperty = P("Street2")
            Public ReadOnly Suburb As OperandProperty = P("Suburb")
            Public ReadOnly State As OperandProperty = P("State")
            Public ReadOnly PostCode As OperandProperty = P("PostCode")
            Public ReadOnly Country As OperandProperty = P("Country")
            Public ReadOnly Property Geozone As Geozone.FieldsClass
                Get
                    Return New Geozone.FieldsClass(GetNestedName("Geozone"))
                End Get
            End Property
            Public ReadOnly PostalAddress1 As OperandProperty = P("PostalAddress1")
            Public ReadOnly PostalAddress2 As OperandProperty = P("PostalAddress2")
            Public ReadOnly PostalSuburb As OperandProperty = P("PostalSuburb")
            Public ReadOnly PostalState As OperandProperty = P("PostalState")
            Public ReadOnly PostalPostCode As OperandProperty = P("PostalPostCode")
            Public ReadOnly Property VendorLegacy As Vendor.FieldsClass
                Get
                    Return New Vendor.FieldsClass(GetNestedName("VendorLegacy"))
                End Get
            End Property
            Public ReadOnly Inactive As OperandProperty = P("Inactive")
            ''' <summary>
            ''' This must be a property, not a field. ParentEntity returns Entity.FieldsClass, so a
            ''' field initialiser would construct the class inside itself without end. The getter
            ''' builds one level only when asked, and chains such as ParentEntity.ParentEntity still
            ''' work.
            ''' </summary>
            Public ReadOnly Property ParentEntity As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("ParentEntity"))
                End Get
            End Property
            ''' <summary>
            ''' Collections and the four aliases get plain operands. The alias operands work in
            ''' criteria because their PersistentAlias expressions are evaluated in the query.
            ''' </summary>
            Public ReadOnly Sites As OperandProperty = P("Sites")
            Public ReadOnly Sales As OperandProperty = P("Sales")
            Public ReadOnly Contacts As OperandProperty = P("Contacts")
            Public ReadOnly Assets As OperandProperty = P("Assets")
            Public ReadOnly InterestLevels As OperandProperty = P("InterestLevels")
            Public ReadOnly RemoteAccess As OperandProperty = P("RemoteAccess")
            Public ReadOnly SiteNotes As OperandProperty = P("SiteNotes")
            Public ReadOnly TBSPTLinks As OperandProperty = P("TBSPTLinks")
            Public ReadOnly DisplayName As OperandProperty = P("DisplayName")
            Public ReadOnly Contact1FullName As OperandProperty = P("Contact1FullName")
            Public ReadOnly Address As OperandProperty = P("Address")
            Public ReadOnly PostalAddress As OperandProperty = P("PostalAddress")
        End Class
        ''' <summary>
        ''' Root instance used as Entity.Fields. Shadows hides the base class's Fields and
        ''' FieldsClass, so this type's operands are the ones reached.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
