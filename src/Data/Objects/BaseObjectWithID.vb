Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering

Namespace Data.Objects

    ''' <summary>
    ''' A record with an auto-numbered integer key and who/when it was created and last changed.
    ''' </summary>
    <NonPersistent>
    Public MustInherit Class BaseObjectWithID
        Inherits BaseObject

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fID As Integer
        ''' <summary>
        ''' Key(True) makes XPO generate the value on the first save. Until then the field keeps the
        ''' Integer default of 0.
        ''' </summary>
        <Key(True)>
        Public Property ID As Integer
            Get
                Return fID
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(ID), fID, value)
            End Set
        End Property

        Private fCreatedBy As User
        Public Property CreatedBy As User
            Get
                Return fCreatedBy
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(CreatedBy), fCreatedBy, value)
            End Set
        End Property

        Private fCreatedOn As Date
        Public Property CreatedOn As Date
            Get
                Return fCreatedOn
            End Get
            Set(value As Date)
                SetPropertyValue(NameOf(CreatedOn), fCreatedOn, value)
            End Set
        End Property

        Private fLastModifiedBy As User
        Public Property LastModifiedBy As User
            Get
                Return fLastModifiedBy
            End Get
            Set(value As User)
                SetPropertyValue(NameOf(LastModifiedBy), fLastModifiedBy, value)
            End Set
        End Property

        Private fLastModifiedOn As Date
        Public Property LastModifiedOn As Date
            Get
                Return fLastModifiedOn
            End Get
            Set(value As Date)
                SetPropertyValue(NameOf(LastModifiedOn), fLastModifiedOn, value)
            End Set
        End Property

        ''' <summary>
        ''' Exposes the key through the base class's GetID contract.
        ''' </summary>
        Public Overrides ReadOnly Property GetID As Integer
            Get
                Return ID
            End Get
        End Property

        ''' <summary>
        ''' The call is null-conditional: when ISession is Nothing this yields Nothing, and the
        ''' stamps in OnSaving then record no user.
        ''' </summary>
        Protected ReadOnly Property CurrentUser As User
            Get
                Return ISession?.GetCurrentUser()
            End Get
        End Property

        Protected Overrides Sub OnSaving()
            MyBase.OnSaving()
            Dim u = CurrentUser
            ' Creation stamps are set only on the first save and only while still empty, so a
            ' value assigned beforehand, for example by an import, is kept. Date.MinValue is what
            ' an unset Date holds.
            If IsNew Then
                If CreatedOn = Date.MinValue Then CreatedOn = Date.Now
                If CreatedBy Is Nothing Then CreatedBy = u
            End If
            ' Modification stamps are overwritten on every save, including the first, so a new
            ' record has both sets filled. Times come from Date.Now, which is local time.
            LastModifiedOn = Date.Now
            LastModifiedBy = u
        End Sub

        Public Shadows Class FieldsClass
            Inherits BaseObject.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly ID As OperandProperty = P("ID")
            ''' <summary>
            ''' Returns User fields with a path through CreatedBy, so criteria can reach the
            ''' creating user's own properties.
            ''' </summary>
            Public ReadOnly Property CreatedBy As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("CreatedBy"))
                End Get
            End Property
            Public ReadOnly CreatedOn As OperandProperty = P("CreatedOn")
            Public ReadOnly Property LastModifiedBy As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("LastModifiedBy"))
                End Get
            End Property
            Public ReadOnly LastModifiedOn As OperandProperty = P("LastModifiedOn")
        End Class
        ''' <summary>
        ''' Shadows the base Fields so that BaseObjectWithID.Fields returns this richer FieldsClass.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
