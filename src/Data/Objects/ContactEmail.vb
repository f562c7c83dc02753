Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>An e-mail address of a contact.</summary>
    Public Class ContactEmail
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Holds one e-mail address of a Contact, with flags named IsPrimary, NoSpam and UseForENS.
        ''' Whenever Contact or IsPrimary actually changes, UpdatePrimary runs. It unflags the
        ''' contact's other addresses and points the contact's PrimaryEmail at the one flagged
        ''' primary.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fContact As Contact
        <Association("Contact-Emails")>
        Public Property Contact As Contact
            Get
                Return fContact
            End Get
            Set(value As Contact)
                ' UpdatePrimary runs only when SetPropertyValue reports a change. An address
                ' marked primary before it is attached therefore takes effect once Contact is set.
                If SetPropertyValue(NameOf(Contact), fContact, value) Then UpdatePrimary()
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

        Private fIsPrimary As Boolean
        Public Property IsPrimary As Boolean
            Get
                Return fIsPrimary
            End Get
            Set(value As Boolean)
                ' Setting the same value again reports no change and skips UpdatePrimary. This is
                ' what ends the chain when the other addresses are cleared in UpdatePrimary.
                If SetPropertyValue(NameOf(IsPrimary), fIsPrimary, value) Then UpdatePrimary()
            End Set
        End Property

        Private fNoSpam As Boolean
        Public Property NoSpam As Boolean
            Get
                Return fNoSpam
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(NoSpam), fNoSpam, value)
            End Set
        End Property

        Private fUseForENS As Boolean
        Public Property UseForENS As Boolean
            Get
                Return fUseForENS
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(UseForENS), fUseForENS, value)
            End Set
        End Property

        ''' <summary>Keeps the contact's PrimaryEmail on the one marked primary.</summary>
        Private Sub UpdatePrimary()
            ' There is nothing to update until the address belongs to a contact.
            If Contact Is Nothing Then Return
            If IsPrimary Then
                ' Example: A is primary and B is set primary. A.IsPrimary becomes False, and A's
                ' own UpdatePrimary sees that PrimaryEmail Is A and clears it. The next line then
                ' points PrimaryEmail at B. Addresses that are already False do not change and run
                ' nothing.
                For Each other In Contact.EmailAddresses.Where(Function(x) x IsNot Me)
                    other.IsPrimary = False
                Next
                Contact.PrimaryEmail = Me
            ElseIf Contact.PrimaryEmail Is Me Then
                Contact.PrimaryEmail = Nothing
            End If
        End Sub

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Contact As Contact.FieldsClass
                Get
                    Return New Contact.FieldsClass(GetNestedName("Contact"))
                End Get
            End Property
            Public ReadOnly EmailAddress As OperandProperty = P("EmailAddress")
            Public ReadOnly IsPrimary As OperandProperty = P("IsPrimary")
            Public ReadOnly NoSpam As OperandProperty = P("NoSpam")
            Public ReadOnly UseForENS As OperandProperty = P("UseForENS")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
