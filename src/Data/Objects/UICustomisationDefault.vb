Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A user's chosen layout for a screen.</summary>
    Public Class UICustomisationDefault
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Pairs by association name with User.UICustomisationDefaults, which is aggregated, so
        ''' deleting the user deletes this record.
        ''' </summary>
        Private fUser As User
        <Association("User-UICustomisationDefaults")>
        Public Property User As User
            Get
                Return fUser
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(User), fUser, value)
            End Set
        End Property

        ''' <summary>
        ''' Pairs with UICustomisation.UserDefaults, also aggregated, so the record is deleted with
        ''' either the user or the layout; nothing here stops one user holding several defaults for
        ''' the same screen Key.
        ''' </summary>
        Private fUICustomisation As UICustomisation
        <Association("UICustomisation-UserDefaults")>
        Public Property UICustomisation As UICustomisation
            Get
                Return fUICustomisation
            End Get
            Set(value As UICustomisation)
                SetPropertyValue(NameOf(UICustomisation), fUICustomisation, value)
            End Set
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            ''' <summary>
            ''' Nested operands built per access let criteria filter defaults by user or layout
            ''' properties, for example a layout's Key.
            ''' </summary>
            Public ReadOnly Property User As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("User"))
                End Get
            End Property
            Public ReadOnly Property UICustomisation As UICustomisation.FieldsClass
                Get
                    Return New UICustomisation.FieldsClass(GetNestedName("UICustomisation"))
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Shared root for criteria on user defaults.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
