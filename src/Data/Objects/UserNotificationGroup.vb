Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A named list of users notes can be sent to at once.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class UserNotificationGroup
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Binds the group to its owning session.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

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
        ''' The group's owner is kept apart from Users; nothing here adds the owner to the member
        ''' list.
        ''' </summary>
        Private fOwner As User
        Public Property Owner As User
            Get
                Return fOwner
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(Owner), fOwner, value)
            End Set
        End Property

        ''' <summary>
        ''' The association name must match the one declared on the User side for XPO to pair the
        ''' two ends; GetCollection returns the live collection for that pair.
        ''' </summary>
        <Association("UserNotificationGroups-Users")>
        Public ReadOnly Property Users As XPCollection(Of User)
            Get
                Return GetCollection(Of User)(NameOf(Users))
            End Get
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Title is also the default and sort property, as the class attributes declare.
            ''' </summary>
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly Property Owner As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("Owner"))
                End Get
            End Property
            ''' <summary>
            ''' A collection operand, meant for aggregate criteria such as counting or testing
            ''' members rather than a direct comparison.
            ''' </summary>
            Public ReadOnly Users As OperandProperty = P("Users")
        End Class
        ''' <summary>
        ''' The shared root of criteria for this class.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
