Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A link from a client (or site) to a customer in a pricing tool.</summary>
    Public Class EntityTBSPTLink
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fEntity As Entity
        ''' <summary>
        ''' The reference is one end of the "Entity-TBSPTLinks" association, so XPO keeps it paired
        ''' with the collection end of the same name.
        ''' </summary>
        <Association("Entity-TBSPTLinks")>
        Public Property Entity As Entity
            Get
                Return fEntity
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(Entity), fEntity, value)
            End Set
        End Property

        Private fTool As QuoteTool
        Public Property Tool As QuoteTool
            Get
                Return fTool
            End Get
            Set(value As QuoteTool)
                SetPropertyValue(NameOf(Tool), fTool, value)
            End Set
        End Property

        ''' <summary>
        ''' CustomerId is a plain integer, not a reference. Nothing in this class checks it against
        ''' Tool or any other record.
        ''' </summary>
        Private fCustomerId As Integer
        Public Property CustomerId As Integer
            Get
                Return fCustomerId
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(CustomerId), fCustomerId, value)
            End Set
        End Property

        ''' <summary>
        ''' IsSite is stored exactly as it is set. Nothing here compares it with whether Entity has
        ''' a ParentEntity.
        ''' </summary>
        Private fIsSite As Boolean
        Public Property IsSite As Boolean
            Get
                Return fIsSite
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(IsSite), fIsSite, value)
            End Set
        End Property

        ''' <summary>
        ''' Because ToolName is an alias for [Tool.Title], it can be used in criteria and sorting.
        ''' The getter evaluates the same expression on this object, so it is Nothing when Tool is
        ''' not set.
        ''' </summary>
        <PersistentAlias("[Tool.Title]")>
        Public ReadOnly Property ToolName As String
            Get
                Return CType(EvaluateAlias(NameOf(ToolName)), String)
            End Get
        End Property

        ''' <summary>
        ''' If Entity has no ParentEntity, the result is Entity itself; otherwise it is the parent.
        ''' For example, a link to site S under client C gives C, and a link to C gives C. Only one
        ''' level is climbed, so a parent's own parent is never reached.
        ''' </summary>
        <PersistentAlias("Iif([Entity.ParentEntity] Is Null, [Entity], [Entity.ParentEntity])")>
        Public ReadOnly Property HeadEntity As Entity
            Get
                Return CType(EvaluateAlias(NameOf(HeadEntity)), Entity)
            End Get
        End Property

        Public Overrides Function ToString() As String
            ' The display text is the tool's title, so a link without a Tool shows as Nothing.
            Return ToolName
        End Function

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
            Public ReadOnly Property Tool As QuoteTool.FieldsClass
                Get
                    Return New QuoteTool.FieldsClass(GetNestedName("Tool"))
                End Get
            End Property
            Public ReadOnly CustomerId As OperandProperty = P("CustomerId")
            Public ReadOnly IsSite As OperandProperty = P("IsSite")
            ''' <summary>
            ''' ToolName and HeadEntity are exposed as operands so that queries can filter on the
            ''' alias expressions and not only on stored columns.
            ''' </summary>
            Public ReadOnly ToolName As OperandProperty = P("ToolName")
            Public ReadOnly HeadEntity As OperandProperty = P("HeadEntity")
        End Class
        ''' <summary>
        ''' This shared instance has no property name, so its operands name EntityTBSPTLink's
        ''' properties directly.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
