Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A check with the vendor that a site can have a service, and its result.</summary>
    Public Class VendorServiceQualification
        Inherits BaseObjectWithID
        Implements IDealerObject

        ''' <summary>
        ''' XPO uses this constructor both to load a qualification and to create a new one in the
        ''' given session.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' This is one end of the "Sale-Qualifications" association, paired by name with the Sale's
        ''' collection of qualifications.
        ''' </summary>
        Private fSale As Sale
        <Association("Sale-Qualifications")>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        Private fSite As Entity
        Public Property Site As Entity
            Get
                Return fSite
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(Site), fSite, value)
            End Set
        End Property

        Private fCategory As VendorServiceQualificationCategory
        Public Property Category As VendorServiceQualificationCategory
            Get
                Return fCategory
            End Get
            Set(value As VendorServiceQualificationCategory)
                SetPropertyValue(NameOf(Category), fCategory, value)
            End Set
        End Property

        ''' <summary>
        ''' Changing this outside of loading stamps StatusLastChanged through OnChanged below.
        ''' </summary>
        Private fStatus As VendorServiceQualification.StatusEnum
        Public Property Status As VendorServiceQualification.StatusEnum
            Get
                Return fStatus
            End Get
            Set(value As VendorServiceQualification.StatusEnum)
                SetPropertyValue(NameOf(Status), fStatus, value)
            End Set
        End Property

        ''' <summary>
        ''' This stays Nothing until Status is first changed after the object is created or loaded.
        ''' </summary>
        Private fStatusLastChanged As Date?
        Public Property StatusLastChanged As Date?
            Get
                Return fStatusLastChanged
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(StatusLastChanged), fStatusLastChanged, value)
            End Set
        End Property

        Private fCostApproval As VendorServiceQualification.CostApprovalEnum
        Public Property CostApproval As VendorServiceQualification.CostApprovalEnum
            Get
                Return fCostApproval
            End Get
            Set(value As VendorServiceQualification.CostApprovalEnum)
                SetPropertyValue(NameOf(CostApproval), fCostApproval, value)
            End Set
        End Property

        Private fEstimatedCosts As Decimal
        Public Property EstimatedCosts As Decimal
            Get
                Return fEstimatedCosts
            End Get
            Set(value As Decimal)
                SetPropertyValue(NameOf(EstimatedCosts), fEstimatedCosts, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting this sets or clears SubmittedOn in OnChanged. Validate also requires a
        ''' SubmissionReference while this is True.
        ''' </summary>
        Private fIsSubmitted As Boolean
        Public Property IsSubmitted As Boolean
            Get
                Return fIsSubmitted
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsSubmitted), fIsSubmitted, value)
            End Set
        End Property

        Private fSubmittedOn As Date?
        Public Property SubmittedOn As Date?
            Get
                Return fSubmittedOn
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(SubmittedOn), fSubmittedOn, value)
            End Set
        End Property

        Private fSubmissionReference As String
        Public Property SubmissionReference As String
            Get
                Return fSubmissionReference
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(SubmissionReference), fSubmissionReference, value)
            End Set
        End Property

        ''' <summary>
        ''' Setting this sets or clears CompletedOn in OnChanged, in the same way as IsSubmitted.
        ''' </summary>
        Private fIsCompleted As Boolean
        Public Property IsCompleted As Boolean
            Get
                Return fIsCompleted
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsCompleted), fIsCompleted, value)
            End Set
        End Property

        Private fCompletedOn As Date?
        Public Property CompletedOn As Date?
            Get
                Return fCompletedOn
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(CompletedOn), fCompletedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' The Size attribute lets the column hold text of any length instead of XPO's default
        ''' string size.
        ''' </summary>
        Private fResultDetails As String
        <Size(SizeAttribute.Unlimited)>
        Public Property ResultDetails As String
            Get
                Return fResultDetails
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ResultDetails), fResultDetails, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated makes the notifications part of this qualification, so XPO deletes them
        ''' together with it.
        ''' </summary>
        <Aggregated>
        <Association("VendorServiceQualification-Notifications")>
        Public ReadOnly Property Notifications As XPCollection(Of NoteNotification)
            Get
                Return GetCollection(Of NoteNotification)(NameOf(Notifications))
            End Get
        End Property

        ''' <summary>
        ''' These values are stored as their underlying numbers, 0 to 4 in declared order, so
        ''' inserting a member in the middle shifts saved statuses.
        ''' </summary>
        Public Enum StatusEnum
            Pending
            Submitted
            InProgress
            Qualified
            NotQualified
        End Enum

        ''' <summary>
        ''' NotQualified is deliberately absent here. NotRequired is 0, so it is the value a new
        ''' qualification starts with.
        ''' </summary>
        Public Enum CostApprovalEnum
            NotRequired
            Pending
            Approved
            Declined
        End Enum

        ''' <summary>
        ''' The dealer comes through the sale. A qualification with no sale has no dealer.
        ''' </summary>
        Private ReadOnly Property IDealerObject_Dealer As Dealer Implements IDealerObject.Dealer
            Get
                Return Sale?.Dealer
            End Get
        End Property

        ''' <summary>
        ''' The base is called first so the normal change handling still runs. Setting
        ''' StatusLastChanged, SubmittedOn or CompletedOn here re-enters OnChanged with a name that
        ''' matches no case, so the cascade stops.
        ''' </summary>
        Protected Overrides Sub OnChanged(propertyName As String, oldValue As Object, newValue As Object)
            MyBase.OnChanged(propertyName, oldValue, newValue)
            ' While XPO fills the object from the database, timestamps must not be overwritten
            ' with the load time.
            If IsLoading Then Return
            Select Case propertyName
                Case NameOf(Status) : StatusLastChanged = Date.Now
                ' CType(Nothing, Date?) gives the If a nullable type on both branches. Turning
                ' IsSubmitted off therefore clears SubmittedOn instead of setting it to
                ' Date.MinValue.
                Case NameOf(IsSubmitted) : SubmittedOn = If(IsSubmitted, Date.Now, CType(Nothing, Date?))
                Case NameOf(IsCompleted) : CompletedOn = If(IsCompleted, Date.Now, CType(Nothing, Date?))
            End Select
        End Sub

        ''' <summary>
        ''' Every failing rule adds its own message, so a qualification missing both Category and
        ''' Site reports both errors.
        ''' </summary>
        Protected Overrides Sub Validate(errors As List(Of String))
            If Category Is Nothing Then errors.Add("Category is required")
            If Site Is Nothing Then errors.Add("Site is required")
            If IsSubmitted AndAlso String.IsNullOrWhiteSpace(SubmissionReference) Then errors.Add("A submitted qualification needs a submission reference")
        End Sub

        ''' <summary>The e-mail body sent for this qualification, with the sender's comment first.</summary>
        Public Function GetNotificationText(comment As String) As String
            ' Comment, category title, site, client and result text are HTML-encoded before going
            ' into the markup, so text like "<b>" shows literally in the mail.
            Dim sb As New Text.StringBuilder
            If Not String.IsNullOrWhiteSpace(comment) Then sb.Append($"<p>{System.Net.WebUtility.HtmlEncode(comment)}</p><hr>")
            ' When Category or Site is Nothing, the ?. yields Nothing, which encodes to an empty
            ' string rather than failing.
            sb.Append($"<p><b>Service qualification - {System.Net.WebUtility.HtmlEncode(Category?.Title)}</b><br>")
            sb.Append($"Site: {System.Net.WebUtility.HtmlEncode(Site?.DisplayName)}<br>")
            If Sale IsNot Nothing Then sb.Append($"Sale {Sale.ID} - {System.Net.WebUtility.HtmlEncode(Sale.Client?.DisplayName)}<br>")
            ' Status and CostApproval print as their enum names. EstimatedCosts uses the current
            ' culture's currency format with two decimals.
            sb.Append($"Status: {Status}<br>Estimated costs: {EstimatedCosts:c2} ({CostApproval})</p>")
            ' An empty ResultDetails adds no paragraph at all, so the body ends after the status
            ' block.
            If Not String.IsNullOrEmpty(ResultDetails) Then sb.Append($"<p>{System.Net.WebUtility.HtmlEncode(ResultDetails)}</p>")
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Mails the qualification to the recipients, records who was notified and, when asked,
        ''' adds a note to the sale.
        ''' </summary>
        Public Sub SendNotification(recipients As List(Of Communication.EmailAddress), comment As String, subject As String, createNote As Boolean, urgent As Boolean, attachments As IEnumerable(Of String))
            ' Only a missing subject is replaced. For example, urgent with site "Main St" gives
            ' "URGENT: Service qualification - Main St".
            If String.IsNullOrEmpty(subject) Then subject = $"{If(urgent, "URGENT: ", "")}Service qualification - {Site?.DisplayName}"
            ' The mail goes out before anything is recorded. If Send throws, no NoteNotification
            ' or note is added.
            NotificationMailer.Send(ISession, recipients, subject, GetNotificationText(comment), urgent, attachments)
            ' One NoteNotification is added per recipient, each carrying the same comment and
            ' urgency. Because Notifications is aggregated, they belong to this qualification.
            For Each r In recipients
                Notifications.Add(New NoteNotification(Session) With {.EmailAddress = r.EmailAddress, .Comment = comment, .Urgent = urgent})
            Next
            ' A note needs all three conditions: createNote is set, a sale exists, and the comment
            ' is not blank. Otherwise nothing is added to the sale.
            If createNote AndAlso Sale IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(comment) Then
                Dim n As New Note(Session) With {.Category = Note.NoteCategoryEnum.NoteNotification, .NoteTitle = subject, .Notes = comment}
                ' The link to the sale is made through Note.Sale after construction.
                n.Sale = Sale
            End If
        End Sub

        ''' <summary>
        ''' Sale, Site and Category are nested FieldsClass properties, so criteria can filter on
        ''' fields of those related records.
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
            Public ReadOnly Property Site As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("Site"))
                End Get
            End Property
            Public ReadOnly Property Category As VendorServiceQualificationCategory.FieldsClass
                Get
                    Return New VendorServiceQualificationCategory.FieldsClass(GetNestedName("Category"))
                End Get
            End Property
            Public ReadOnly Status As OperandProperty = P("Status")
            Public ReadOnly StatusLastChanged As OperandProperty = P("StatusLastChanged")
            Public ReadOnly CostApproval As OperandProperty = P("CostApproval")
            Public ReadOnly EstimatedCosts As OperandProperty = P("EstimatedCosts")
            Public ReadOnly IsSubmitted As OperandProperty = P("IsSubmitted")
            Public ReadOnly SubmittedOn As OperandProperty = P("SubmittedOn")
            Public ReadOnly SubmissionReference As OperandProperty = P("SubmissionReference")
            Public ReadOnly IsCompleted As OperandProperty = P("IsCompleted")
            Public ReadOnly CompletedOn As OperandProperty = P("CompletedOn")
            Public ReadOnly ResultDetails As OperandProperty = P("ResultDetails")
            ''' <summary>
            ''' Notifications is exposed as a plain operand here, not as a nested class.
            ''' </summary>
            Public ReadOnly Notifications As OperandProperty = P("Notifications")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
