Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A set of custom field values to start records of a kind with.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class ItemValueTemplate
        Inherits BaseObjectWithID

        ''' <summary>
        ''' The session is passed to the base, and the object is bound to that session.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Title is named as a string in both the DefaultProperty and the SortField attributes on
        ''' the class.
        ''' </summary>
        Private fTitle As String
        Public Property Title As String
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
            End Set
        End Property

        ''' <summary>
        ''' LinkType uses the same enum as ItemValue.LinkType. Nothing here checks that the
        ''' template's values share this kind.
        ''' </summary>
        Private fLinkType As ItemValue.ItemValueLinkTypeEnum
        Public Property LinkType As ItemValue.ItemValueLinkTypeEnum
            Get
                Return fLinkType
            End Get
            Set(value As ItemValue.ItemValueLinkTypeEnum)
                SetPropertyValue(NameOf(LinkType), fLinkType, value)
            End Set
        End Property

        ''' <summary>
        ''' This collection is the other end of ItemValue.Template. The association name matches
        ''' while the member is called Tasks, so code and criteria reach the template's values
        ''' through "Tasks".
        ''' </summary>
        <Association("ItemValueTemplate-Values")>
        Public ReadOnly Property Tasks As BelnorexAssociationCollection(Of ItemValue)
            Get
                ' The collection comes from GetAssociation under the name Tasks, which must match
                ' the property name.
                Return GetAssociation(Of ItemValue)(NameOf(Tasks))
            End Get
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly LinkType As OperandProperty = P("LinkType")
            ''' <summary>
            ''' Tasks is exposed as an operand so criteria can test the template's collection of
            ''' values.
            ''' </summary>
            Public ReadOnly Tasks As OperandProperty = P("Tasks")
        End Class
        ''' <summary>
        ''' Shadows hides the base Fields, so ItemValueTemplate.Fields exposes these members.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
