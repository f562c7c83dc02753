Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A project run for a client.</summary>
    Public Class Project
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Free text with no check in this class. It is not marked as a default or sort field.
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
        ''' An Entity reference with no association, so Entity gets no collection of projects.
        ''' Nothing here checks what kind of entity is assigned.
        ''' </summary>
        Private fClient As Entity
        Public Property Client As Entity
            Get
                Return fClient
            End Get
            Set(value As Entity)
                SetPropertyValue(NameOf(Client), fClient, value)
            End Set
        End Property

        ''' <summary>
        ''' Criteria helpers. Client returns the Entity fields nested under "Client", so filters on
        ''' projects can reach the client's own fields.
        ''' </summary>
        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly Property Client As Entity.FieldsClass
                Get
                    Return New Entity.FieldsClass(GetNestedName("Client"))
                End Get
            End Property
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
