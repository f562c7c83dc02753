Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A person at a client.</summary>
    Public Class Contact
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Stores one person belonging to an Entity, with a name, position and free-text comment,
        ''' plus a reporting line to another contact. E-mail addresses and phone numbers are owned
        ''' child collections. PrimaryEmail and PrimaryPhone reference the chosen entry of each, and
        ''' the EmailAddress and PhoneNumber aliases read values through those references.
        ''' ContactEmail keeps PrimaryEmail in step with its IsPrimary flag, but setting
        ''' PrimaryEmail directly does not update any IsPrimary flag. Validate rejects a contact
        ''' without a usable full name.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fEntity As Entity
        ''' <summary>
        ''' Pairs with the Entity side of the Entity-Contacts association, and the name must match
        ''' on both ends.
        ''' </summary>
        <Association("Entity-Contacts")>
        Public Property Entity As Entity
            Get
                Return fEntity
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(Entity), fEntity, value)
            End Set
        End Property

        Private fFullName As String
        Public Property FullName As String
            Get
                Return fFullName
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(FullName), fFullName, value)
            End Set
        End Property

        Private fPosition As String
        Public Property Position As String
            Get
                Return fPosition
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Position), fPosition, value)
            End Set
        End Property

        Private fComment As String
        Public Property Comment As String
            Get
                Return fComment
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Comment), fComment, value)
            End Set
        End Property

        Private fReportsTo As Contact
        ''' <summary>
        ''' Shares its association name with Reports below, so the two form one self-referencing
        ''' one-to-many link. Setting ReportsTo adds this contact to the manager's Reports
        ''' collection.
        ''' </summary>
        <Association("Contact-Reports")>
        Public Property ReportsTo As Contact
            Get
                Return fReportsTo
            End Get
            Set(value As Contact)
                SetPropertyValue(NameOf(ReportsTo), fReportsTo, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated: the addresses belong to the contact and are deleted along with it.
        ''' </summary>
        <Aggregated>
        <Association("Contact-Emails")>
        Public ReadOnly Property EmailAddresses As XPCollection(Of ContactEmail)
            Get
                Return GetCollection(Of ContactEmail)(NameOf(EmailAddresses))
            End Get
        End Property

        <Aggregated>
        <Association("Contact-Phones")>
        Public ReadOnly Property PhoneNumbers As XPCollection(Of ContactPhone)
            Get
                Return GetCollection(Of ContactPhone)(NameOf(PhoneNumbers))
            End Get
        End Property

        ''' <summary>The contacts who report to this one.</summary>
        <Association("Contact-Reports")>
        Public ReadOnly Property Reports As XPCollection(Of Contact)
            Get
                ' This is the collection end of the ReportsTo link. It is filled from other
                ' contacts' ReportsTo values, and adding a contact here sets that contact's
                ' ReportsTo to this one.
                Return GetCollection(Of Contact)(NameOf(Reports))
            End Get
        End Property

        Private fPrimaryEmail As ContactEmail
        ''' <summary>
        ''' This is a plain reference, not an association. ContactEmail.UpdatePrimary sets and
        ''' clears it when an address's IsPrimary changes.
        ''' </summary>
        Public Property PrimaryEmail As ContactEmail
            Get
                Return fPrimaryEmail
            End Get
            Set(value As ContactEmail)
                SetPropertyValue(NameOf(PrimaryEmail), fPrimaryEmail, value)
            End Set
        End Property

        Private fPrimaryPhone As ContactPhone
        ''' <summary>
        ''' A plain reference to the chosen phone. PhoneNumber reads through it.
        ''' </summary>
        Public Property PrimaryPhone As ContactPhone
            Get
                Return fPrimaryPhone
            End Get
            Set(value As ContactPhone)
                SetPropertyValue(NameOf(PrimaryPhone), fPrimaryPhone, value)
            End Set
        End Property

        ''' <summary>
        ''' Yields Nothing when no primary e-mail is set, because the path passes through a null
        ''' reference.
        ''' </summary>
        <PersistentAlias("[PrimaryEmail.EmailAddress]")>
        Public ReadOnly Property EmailAddress As String
            Get
                Return CType(EvaluateAlias(NameOf(EmailAddress)), String)
            End Get
        End Property

        <PersistentAlias("[PrimaryPhone.Number]")>
        Public ReadOnly Property PhoneNumber As String
            Get
                Return CType(EvaluateAlias(NameOf(PhoneNumber)), String)
            End Get
        End Property

        ''' <summary>
        ''' Whitespace-only names count as missing, so a name made of spaces is rejected the same as
        ''' Nothing.
        ''' </summary>
        Protected Overrides Sub Validate(errors As List(Of String))
            If String.IsNullOrWhiteSpace(FullName) Then errors.Add("Full name is required")
        End Sub

        ''' <summary>
        ''' Provides typed criteria operands. ReportsTo returns Contact.FieldsClass again, so paths
        ''' can climb several levels of the reporting chain.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Entity As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("Entity"))
                End Get
            End Property
            Public ReadOnly FullName As OperandProperty = P("FullName")
            Public ReadOnly Position As OperandProperty = P("Position")
            Public ReadOnly Comment As OperandProperty = P("Comment")
            Public ReadOnly Property ReportsTo As Contact.FieldsClass
                Get
                    Return New Contact.FieldsClass(GetNestedName("ReportsTo"))
                End Get
            End Property
            Public ReadOnly EmailAddresses As OperandProperty = P("EmailAddresses")
            Public ReadOnly PhoneNumbers As OperandProperty = P("PhoneNumbers")
            Public ReadOnly Reports As OperandProperty = P("Reports")
            Public ReadOnly Property PrimaryEmail As ContactEmail.FieldsClass
                Get
                    Return New ContactEmail.FieldsClass(GetNestedName("PrimaryEmail"))
                End Get
            End Property
            Public ReadOnly Property PrimaryPhone As ContactPhone.FieldsClass
                Get
                    Return New ContactPhone.FieldsClass(GetNestedName("PrimaryPhone"))
                End Get
            End Property
            Public ReadOnly EmailAddress As OperandProperty = P("EmailAddress")
            Public ReadOnly PhoneNumber As OperandProperty = P("PhoneNumber")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
