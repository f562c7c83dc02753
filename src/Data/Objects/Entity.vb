Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A client (or a site of one) of a dealer.</summary>
    <ComponentModel.DefaultProperty("TradingName")>
    <ActiveFlagField("Inactive")>
    Public Class Entity
        Inherits BaseObjectWithID
        Implements IDealerObject

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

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

        Private fABN As String
        Public Property ABN As String
            Get
                Return fABN
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ABN), fABN, value)
            End Set
        End Property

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

        Private fTelstraBusinessUnit As String
        Public Property TelstraBusinessUnit As String
            Get
                Return fTelstraBusinessUnit
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(TelstraBusinessUnit), fTelstraBusinessUnit, value)
            End Set
        End Property

        Private fSector As String
        Public Property Sector As String
            Get
                Return fSector
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Sector), fSector, value)
            End Set
        End Property

        Private fSectorEltera As String
        Public Property SectorEltera As String
            Get
                Return fSectorEltera
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(SectorEltera), fSectorEltera, value)
            End Set
        End Property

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

        Private fAccountManager As User
        Public Property AccountManager As User
            Get
                Return fAccountManager
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(AccountManager), fAccountManager, value)
            End Set
        End Property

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

        Private fVendorLegacy As Vendor
        Public Property VendorLegacy As Vendor
            Get
                Return fVendorLegacy
            End Get
            Set(value As Vendor)
                SetPropertyValue(NameOf(VendorLegacy), fVendorLegacy, value)
            End Set
        End Property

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
        <Association("Entity-Sites")>
        Public Property ParentEntity As Entity
            Get
                Return fParentEntity
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(ParentEntity), fParentEntity, value)
            End Set
        End Property

        <Association("Entity-Sites")>
        Public ReadOnly Property Sites As XPCollection(Of Entity)
            Get
                Return GetCollection(Of Entity)(NameOf(Sites))
            End Get
        End Property

        <Association("Entity-Sales")>
        Public ReadOnly Property Sales As XPCollection(Of Sale)
            Get
                Return GetCollection(Of Sale)(NameOf(Sales))
            End Get
        End Property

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

        <PersistentAlias("Iif(IsNullOrEmpty([TradingName]), [LegalName], [TradingName])")>
        Public ReadOnly Property DisplayName As String
            Get
                Return CType(EvaluateAlias(NameOf(DisplayName)), String)
            End Get
        End Property

        <PersistentAlias("Trim(Concat([Contact1FirstName], ' ', [Contact1LastName]))")>
        Public ReadOnly Property Contact1FullName As String
            Get
                Return CType(EvaluateAlias(NameOf(Contact1FullName)), String)
            End Get
        End Property

        <PersistentAlias("Trim(Concat([Street], ' ', [Street2]))")>
        Public ReadOnly Property Address As String
            Get
                Return CType(EvaluateAlias(NameOf(Address)), String)
            End Get
        End Property

        <PersistentAlias("Trim(Concat([PostalAddress1], ' ', [PostalAddress2]))")>
        Public ReadOnly Property PostalAddress As String
            Get
                Return CType(EvaluateAlias(NameOf(PostalAddress)), String)
            End Get
        End Property

        Private ReadOnly Property IDealerObject_Dealer As Dealer Implements IDealerObject.Dealer
            Get
                Return Dealer
            End Get
        End Property

        Protected Overrides Sub Validate(errors As List(Of String))
            If String.IsNullOrWhiteSpace(TradingName) AndAlso String.IsNullOrWhiteSpace(LegalName) Then errors.Add("Trading name or legal name is required")
            If Dealer Is Nothing Then errors.Add("Dealer is required")
            If Not String.IsNullOrEmpty(ABN) AndAlso ABN.Replace(" ", "").Length <> 11 Then errors.Add("ABN must have 11 digits")
        End Sub

        Public Overrides Function ToString() As String
            Return DisplayName
        End Function

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property TradingName As OperandProperty
                Get
                    Return P("TradingName")
                End Get
            End Property
            Public ReadOnly Property LegalName As OperandProperty
                Get
                    Return P("LegalName")
                End Get
            End Property
            Public ReadOnly Property ABN As OperandProperty
                Get
                    Return P("ABN")
                End Get
            End Property
            Public ReadOnly Property ACN As OperandProperty
                Get
                    Return P("ACN")
                End Get
            End Property
            Public ReadOnly Property CIDN As OperandProperty
                Get
                    Return P("CIDN")
                End Get
            End Property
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
            Public ReadOnly Property TelstraBusinessUnit As OperandProperty
                Get
                    Return P("TelstraBusinessUnit")
                End Get
            End Property
            Public ReadOnly Property Sector As OperandProperty
                Get
                    Return P("Sector")
                End Get
            End Property
            Public ReadOnly Property SectorEltera As OperandProperty
                Get
                    Return P("SectorEltera")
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
            Public ReadOnly Property Contact1FirstName As OperandProperty
                Get
                    Return P("Contact1FirstName")
                End Get
            End Property
            Public ReadOnly Property Contact1LastName As OperandProperty
                Get
                    Return P("Contact1LastName")
                End Get
            End Property
            Public ReadOnly Property Contact1DisplayName As OperandProperty
                Get
                    Return P("Contact1DisplayName")
                End Get
            End Property
            Public ReadOnly Property Contact1Position As OperandProperty
                Get
                    Return P("Contact1Position")
                End Get
            End Property
            Public ReadOnly Property Contact1Phone As OperandProperty
                Get
                    Return P("Contact1Phone")
                End Get
            End Property
            Public ReadOnly Property Contact1AltPhone As OperandProperty
                Get
                    Return P("Contact1AltPhone")
                End Get
            End Property
            Public ReadOnly Property Contact1Email As OperandProperty
                Get
                    Return P("Contact1Email")
                End Get
            End Property
            Public ReadOnly Property Contact2FirstName As OperandProperty
                Get
                    Return P("Contact2FirstName")
                End Get
            End Property
            Public ReadOnly Property Contact2LastName As OperandProperty
                Get
                    Return P("Contact2LastName")
                End Get
            End Property
            Public ReadOnly Property Contact2DisplayName As OperandProperty
                Get
                    Return P("Contact2DisplayName")
                End Get
            End Property
            Public ReadOnly Property Contact2Position As OperandProperty
                Get
                    Return P("Contact2Position")
                End Get
            End Property
            Public ReadOnly Property Contact2Phone As OperandProperty
                Get
                    Return P("Contact2Phone")
                End Get
            End Property
            Public ReadOnly Property Contact2AltPhone As OperandProperty
                Get
                    Return P("Contact2AltPhone")
                End Get
            End Property
            Public ReadOnly Property Contact2Email As OperandProperty
                Get
                    Return P("Contact2Email")
                End Get
            End Property
            Public ReadOnly Property MainPhone As OperandProperty
                Get
                    Return P("MainPhone")
                End Get
            End Property
            Public ReadOnly Property MainFax As OperandProperty
                Get
                    Return P("MainFax")
                End Get
            End Property
            Public ReadOnly Property MainEmail As OperandProperty
                Get
                    Return P("MainEmail")
                End Get
            End Property
            Public ReadOnly Property Street As OperandProperty
                Get
                    Return P("Street")
                End Get
            End Property
            Public ReadOnly Property Street2 As OperandProperty
                Get
                    Return P("Street2")
                End Get
            End Property
            Public ReadOnly Property Suburb As OperandProperty
                Get
                    Return P("Suburb")
                End Get
            End Property
            Public ReadOnly Property State As OperandProperty
                Get
                    Return P("State")
                End Get
            End Property
            Public ReadOnly Property PostCode As OperandProperty
                Get
                    Return P("PostCode")
                End Get
            End Property
            Public ReadOnly Property Country As OperandProperty
                Get
                    Return P("Country")
                End Get
            End Property
            Public ReadOnly Property Geozone As Geozone.FieldsClass
                Get
                    Return New Geozone.FieldsClass(GetNestedName("Geozone"))
                End Get
            End Property
            Public ReadOnly Property PostalAddress1 As OperandProperty
                Get
                    Return P("PostalAddress1")
                End Get
            End Property
            Public ReadOnly Property PostalAddress2 As OperandProperty
                Get
                    Return P("PostalAddress2")
                End Get
            End Property
            Public ReadOnly Property PostalSuburb As OperandProperty
                Get
                    Return P("PostalSuburb")
                End Get
            End Property
            Public ReadOnly Property PostalState As OperandProperty
                Get
                    Return P("PostalState")
                End Get
            End Property
            Public ReadOnly Property PostalPostCode As OperandProperty
                Get
                    Return P("PostalPostCode")
                End Get
            End Property
            Public ReadOnly Property VendorLegacy As Vendor.FieldsClass
                Get
                    Return New Vendor.FieldsClass(GetNestedName("VendorLegacy"))
                End Get
            End Property
            Public ReadOnly Property Inactive As OperandProperty
                Get
                    Return P("Inactive")
                End Get
            End Property
            Public ReadOnly Property ParentEntity As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("ParentEntity"))
                End Get
            End Property
            Public ReadOnly Property Sites As OperandProperty
                Get
                    Return P("Sites")
                End Get
            End Property
            Public ReadOnly Property Sales As OperandProperty
                Get
                    Return P("Sales")
                End Get
            End Property
            Public ReadOnly Property Contacts As OperandProperty
                Get
                    Return P("Contacts")
                End Get
            End Property
            Public ReadOnly Property Assets As OperandProperty
                Get
                    Return P("Assets")
                End Get
            End Property
            Public ReadOnly Property InterestLevels As OperandProperty
                Get
                    Return P("InterestLevels")
                End Get
            End Property
            Public ReadOnly Property RemoteAccess As OperandProperty
                Get
                    Return P("RemoteAccess")
                End Get
            End Property
            Public ReadOnly Property SiteNotes As OperandProperty
                Get
                    Return P("SiteNotes")
                End Get
            End Property
            Public ReadOnly Property TBSPTLinks As OperandProperty
                Get
                    Return P("TBSPTLinks")
                End Get
            End Property
            Public ReadOnly Property DisplayName As OperandProperty
                Get
                    Return P("DisplayName")
                End Get
            End Property
            Public ReadOnly Property Contact1FullName As OperandProperty
                Get
                    Return P("Contact1FullName")
                End Get
            End Property
            Public ReadOnly Property Address As OperandProperty
                Get
                    Return P("Address")
                End Get
            End Property
            Public ReadOnly Property PostalAddress As OperandProperty
                Get
                    Return P("PostalAddress")
                End Get
            End Property
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
