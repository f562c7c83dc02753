Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A user's visit of a record (shown as recent items); CreatedOn in UTC.</summary>
    Public Class UserActivity
        Inherits BaseObjectWithID

        ''' <summary>
        ''' XPO objects belong to the session that creates them; Record builds each activity inside
        ''' its own session for that reason.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' The visiting user, held as a reference in the activity's own session.
        ''' </summary>
        Private fUser As User
        Public Property User As User
            Get
                Return fUser
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(User), fUser, value)
            End Set
        End Property

        ''' <summary>
        ''' Record always writes "View" here; nothing in this class writes any other value.
        ''' </summary>
        Private fActivityType As String
        Public Property ActivityType As String
            Get
                Return fActivityType
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ActivityType), fActivityType, value)
            End Set
        End Property

        ''' <summary>
        ''' The display text is worked out once, at record time, so a list of activities can show it
        ''' without loading the visited record.
        ''' </summary>
        Private fActivityNote As String
        Public Property ActivityNote As String
            Get
                Return fActivityNote
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ActivityNote), fActivityNote, value)
            End Set
        End Property

        ''' <summary>
        ''' Record sets at most one of the five target references below, chosen by the item's type;
        ''' the others stay Nothing.
        ''' </summary>
        Private fEntity As Entity
        Public Property Entity As Entity
            Get
                Return fEntity
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(Entity), fEntity, value)
            End Set
        End Property

        Private fSale As Sale
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        Private fDealer As Dealer
        Public Property Dealer As Dealer
            Get
                Return fDealer
            End Get
            Set(value As Dealer)
                SetPropertyValue(NameOf(Dealer), fDealer, value)
            End Set
        End Property

        Private fProject As Project
        Public Property Project As Project
            Get
                Return fProject
            End Get
            Set(value As Project)
                SetPropertyValue(NameOf(Project), fProject, value)
            End Set
        End Property

        Private fSupplier As Supplier
        Public Property Supplier As Supplier
            Get
                Return fSupplier
            End Get
            Set(value As Supplier)
                SetPropertyValue(NameOf(Supplier), fSupplier, value)
            End Set
        End Property

        ''' <summary>Records in a session of its own that the user viewed the record.</summary>
        Public Shared Sub Record(item As BaseObjectWithID, user As User, commit As Boolean)
            ' Any missing item or user, or commit set to False, returns before a session is
            ' opened, so nothing is written.
            If item Is Nothing OrElse user Is Nothing OrElse Not commit Then Return
            ' Only this session's changes are committed here, so the caller's pending edits are
            ' not saved, and discarding them does not undo this activity; Using disposes the
            ' session even if the commit throws.
            Using s = DataModule.CreateSession("UserActivity")
                Dim a As New UserActivity(s) With {.ActivityType = "View", .CreatedOn = Date.UtcNow}
                ' An object from the caller's session cannot be assigned into another XPO session,
                ' so the user is reloaded by key; if that key has no row in the database,
                ' GetObjectByKey yields Nothing.
                a.User = s.GetObjectByKey(Of User)(user.ID)
                ' The audit creator is the same reloaded user, so both fields point at one object
                ' in this session.
                a.CreatedBy = a.User
                ' The recent items menu shows the note: a client's name, the record's own text, else its type and id.
                a.ActivityNote = If(TypeOf item Is Entity, DirectCast(item, Entity).DisplayName, If(item.ToString() = item.GetType().ToString(), $"{item.GetType().Name} {item.ID}", item.ToString()))
                ' Select Case True runs the first matching Case only, so Sale is tested before
                ' Entity; any other item type is recorded with its note but no link.
                Select Case True
                    Case TypeOf item Is Sale : a.Sale = s.GetObjectByKey(Of Sale)(item.ID)
                    Case TypeOf item Is Entity : a.Entity = s.GetObjectByKey(Of Entity)(item.ID)
                    Case TypeOf item Is Dealer : a.Dealer = s.GetObjectByKey(Of Dealer)(item.ID)
                    Case TypeOf item Is Project : a.Project = s.GetObjectByKey(Of Project)(item.ID)
                    Case TypeOf item Is Supplier : a.Supplier = s.GetObjectByKey(Of Supplier)(item.ID)
                End Select
                ' If the commit fails, the exception reaches the caller and the disposed session
                ' saves nothing.
                s.CommitChanges()
            End Using
        End Sub

        ''' <summary>
        ''' Shadows hides the base FieldsClass so that UserActivity.Fields exposes these criteria
        ''' operands; reference properties return nested field classes whose operands are built from
        ''' the path that GetNestedName returns.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Used when this class is reached as a nested path from another object's fields, so
            ''' every operand carries the given prefix.
            ''' </summary>
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property User As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("User"))
                End Get
            End Property
            ''' <summary>
            ''' The operand names are plain strings, not NameOf, so renaming a property means
            ''' changing its string here too.
            ''' </summary>
            Public ReadOnly ActivityType As OperandProperty = P("ActivityType")
            Public ReadOnly ActivityNote As OperandProperty = P("ActivityNote")
            Public ReadOnly Property Entity As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("Entity"))
                End Get
            End Property
            Public ReadOnly Property Sale As Sale.FieldsClass
                Get
                    Return New Sale.FieldsClass(GetNestedName("Sale"))
                End Get
            End Property
            Public ReadOnly Property Dealer As Dealer.FieldsClass
                Get
                    Return New Dealer.FieldsClass(GetNestedName("Dealer"))
                End Get
            End Property
            Public ReadOnly Property Project As Project.FieldsClass
                Get
                    Return New Project.FieldsClass(GetNestedName("Project"))
                End Get
            End Property
            Public ReadOnly Property Supplier As Supplier.FieldsClass
                Get
                    Return New Supplier.FieldsClass(GetNestedName("Supplier"))
                End Get
            End Property
        End Class
        ''' <summary>
        ''' The root instance, built with no prefix, for criteria on UserActivity itself.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
