Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A group of products clients show interest in.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    <ActiveFlagField("Inactive")>
    Public Class ProductGroup
        Inherits BaseObjectWithID
        Implements xUi.ITreeListItem

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Title also implements the tree interface's Title, so tree pickers show the same text as
        ''' other views.
        ''' </summary>
        Private fTitle As String
        Public Property Title As String Implements xUi.ITreeListItem.Title
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
            End Set
        End Property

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
        ''' Parent and Details share "ProductGroup-Details", which makes a one-to-many
        ''' self-relation. Setting Parent lists this group in the parent's Details.
        ''' </summary>
        Private fParent As ProductGroup
        <Association("ProductGroup-Details")>
        Public Property Parent As ProductGroup
            Get
                Return fParent
            End Get
            Set(value As ProductGroup)
                SetPropertyValue(NameOf(Parent), fParent, value)
            End Set
        End Property

        <Association("ProductGroup-Details")>
        Public ReadOnly Property Details As XPCollection(Of ProductGroup)
            Get
                Return GetCollection(Of ProductGroup)(NameOf(Details))
            End Get
        End Property

        ''' <summary>The tree pickers place each record under its parent (0: at the top).</summary>
        <NonPersistent>
        Public Property ParentID As Integer Implements xUi.ITreeListItem.ParentID
            Get
                ' A group with no parent reports 0, which tree pickers treat as the top level.
                Return If(Parent?.ID, 0)
            End Get
            Set(value As Integer)
                ' The reverse of the getter. A value of 0 clears the parent; any other value loads
                ' that group by key from the same session. For example, 7 makes group 7 the
                ' parent, and a key with no matching group gives Nothing, which moves the group to
                ' the top.
                Parent = If(value = 0, Nothing, Session.GetObjectByKey(Of ProductGroup)(value))
            End Set
        End Property

        ''' <summary>
        ''' A private implementation maps the interface's ID onto the persistent key without adding
        ''' a second public ID member. Its setter writes the key itself.
        ''' </summary>
        Private Property TreeID As Integer Implements xUi.ITreeListItem.ID
            Get
                Return ID
            End Get
            Set(value As Integer)
                ID = value
            End Set
        End Property

        ''' <summary>
        ''' Only Title and Inactive have criteria helpers here. Inactive is also the flag named by
        ''' ActiveFlagField on the class.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly Inactive As OperandProperty = P("Inactive")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
