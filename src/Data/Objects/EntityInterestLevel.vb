Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>How interested a client is in a product group, and when to follow up.</summary>
    Public Class EntityInterestLevel
        Inherits BaseObjectWithID

        ''' <summary>
        ''' The session goes to the base so the record is tracked and saved with that unit of work.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fClient As Entity
        ''' <summary>
        ''' The association name must match the one on Entity's collection side, or XPO cannot pair
        ''' this reference with the client's list of interest levels.
        ''' </summary>
        <Association("Entity-InterestLevels")>
        Public Property Client As Entity
            Get
                Return fClient
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(Client), fClient, value)
            End Set
        End Property

        Private fInterestLevel As InterestLevel
        ''' <summary>
        ''' Required: Validate reports an error while it is Nothing.
        ''' </summary>
        Public Property InterestLevel As InterestLevel
            Get
                Return fInterestLevel
            End Get
            Set(value As InterestLevel)
                SetPropertyValue(NameOf(InterestLevel), fInterestLevel, value)
            End Set
        End Property

        Private fProductGroup As ProductGroup
        ''' <summary>
        ''' Required as well; Validate reports it separately from InterestLevel.
        ''' </summary>
        Public Property ProductGroup As ProductGroup
            Get
                Return fProductGroup
            End Get
            Set(value As ProductGroup)
                SetPropertyValue(NameOf(ProductGroup), fProductGroup, value)
            End Set
        End Property

        Private fLeadSource As LeadSource
        ''' <summary>
        ''' Optional; Validate does not check it, so it may stay Nothing.
        ''' </summary>
        Public Property LeadSource As LeadSource
            Get
                Return fLeadSource
            End Get
            Set(value As LeadSource)
                SetPropertyValue(NameOf(LeadSource), fLeadSource, value)
            End Set
        End Property

        Private fFollowUpOn As Date?
        ''' <summary>
        ''' Nothing means no follow-up date has been set.
        ''' </summary>
        Public Property FollowUpOn As Date?
            Get
                Return fFollowUpOn
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(FollowUpOn), fFollowUpOn, value)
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

        ''' <summary>
        ''' Appends one message per missing reference instead of stopping at the first, so a record
        ''' lacking both InterestLevel and ProductGroup yields two messages; Client, LeadSource,
        ''' FollowUpOn and Comment are not checked here, and when this runs is up to the base class.
        ''' </summary>
        Protected Overrides Sub Validate(errors As List(Of String))
            If InterestLevel Is Nothing Then errors.Add("Interest level is required")
            If ProductGroup Is Nothing Then errors.Add("Product group is required")
        End Sub

        ''' <summary>
        ''' Shadows the base FieldsClass; every reference member returns a new nested FieldsClass
        ''' named through GetNestedName, so Fields.ProductGroup's members refer to paths under
        ''' "ProductGroup".
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Roots this FieldsClass at a nested path when reached from a parent; the
            ''' parameterless constructor roots it at EntityInterestLevel.
            ''' </summary>
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Client As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("Client"))
                End Get
            End Property
            Public ReadOnly Property InterestLevel As InterestLevel.FieldsClass
                Get
                    Return New InterestLevel.FieldsClass(GetNestedName("InterestLevel"))
                End Get
            End Property
            Public ReadOnly Property ProductGroup As ProductGroup.FieldsClass
                Get
                    Return New ProductGroup.FieldsClass(GetNestedName("ProductGroup"))
                End Get
            End Property
            Public ReadOnly Property LeadSource As LeadSource.FieldsClass
                Get
                    Return New LeadSource.FieldsClass(GetNestedName("LeadSource"))
                End Get
            End Property
            ''' <summary>
            ''' Literal names that must match the properties, because criteria resolve members by
            ''' name.
            ''' </summary>
            Public ReadOnly FollowUpOn As OperandProperty = P("FollowUpOn")
            Public ReadOnly Comment As OperandProperty = P("Comment")
        End Class
        ''' <summary>
        ''' One shared instance rooted at EntityInterestLevel.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
