Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A note about a client's site.</summary>
    Public Class EntitySiteNote
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' XPO pairs this reference with the collection end that uses the same association name,
        ''' "Entity-SiteNotes". Setting Client therefore also moves the note into the matching
        ''' collection of that client.
        ''' </summary>
        Private fClient As Entity
        <Association("Entity-SiteNotes")>
        Public Property Client As Entity
            Get
                Return fClient
            End Get
            Set(value As Entity)
                ' SetPropertyValue is used instead of assigning fClient directly so that change
                ' notification and OnChanged still run for the property.
                SetPropertyValue(NameOf(Client), fClient, value)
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
        ''' Shadows hides the base FieldsClass, so criteria built from EntitySiteNote.Fields can
        ''' name Client and Comment as well as the base members.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Client As Entity.FieldsClass
                Get
                    ' A new Entity.FieldsClass is built on every access, using the name
                    ' GetNestedName returns for Client.
                    Return New Entity.FieldsClass(GetNestedName("Client"))
                End Get
            End Property
            Public ReadOnly Comment As OperandProperty = P("Comment")
        End Class
        ''' <summary>
        ''' This shared instance is made with no property name, so its operands refer to
        ''' EntitySiteNote's own properties at the top level.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
