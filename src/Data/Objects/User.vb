Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A user of the program: dealer, supervisor, roles, reminders and saved layouts.</summary>
    <ComponentModel.DefaultProperty("Fullname")>
    <SortField("Fullname")>
    <ActiveFlagField("Inactive")>
    Public Class User
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Bound to the session that loads or creates the user; User sets no field defaults, so
        ''' flags such as AllowLogin and IsSuperUser start False.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Stored as given; nothing here enforces uniqueness or case rules.
        ''' </summary>
        Private fUsername As String
        Public Property Username As String
            Get
                Return fUsername
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Username), fUsername, value)
            End Set
        End Property

        ''' <summary>
        ''' Fullname is the DefaultProperty, the sort field, the source of DisplayName and the
        ''' result of ToString, and ToBelnorexEmailAddress uses it as the display name.
        ''' </summary>
        Private fFullname As String
        Public Property Fullname As String
            Get
                Return fFullname
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Fullname), fFullname, value)
            End Set
        End Property

        Private fInitials As String
        Public Property Initials As String
            Get
                Return fInitials
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Initials), fInitials, value)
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

        ''' <summary>
        ''' The ordinary address, used by ToBelnorexEmailAddress unless ENS is requested and
        ''' EmailAddressENS is non-empty.
        ''' </summary>
        Private fEmailAddress As String
        Public Property EmailAddress As String
            Get
                Return fEmailAddress
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(EmailAddress), fEmailAddress, value)
            End Set
        End Property

        Private fEmailAddressENS As String
        Public Property EmailAddressENS As String
            Get
                Return fEmailAddressENS
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(EmailAddressENS), fEmailAddressENS, value)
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

        Private fMobile As String
        Public Property Mobile As String
            Get
                Return fMobile
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Mobile), fMobile, value)
            End Set
        End Property

        ''' <summary>
        ''' Its association name Dealer-Users ties it to the matching member on Dealer.
        ''' </summary>
        Private fDealer As Dealer
        <Association("Dealer-Users")>
        Public Property Dealer As Dealer
            Get
                Return fDealer
            End Get
            Set(value As Dealer)
                SetPropertyValue(NameOf(Dealer), fDealer, value)
            End Set
        End Property

        ''' <summary>
        ''' A self-association: Supervisor and Supervises share the name User-Supervises, so XPO
        ''' treats Supervises as the users whose Supervisor is this one; nothing here stops a cycle
        ''' of supervisors.
        ''' </summary>
        Private fSupervisor As User
        <Association("User-Supervises")>
        Public Property Supervisor As User
            Get
                Return fSupervisor
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(Supervisor), fSupervisor, value)
            End Set
        End Property

        <Association("User-Supervises")>
        Public ReadOnly Property Supervises As XPCollection(Of User)
            Get
                Return GetCollection(Of User)(NameOf(Supervises))
            End Get
        End Property

        ''' <summary>
        ''' The other end of Dealer-AccountManager is on Dealer; this side holds the dealers linked
        ''' to the user through it.
        ''' </summary>
        <Association("Dealer-AccountManager")>
        Public ReadOnly Property DealersManaged As XPCollection(Of Dealer)
            Get
                Return GetCollection(Of Dealer)(NameOf(DealersManaged))
            End Get
        End Property

        ''' <summary>
        ''' The nearest role; Roles and HasPermission follow its ParentRole chain upward from here.
        ''' </summary>
        Private fRole As UserRole
        <Association("UserRole-Users")>
        Public Property Role As UserRole
            Get
                Return fRole
            End Get
            Set(value As UserRole)
                SetPropertyValue(NameOf(Role), fRole, value)
            End Set
        End Property

        ''' <summary>
        ''' Collection side of UserNotificationGroups-Users; the matching member is on
        ''' UserNotificationGroup.
        ''' </summary>
        <Association("UserNotificationGroups-Users")>
        Public ReadOnly Property NotificationGroups As XPCollection(Of UserNotificationGroup)
            Get
                Return GetCollection(Of UserNotificationGroup)(NameOf(NotificationGroups))
            End Get
        End Property

        ''' <summary>
        ''' Aggregated, so deleting the user deletes these layout defaults too.
        ''' </summary>
        <Aggregated>
        <Association("User-UICustomisationDefaults")>
        Public ReadOnly Property UICustomisationDefaults As XPCollection(Of UICustomisationDefault)
            Get
                Return GetCollection(Of UICustomisationDefault)(NameOf(UICustomisationDefaults))
            End Get
        End Property

        Private fAllowLogin As Boolean
        Public Property AllowLogin As Boolean
            Get
                Return fAllowLogin
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(AllowLogin), fAllowLogin, value)
            End Set
        End Property

        ''' <summary>
        ''' Named by the ActiveFlagField attribute on the class; it is separate from AllowLogin and
        ''' neither is changed by the other here.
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
        ''' When True, HasPermission returns True for every item without looking at roles.
        ''' </summary>
        Private fIsSuperUser As Boolean
        Public Property IsSuperUser As Boolean
            Get
                Return fIsSuperUser
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsSuperUser), fIsSuperUser, value)
            End Set
        End Property

        Private fIsAccountsOfficer As Boolean
        Public Property IsAccountsOfficer As Boolean
            Get
                Return fIsAccountsOfficer
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsAccountsOfficer), fIsAccountsOfficer, value)
            End Set
        End Property

        Private fIsDealerPrincipal As Boolean
        Public Property IsDealerPrincipal As Boolean
            Get
                Return fIsDealerPrincipal
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsDealerPrincipal), fIsDealerPrincipal, value)
            End Set
        End Property

        Private fIsSalesCoordinator As Boolean
        Public Property IsSalesCoordinator As Boolean
            Get
                Return fIsSalesCoordinator
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsSalesCoordinator), fIsSalesCoordinator, value)
            End Set
        End Property

        Private fIsSalesPerson As Boolean
        Public Property IsSalesPerson As Boolean
            Get
                Return fIsSalesPerson
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsSalesPerson), fIsSalesPerson, value)
            End Set
        End Property

        Private fIsTechnician As Boolean
        Public Property IsTechnician As Boolean
            Get
                Return fIsTechnician
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsTechnician), fIsTechnician, value)
            End Set
        End Property

        ''' <summary>
        ''' PersistentAlias makes DisplayName an expression over Fullname that criteria and sorting
        ''' can use like a stored column; the getter evaluates the same expression on this object,
        ''' so it always equals Fullname.
        ''' </summary>
        <PersistentAlias("[Fullname]")>
        Public ReadOnly Property DisplayName As String
            Get
                Return CType(EvaluateAlias(NameOf(DisplayName)), String)
            End Get
        End Property

        ''' <summary>
        ''' Aggregated reference: the UserSettings record is owned by the user and deleted with it;
        ''' read it through Settings to get one created on demand.
        ''' </summary>
        Private fSettingsRecord As UserSettings
        <Aggregated>
        Public Property SettingsRecord As UserSettings
            Get
                Return fSettingsRecord
            End Get
            Set(value As UserSettings)
                SetPropertyValue(NameOf(SettingsRecord), fSettingsRecord, value)
            End Set
        End Property

        ''' <summary>The user's settings record, made when first asked for.</summary>
        Public ReadOnly Property Settings As UserSettings
            Get
                ' Reading Settings can change the user: the first read creates a UserSettings in
                ' the same session and assigns it, marking the user modified, and the new record
                ' is saved only when the session saves or commits.
                If SettingsRecord Is Nothing Then SettingsRecord = New UserSettings(Session)
                Return SettingsRecord
            End Get
        End Property

        ''' <summary>The user's role and the roles it inherits, nearest first.</summary>
        Public ReadOnly Property Roles As List(Of UserRole)
            Get
                ' Walks Role then each ParentRole; the Contains test stops at the first repeat, so
                ' a cycle such as A to B back to A yields A, B instead of looping forever, and a
                ' user with no Role gets an empty list.
                Dim l As New List(Of UserRole)
                Dim r = Role
                While r IsNot Nothing AndAlso Not l.Contains(r)
                    l.Add(r)
                    r = r.ParentRole
                End While
                Return l
            End Get
        End Property

        ''' <summary>
        ''' True for super users, else the value the nearest of the user's roles defining the item
        ''' gives it (1 allowed, 0 denied); an item no role defines is denied.
        ''' </summary>
        Public Function HasPermission(itemKey As String) As Boolean
            ' Super users skip the role walk entirely, even for keys no role defines.
            If IsSuperUser Then Return True
            For Each r In Roles
                ' Only entries with Value 0 or more count as defining the item; a negative entry
                ' is passed over, so the search moves on to the parent role. Example: role A holds
                ' the key at -1 and its parent B at 1, so the result is True; had A held 0, the
                ' result would be False without reaching B.
                Dim p = r.Permissions.FirstOrDefault(Function(x) x.ItemKey = itemKey AndAlso x.Value >= 0)
                ' Any positive value allows, so 2 allows like 1; the first defining role decides
                ' and later roles are not read.
                If p IsNot Nothing Then Return p.Value > 0
            Next
            ' Reached when no role defines the item or the user has no role.
            Return False
        End Function

        ''' <summary>The user's address for mail; useEns takes the notification (ENS) address when there is one.</summary>
        Public Function ToBelnorexEmailAddress(useEns As Boolean) As Communication.EmailAddress
            ' EmailAddressENS is used only when useEns is True and it is non-empty; otherwise
            ' EmailAddress is passed, even if that is empty or Nothing.
            Return New Communication.EmailAddress(Fullname, If(useEns AndAlso Not String.IsNullOrEmpty(EmailAddressENS), EmailAddressENS, EmailAddress))
        End Function

        ''' <summary>Notes with an open reminder for the user (a user id or an operand) due by the end of untilDate.</summary>
        Public Shared Function GetReminderCriteria(untilDate As Date, userId As Object) As CriteriaOperator
            ' userId may already be a criteria operator, as GetReminderJoinOperandField passes a
            ' reference to the outer user's ID; any other value is wrapped as a constant.
            Dim u As CriteriaOperator = If(TypeOf userId Is CriteriaOperator, DirectCast(userId, CriteriaOperator), New OperandValue(userId))
            ' Three conditions: the reminder is for the user, it is not done, and it falls due
            ' before midnight starting the day after untilDate. Example: for untilDate D at 15:00
            ' the bound is the start of D plus one day, so a reminder due at 23:59 on D counts and
            ' one due at 00:00 the next day does not.
            Return CriteriaOperator.And(New BinaryOperator(New OperandProperty(Note.Fields.ReminderFor.ID.PropertyName), u, BinaryOperatorType.Equal),
                                        New BinaryOperator(Note.Fields.ReminderDone, New OperandValue(False), BinaryOperatorType.Equal),
                                        New BinaryOperator(Note.Fields.ReminderDue, New OperandValue(untilDate.Date.AddDays(1)), BinaryOperatorType.Less))
        End Function

        ''' <summary>The count of a user's open reminders due by untilDate, as a column of a user view.</summary>
        Public Shared Function GetReminderJoinOperandField(untilDate As Date) As CriteriaOperator
            ' Joins to Note by class name and counts notes meeting the reminder criteria, with
            ' ^.ID naming the ID of the user row the column is evaluated for; the Nothing
            ' expression suits Count, which needs no value.
            Return New JoinOperand(GetType(Note).Name, GetReminderCriteria(untilDate, New OperandProperty("^.ID")), Aggregate.Count, Nothing)
        End Function

        ''' <summary>
        ''' Returns Nothing when Fullname is unset.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Fullname
        End Function

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Username As OperandProperty = P("Username")
            Public ReadOnly Fullname As OperandProperty = P("Fullname")
            Public ReadOnly Initials As OperandProperty = P("Initials")
            Public ReadOnly Position As OperandProperty = P("Position")
            Public ReadOnly EmailAddress As OperandProperty = P("EmailAddress")
            Public ReadOnly EmailAddressENS As OperandProperty = P("EmailAddressENS")
            Public ReadOnly Phone As OperandProperty = P("Phone")
            Public ReadOnly Mobile As OperandProperty = P("Mobile")
            Public ReadOnly Property Dealer As Dealer.FieldsClass
                Get
                    Return New Dealer.FieldsClass(GetNestedName("Dealer"))
                End Get
            End Property
            ''' <summary>
            ''' Exposed as a property, not a ReadOnly field, because User.FieldsClass contains
            ''' itself here: a field would build a new User.FieldsClass inside every new one and
            ''' never finish.
            ''' </summary>
            Public ReadOnly Property Supervisor As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("Supervisor"))
                End Get
            End Property
            ''' <summary>
            ''' Plain operands for the collections, for use in aggregate criteria over them.
            ''' </summary>
            Public ReadOnly Supervises As OperandProperty = P("Supervises")
            Public ReadOnly DealersManaged As OperandProperty = P("DealersManaged")
            Public ReadOnly Property Role As UserRole.FieldsClass
                Get
                    Return New UserRole.FieldsClass(GetNestedName("Role"))
                End Get
            End Property
            Public ReadOnly NotificationGroups As OperandProperty = P("NotificationGroups")
            Public ReadOnly UICustomisationDefaults As OperandProperty = P("UICustomisationDefaults")
            Public ReadOnly AllowLogin As OperandProperty = P("AllowLogin")
            Public ReadOnly Inactive As OperandProperty = P("Inactive")
            Public ReadOnly IsSuperUser As OperandProperty = P("IsSuperUser")
            Public ReadOnly IsAccountsOfficer As OperandProperty = P("IsAccountsOfficer")
            Public ReadOnly IsDealerPrincipal As OperandProperty = P("IsDealerPrincipal")
            Public ReadOnly IsSalesCoordinator As OperandProperty = P("IsSalesCoordinator")
            Public ReadOnly IsSalesPerson As OperandProperty = P("IsSalesPerson")
            Public ReadOnly IsTechnician As OperandProperty = P("IsTechnician")
            ''' <summary>
            ''' Refers to the alias, so criteria on DisplayName are turned into criteria on
            ''' Fullname.
            ''' </summary>
            Public ReadOnly DisplayName As OperandProperty = P("DisplayName")
            ''' <summary>
            ''' Nested path through the settings reference, built on access like the other
            ''' references.
            ''' </summary>
            Public ReadOnly Property SettingsRecord As UserSettings.FieldsClass
                Get
                    Return New UserSettings.FieldsClass(GetNestedName("SettingsRecord"))
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Shared root for criteria on users.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
