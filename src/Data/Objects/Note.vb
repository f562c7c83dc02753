Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A note on a record, possibly a reminder for a user, with replies and notifications.</summary>
    Public Class Note
        Inherits BaseObjectWithID

        ''' <summary>
        ''' XPO needs this session constructor for new notes and for loaded rows; the author is set
        ''' in AfterConstruction, not here.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Direct sale link. Setting it also sets LinkType and LinkID (see OnChanged).
        ''' </summary>
        Private fSale As Sale
        <Association("Sale-Notes")>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        ''' <summary>
        ''' Together with LinkID, names the linked record; GetLinkObject turns the pair into an
        ''' object.
        ''' </summary>
        Private fLinkType As NotePageType
        Public Property LinkType As NotePageType
            Get
                Return fLinkType
            End Get
            Set(value As NotePageType)
                SetPropertyValue(NameOf(LinkType), fLinkType, value)
            End Set
        End Property

        ''' <summary>
        ''' Key of the record chosen by LinkType. It is a number, not a reference, so nothing here
        ''' checks that the row exists.
        ''' </summary>
        Private fLinkID As Integer
        Public Property LinkID As Integer
            Get
                Return fLinkID
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(LinkID), fLinkID, value)
            End Set
        End Property

        Private fCategory As Note.NoteCategoryEnum
        Public Property Category As Note.NoteCategoryEnum
            Get
                Return fCategory
            End Get
            Set(value As Note.NoteCategoryEnum)
                SetPropertyValue(NameOf(Category), fCategory, value)
            End Set
        End Property

        ''' <summary>
        ''' Set to the current user when a new note is constructed.
        ''' </summary>
        Private fNoteBy As User
        Public Property NoteBy As User
            Get
                Return fNoteBy
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(NoteBy), fNoteBy, value)
            End Set
        End Property

        Private fNoteTitle As String
        Public Property NoteTitle As String
            Get
                Return fNoteTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(NoteTitle), fNoteTitle, value)
            End Set
        End Property

        ''' <summary>
        ''' Unlimited size, so long note text is not cut to XPO's default string column length.
        ''' </summary>
        Private fNotes As String
        <Size(SizeAttribute.Unlimited)>
        Public Property Notes As String
            Get
                Return fNotes
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Notes), fNotes, value)
            End Set
        End Property

        Private fInternalOnly As Boolean
        Public Property InternalOnly As Boolean
            Get
                Return fInternalOnly
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(InternalOnly), fInternalOnly, value)
            End Set
        End Property

        Private fInternalManagementOnly As Boolean
        Public Property InternalManagementOnly As Boolean
            Get
                Return fInternalManagementOnly
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(InternalManagementOnly), fInternalManagementOnly, value)
            End Set
        End Property

        ''' <summary>
        ''' Self-reference for threads. Setting it updates this note's ThreadLevel and the parent's
        ''' ReplyCount.
        ''' </summary>
        Private fParentNote As Note
        <Association("Note-Replies")>
        Public Property ParentNote As Note
            Get
                Return fParentNote
            End Get
            Set(value As Note)
                SetPropertyValue(NameOf(ParentNote), fParentNote, value)
            End Set
        End Property

        ''' <summary>
        ''' The collection end of the same Note-Replies association that ParentNote holds.
        ''' </summary>
        <Association("Note-Replies")>
        Public ReadOnly Property Replies As XPCollection(Of Note)
            Get
                Return GetCollection(Of Note)(NameOf(Replies))
            End Get
        End Property

        ''' <summary>
        ''' Depth in the thread. A note with no parent keeps its default of 0, and each reply sits
        ''' one level below its parent.
        ''' </summary>
        Private fThreadLevel As Integer
        Public Property ThreadLevel As Integer
            Get
                Return fThreadLevel
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(ThreadLevel), fThreadLevel, value)
            End Set
        End Property

        ''' <summary>
        ''' Stored copy of the parent's Replies.Count, refreshed only when a reply's ParentNote is
        ''' set to this note.
        ''' </summary>
        Private fReplyCount As Integer
        Public Property ReplyCount As Integer
            Get
                Return fReplyCount
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(ReplyCount), fReplyCount, value)
            End Set
        End Property

        ''' <summary>
        ''' ReminderFor and ReminderDue must be set together or not at all; Validate rejects either
        ''' one alone.
        ''' </summary>
        Private fReminderFor As User
        Public Property ReminderFor As User
            Get
                Return fReminderFor
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(ReminderFor), fReminderFor, value)
            End Set
        End Property

        Private fReminderDue As Date?
        Public Property ReminderDue As Date?
            Get
                Return fReminderDue
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(ReminderDue), fReminderDue, value)
            End Set
        End Property

        Private fReminderAction As String
        Public Property ReminderAction As String
            Get
                Return fReminderAction
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ReminderAction), fReminderAction, value)
            End Set
        End Property

        ''' <summary>
        ''' OverdueDays ignores this flag and counts from ReminderDue regardless.
        ''' </summary>
        Private fReminderDone As Boolean
        Public Property ReminderDone As Boolean
            Get
                Return fReminderDone
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(ReminderDone), fReminderDone, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated, so XPO treats the notifications as owned by the note, and deleting the note
        ''' deletes them too.
        ''' </summary>
        <Aggregated>
        <Association("Note-Notifications")>
        Public ReadOnly Property Notifications As XPCollection(Of NoteNotification)
            Get
                Return GetCollection(Of NoteNotification)(NameOf(Notifications))
            End Get
        End Property

        ''' <summary>
        ''' Evaluated in criteria as well, so grids can show the count without loading the
        ''' notifications.
        ''' </summary>
        <PersistentAlias("[Notifications].Count()")>
        Public ReadOnly Property NotificationCount As Integer
            Get
                Return If(EvaluateAlias(NameOf(NotificationCount)), 0)
            End Get
        End Property

        ''' <summary>
        ''' Days from ReminderDue to now: due three days ago gives 3, due tomorrow gives -1, and no
        ''' due date gives 0.
        ''' </summary>
        <PersistentAlias("Iif([ReminderDue] Is Null, 0, DateDiffDay([ReminderDue], Now()))")>
        Public ReadOnly Property OverdueDays As Integer
            Get
                Return If(EvaluateAlias(NameOf(OverdueDays)), 0)
            End Get
        End Property

        ''' <summary>
        ''' The values are explicit because they are persisted as numbers; renumbering them would
        ''' change the meaning of stored notes.
        ''' </summary>
        Public Enum NoteCategoryEnum
            Note = 0
            Current = 1
            Future = 2
            Meeting = 3
            NoteNotification = 4
        End Enum

        ''' <summary>
        ''' XPO calls this only for objects created in code, not for ones loaded from the database,
        ''' so loading keeps the original author.
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
            NoteBy = CurrentUser
        End Sub

        ''' <summary>The record the note is about.</summary>
        Public ReadOnly Property GetLinkObject As BaseObject
            Get
                ' A direct Sale takes precedence over LinkType and LinkID.
                If Sale IsNot Nothing Then Return Sale
                Select Case LinkType
                    ' Client links resolve to Entity. GetObjectByKey returns Nothing when no row
                    ' has that key.
                    Case NotePageType.Client : Return Session.GetObjectByKey(Of Entity)(LinkID)
                    Case NotePageType.Dealer : Return Session.GetObjectByKey(Of Dealer)(LinkID)
                    Case NotePageType.Job : Return Session.GetObjectByKey(Of Job)(LinkID)
                    Case NotePageType.SaleSale : Return Session.GetObjectByKey(Of Sale)(LinkID)
                End Select
                ' Any other link type gives Nothing.
                Return Nothing
            End Get
        End Property

        Protected Overrides Sub OnChanged(propertyName As String, oldValue As Object, newValue As Object)
            MyBase.OnChanged(propertyName, oldValue, newValue)
            ' Skipped while loading, so stored thread levels, counts and links are not recomputed.
            If IsLoading Then Return
            If propertyName = NameOf(ParentNote) AndAlso ParentNote IsNot Nothing Then
                ' Example: a reply to a note at level 1 gets level 2, and the parent's ReplyCount
                ' is reset to its current Replies count.
                ThreadLevel = ParentNote.ThreadLevel + 1
                ParentNote.ReplyCount = ParentNote.Replies.Count
            End If
            If propertyName = NameOf(Sale) AndAlso Sale IsNot Nothing Then
                ' Clearing Sale leaves the previous LinkType and LinkID in place, because this
                ' runs only for a non-null sale.
                LinkType = NotePageType.SaleSale
                LinkID = Sale.ID
            End If
        End Sub

        Protected Overrides Sub Validate(errors As List(Of String))
            ' Either a title or body text is enough.
            If String.IsNullOrWhiteSpace(Notes) AndAlso String.IsNullOrWhiteSpace(NoteTitle) Then errors.Add("Note text is required")
            If ReminderDue.HasValue AndAlso ReminderFor Is Nothing Then errors.Add("A reminder needs a user to remind")
            If ReminderFor IsNot Nothing AndAlso Not ReminderDue.HasValue Then errors.Add("A reminder needs a due date")
        End Sub

        ''' <summary>The e-mail body sent for this note, with the sender's comment first.</summary>
        Public Function GetNotificationText(comment As String) As String
            ' Every user-supplied value is HTML-encoded before it is placed between tags.
            Dim sb As New Text.StringBuilder
            ' The sender's comment, when given, comes first and is separated from the note by a
            ' rule.
            If Not String.IsNullOrWhiteSpace(comment) Then sb.Append($"<p>{System.Net.WebUtility.HtmlEncode(comment)}</p><hr>")
            sb.Append($"<p><b>{System.Net.WebUtility.HtmlEncode(NoteTitle)}</b><br>")
            sb.Append($"By {System.Net.WebUtility.HtmlEncode(NoteBy?.Fullname)} on {CreatedOn:dd-MMM-yy}</p>")
            If Sale IsNot Nothing Then sb.Append($"<p>Sale {Sale.ID} - {System.Net.WebUtility.HtmlEncode(Sale.Client?.DisplayName)}</p>")
            ' Line feeds become <br> after encoding, so the inserted tags are not themselves
            ' escaped.
            sb.Append($"<p>{System.Net.WebUtility.HtmlEncode(Notes)?.Replace(vbLf, "<br>")}</p>")
            ' The reminder line appears only when a due date exists.
            If ReminderDue.HasValue Then sb.Append($"<p>Reminder for {System.Net.WebUtility.HtmlEncode(ReminderFor?.Fullname)} due {ReminderDue:dd-MMM-yy}: {System.Net.WebUtility.HtmlEncode(ReminderAction)}</p>")
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Mails the note to the recipients (urgent ones with high priority) and records each
        ''' recipient as a notification of the current user.
        ''' </summary>
        Public Sub SendNotification(recipients As List(Of Communication.EmailAddress), comment As String, subject As String, createNote As Boolean, urgent As Boolean, attachments As IEnumerable(Of String))
            ' Default subject example: an urgent note titled Boiler gives "URGENT: Note - Boiler".
            If String.IsNullOrEmpty(subject) Then subject = $"{If(urgent, "URGENT: ", "")}Note - {NoteTitle}"
            ' Mail goes out before any notification records are made, so if sending throws, none
            ' are added.
            NotificationMailer.Send(ISession, recipients, subject, GetNotificationText(comment), urgent, attachments)
            For Each r In recipients
                ' One record per recipient address, each holding the same comment and urgency.
                Dim n As New NoteNotification(Session) With {.Note = Me, .EmailAddress = r.EmailAddress, .Comment = comment, .Urgent = urgent}
                Notifications.Add(n)
            Next
            ' When requested, also logs the notification as a reply note under this one.
            If createNote Then
                Dim reply As New Note(Session) With {.Category = NoteCategoryEnum.NoteNotification, .NoteTitle = subject, .Notes = comment}
                ' Set after construction so OnChanged runs: the reply's ThreadLevel and this
                ' note's ReplyCount update, and a non-null Sale also sets the reply's link fields.
                reply.ParentNote = Me
                reply.Sale = Sale
            End If
        End Sub

        ''' <summary>
        ''' Typed criteria builder. Reference members return nested builders rooted at their path,
        ''' and the rest are operands for stored, collection and alias properties.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Sale As Sale.FieldsClass
                Get
                    Return New Sale.FieldsClass(GetNestedName("Sale"))
                End Get
            End Property
            Public ReadOnly LinkType As OperandProperty = P("LinkType")
            Public ReadOnly LinkID As OperandProperty = P("LinkID")
            Public ReadOnly Category As OperandProperty = P("Category")
            Public ReadOnly Property NoteBy As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("NoteBy"))
                End Get
            End Property
            Public ReadOnly NoteTitle As OperandProperty = P("NoteTitle")
            Public ReadOnly Notes As OperandProperty = P("Notes")
            Public ReadOnly InternalOnly As OperandProperty = P("InternalOnly")
            Public ReadOnly InternalManagementOnly As OperandProperty = P("InternalManagementOnly")
            Public ReadOnly Property ParentNote As Note.FieldsClass
                Get
                    Return New Note.FieldsClass(GetNestedName("ParentNote"))
                End Get
            End Property
            ''' <summary>
            ''' Collection members are plain operands, for use in aggregate criteria such as counts.
            ''' </summary>
            Public ReadOnly Replies As OperandProperty = P("Replies")
            Public ReadOnly ThreadLevel As OperandProperty = P("ThreadLevel")
            Public ReadOnly ReplyCount As OperandProperty = P("ReplyCount")
            Public ReadOnly Property ReminderFor As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("ReminderFor"))
                End Get
            End Property
            Public ReadOnly ReminderDue As OperandProperty = P("ReminderDue")
            Public ReadOnly ReminderAction As OperandProperty = P("ReminderAction")
            Public ReadOnly ReminderDone As OperandProperty = P("ReminderDone")
            Public ReadOnly Notifications As OperandProperty = P("Notifications")
            Public ReadOnly NotificationCount As OperandProperty = P("NotificationCount")
            Public ReadOnly OverdueDays As OperandProperty = P("OverdueDays")
        End Class
        ''' <summary>
        ''' Shared root instance made with the parameterless constructor, used to start criteria
        ''' paths for Note.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
