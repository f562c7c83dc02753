Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>One recipient a note was mailed to; CreatedOn is kept in UTC.</summary>
    Public Class NoteNotification
        Inherits BaseObjectWithID

        ''' <summary>
        ''' XPO builds each notification through this constructor and binds it to the session that
        ''' loads and saves it. Defaults for new rows are set in AfterConstruction, not here.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Backing field for the owning note. The association name "Note-Notifications" pairs this
        ''' reference with the collection of the same name on Note, so XPO keeps both ends in step.
        ''' </summary>
        Private fNote As Note
        <Association("Note-Notifications")>
        Public Property Note As Note
            Get
                Return fNote
            End Get
            Set(value As Note)
                ' SetPropertyValue stores the value and raises the change notification that XPO
                ' uses to mark the object modified. Writing the field directly would skip that,
                ' and the change would not be saved.
                SetPropertyValue(NameOf(Note), fNote, value)
            End Set
        End Property

        ''' <summary>
        ''' Paired the same way as Note, through "VendorServiceQualification-Notifications". The
        ''' shown code does not require either link to be set.
        ''' </summary>
        Private fVendorServiceQualification As VendorServiceQualification
        <Association("VendorServiceQualification-Notifications")>
        Public Property VendorServiceQualification As VendorServiceQualification
            Get
                Return fVendorServiceQualification
            End Get
            Set(value As VendorServiceQualification)
                SetPropertyValue(NameOf(VendorServiceQualification), fVendorServiceQualification, value)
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

        Private fComment As String
        Public Property Comment As String
            Get
                Return fComment
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Comment), fComment, value)
            End Set
        End Property

        Private fUrgent As Boolean
        Public Property Urgent As Boolean
            Get
                Return fUrgent
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(Urgent), fUrgent, value)
            End Set
        End Property

        ''' <summary>
        ''' XPO calls this only for newly created objects, not for objects loaded from the database.
        ''' Stamping the creation time and user here therefore leaves saved rows untouched.
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
            CreatedOn = Date.UtcNow
            CreatedBy = CurrentUser
        End Sub

        ''' <summary>
        ''' Criteria helpers that shadow the base FieldsClass. Each reference returns the target's
        ''' FieldsClass built under this property's name, so a filter can reach through Note or
        ''' VendorServiceQualification to their fields.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Note As Note.FieldsClass
                Get
                    Return New Note.FieldsClass(GetNestedName("Note"))
                End Get
            End Property
            Public ReadOnly Property VendorServiceQualification As VendorServiceQualification.FieldsClass
                Get
                    Return New VendorServiceQualification.FieldsClass(GetNestedName("VendorServiceQualification"))
                End Get
            End Property
            Public ReadOnly EmailAddress As OperandProperty = P("EmailAddress")
            Public ReadOnly Comment As OperandProperty = P("Comment")
            Public ReadOnly Urgent As OperandProperty = P("Urgent")
        End Class
        ''' <summary>
        ''' A single shared instance serves every filter built through NoteNotification.Fields.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
