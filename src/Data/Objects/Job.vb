Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>Work done for a client: actions, materials and expenses.</summary>
    Public Class Job
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fClient As Entity
        ''' <summary>
        ''' Client has no Association attribute, so it is a plain reference, and no paired
        ''' collection on Entity is kept in step with it.
        ''' </summary>
        Public Property Client As Entity
            Get
                Return fClient
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(Client), fClient, value)
            End Set
        End Property

        Private fSale As Sale
        ''' <summary>
        ''' Sale is also a plain reference with no association pairing.
        ''' </summary>
        Public Property Sale As Sale
            Get
                Return fSale
            End Get
            Set(value As Sale)
                SetPropertyValue(NameOf(Sale), fSale, value)
            End Set
        End Property

        Private fTitle As String
        Public Property Title As String
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
            End Set
        End Property

        Private fTechnicianAssigned As User
        Public Property TechnicianAssigned As User
            Get
                Return fTechnicianAssigned
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(TechnicianAssigned), fTechnicianAssigned, value)
            End Set
        End Property

        ''' <summary>
        ''' CallDate is nullable, so a job can have no call date at all, unlike
        ''' Expense.DateOfExpense.
        ''' </summary>
        Private fCallDate As Date?
        Public Property CallDate As Date?
            Get
                Return fCallDate
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(CallDate), fCallDate, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated makes XPO treat actions as parts of the job, so they are deleted along with
        ''' it.
        ''' </summary>
        <Aggregated>
        <Association("Job-Actions")>
        Public ReadOnly Property Actions As XPCollection(Of Action)
            Get
                Return GetCollection(Of Action)(NameOf(Actions))
            End Get
        End Property

        ''' <summary>
        ''' Materials is not Aggregated, so deleting a job does not delete its materials with it. It
        ''' is read through GetAssociation, not GetCollection.
        ''' </summary>
        <Association("Job-Materials")>
        Public ReadOnly Property Materials As BelnorexAssociationCollection(Of Material)
            Get
                Return GetAssociation(Of Material)(NameOf(Materials))
            End Get
        End Property

        ''' <summary>
        ''' This is the aggregated collection end of Expense.Job. Adding an expense here sets its
        ''' Job.
        ''' </summary>
        <Aggregated>
        <Association("Job-Expenses")>
        Public ReadOnly Property Expenses As XPCollection(Of Expense)
            Get
                Return GetCollection(Of Expense)(NameOf(Expenses))
            End Get
        End Property

        Public Overrides Function GetAttachmentType() As AttachmentType
            ' Jobs report the Job attachment type, which is how attachments are classified for
            ' this class.
            Return AttachmentType.Job
        End Function

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Client As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("Client"))
                End Get
            End Property
            Public ReadOnly Property Sale As Sale.FieldsClass
                Get
                    Return New Sale.FieldsClass(GetNestedName("Sale"))
                End Get
            End Property
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly Property TechnicianAssigned As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("TechnicianAssigned"))
                End Get
            End Property
            Public ReadOnly CallDate As OperandProperty = P("CallDate")
            ''' <summary>
            ''' The collection members are exposed as operands so criteria can apply aggregates or
            ''' conditions to a job's actions, materials and expenses.
            ''' </summary>
            Public ReadOnly Actions As OperandProperty = P("Actions")
            Public ReadOnly Materials As OperandProperty = P("Materials")
            Public ReadOnly Expenses As OperandProperty = P("Expenses")
        End Class
        ''' <summary>
        ''' This shared instance with no property name addresses Job's top-level properties.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
