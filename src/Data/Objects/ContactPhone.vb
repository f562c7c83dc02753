Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A phone number of a contact.</summary>
    Public Class ContactPhone
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Each object belongs to the Session passed in, which XPO uses to load, track and save it.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fContact As Contact
        ''' <summary>
        ''' The association name must equal the one on the matching collection in Contact, because
        ''' XPO pairs the two ends through this string.
        ''' </summary>
        <Association("Contact-Phones")>
        Public Property Contact As Contact
            Get
                Return fContact
            End Get
            Set(value As Contact)
                ' SetPropertyValue returns True only when the value actually changes, so
                ' UpdatePrimary runs once per real reassignment. For example, a phone flagged
                ' primary before it had a contact takes effect here, once the contact is set.
                If SetPropertyValue(NameOf(Contact), fContact, value) Then UpdatePrimary()
            End Set
        End Property

        Private fNumber As String
        Public Property Number As String
            Get
                Return fNumber
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Number), fNumber, value)
            End Set
        End Property

        Private fPhoneType As String
        Public Property PhoneType As String
            Get
                Return fPhoneType
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(PhoneType), fPhoneType, value)
            End Set
        End Property

        Private fIsPrimary As Boolean
        Public Property IsPrimary As Boolean
            Get
                Return fIsPrimary
            End Get
            Set(value As Boolean)
                ' Same change guard: setting False on a phone that is already False does nothing.
                ' This stops the sibling loop in UpdatePrimary from cascading further.
                If SetPropertyValue(NameOf(IsPrimary), fIsPrimary, value) Then UpdatePrimary()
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

        ''' <summary>Keeps the contact's PrimaryPhone on the one marked primary.</summary>
        Private Sub UpdatePrimary()
            ' With no contact there is no PrimaryPhone to keep. The flag stays stored and is
            ' applied when Contact is assigned later.
            If Contact Is Nothing Then Return
            If IsPrimary Then
                ' Each sibling is cleared through its own IsPrimary setter, so the old primary
                ' runs UpdatePrimary itself and, if it was PrimaryPhone, sets that to Nothing.
                ' Assigning Me after the loop then leaves this phone as the final PrimaryPhone. Me
                ' is excluded so this phone never clears its own flag.
                For Each other In Contact.PhoneNumbers.Where(Function(x) x IsNot Me)
                    other.IsPrimary = False
                Next
                Contact.PrimaryPhone = Me
            ElseIf Contact.PrimaryPhone Is Me Then
                ' Unflagging the current primary leaves the contact with no PrimaryPhone; no other
                ' phone is promoted.
                Contact.PrimaryPhone = Nothing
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
            ''' <summary>
            ''' These strings are not tied to the properties by NameOf, so a property rename must be
            ''' copied here by hand.
            ''' </summary>
            Public ReadOnly Number As OperandProperty = P("Number")
            Public ReadOnly PhoneType As OperandProperty = P("PhoneType")
            Public ReadOnly IsPrimary As OperandProperty = P("IsPrimary")
            Public ReadOnly Comment As OperandProperty = P("Comment")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
