Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A saved layout of a screen (by Key), owned by a user and possibly shared.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class UICustomisation
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        ''' <summary>
        ''' Names the screen the layout belongs to; nothing here makes Key unique, so one screen can
        ''' have many layouts from many owners.
        ''' </summary>
        Private fKey As String
        Public Property Key As String
            Get
                Return fKey
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Key), fKey, value)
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

        ''' <summary>
        ''' Size Unlimited makes XPO map Data to an unbounded text column instead of its default
        ''' length, so long layout text is not cut off; this class stores the text without reading
        ''' it.
        ''' </summary>
        Private fData As String
        <Size(SizeAttribute.Unlimited)>
        Public Property Data As String
            Get
                Return fData
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Data), fData, value)
            End Set
        End Property

        ''' <summary>
        ''' Set to CurrentUser when a new layout is created; CanWrite grants the owner write access
        ''' without looking at shares.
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

        Private fGlobalDefault As Boolean
        Public Property GlobalDefault As Boolean
            Get
                Return fGlobalDefault
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(GlobalDefault), fGlobalDefault, value)
            End Set
        End Property

        Private fStartupDefault As Boolean
        Public Property StartupDefault As Boolean
            Get
                Return fStartupDefault
            End Get
            Set(value As Boolean)
                SetPropertyValue(NameOf(StartupDefault), fStartupDefault, value)
            End Set
        End Property

        ''' <summary>
        ''' Aggregated makes the shares part of this layout, so XPO deletes them when the layout is
        ''' deleted; the association name must match the one on
        ''' UICustomisationShare.UICustomisation.
        ''' </summary>
        <Aggregated>
        <Association("UICustomisation-SharedWith")>
        Public ReadOnly Property SharedWith As XPCollection(Of UICustomisationShare)
            Get
                Return GetCollection(Of UICustomisationShare)(NameOf(SharedWith))
            End Get
        End Property

        ''' <summary>
        ''' Also aggregated: deleting the layout deletes the user defaults that point to it; paired
        ''' by name with UICustomisationDefault.UICustomisation.
        ''' </summary>
        <Aggregated>
        <Association("UICustomisation-UserDefaults")>
        Public ReadOnly Property UserDefaults As XPCollection(Of UICustomisationDefault)
            Get
                Return GetCollection(Of UICustomisationDefault)(NameOf(UserDefaults))
            End Get
        End Property

        ''' <summary>
        ''' Runs only for layouts created in code, so loading a stored layout never reassigns its
        ''' owner.
        ''' </summary>
        Public Overrides Sub AfterConstruction()
            MyBase.AfterConstruction()
            Owner = CurrentUser
        End Sub

        ''' <summary>
        ''' True for the owner, super users and holders of a write share (for the user, the user's
        ''' dealer or one of the user's dealer groups).
        ''' </summary>
        Public Function CanWrite(userId As Integer) As Boolean
            ' Checked first because it needs only the loaded Owner; a layout with no owner goes
            ' straight on to the other checks.
            If Owner IsNot Nothing AndAlso Owner.ID = userId Then Return True
            ' The session info supplies the super-user flag, dealer ID and dealer group IDs that
            ' the share tests below compare against.
            Dim info = UserSessionInfo.Get(Session, userId, False)
            If info.IsSuperUser Then Return True
            ' Any loads SharedWith and stops at the first match; a share must allow writing and
            ' match by user, dealer or group. Example: a writable share naming dealer 5 passes for
            ' any user whose DealerId is 5, while a read-only share naming the user directly does
            ' not.
            Return SharedWith.Any(Function(v) v.CanWrite AndAlso ((v.User IsNot Nothing AndAlso v.User.ID = userId) OrElse
                                                                 (v.Dealer IsNot Nothing AndAlso v.Dealer.ID = info.DealerId) OrElse
                                                                 (v.DealerGroup IsNot Nothing AndAlso info.DealerGroupIds.Contains(v.DealerGroup.ID))))
        End Function

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Key As OperandProperty = P("Key")
            Public ReadOnly Title As OperandProperty = P("Title")
            Public ReadOnly Data As OperandProperty = P("Data")
            Public ReadOnly Property Owner As User.FieldsClass
                Get
                    Return New User.FieldsClass(GetNestedName("Owner"))
                End Get
            End Property
            Public ReadOnly GlobalDefault As OperandProperty = P("GlobalDefault")
            Public ReadOnly StartupDefault As OperandProperty = P("StartupDefault")
            ''' <summary>
            ''' Collections appear as plain operands, for aggregate criteria over the shares and
            ''' user defaults rather than nested member paths.
            ''' </summary>
            Public ReadOnly SharedWith As OperandProperty = P("SharedWith")
            Public ReadOnly UserDefaults As OperandProperty = P("UserDefaults")
        End Class
        ''' <summary>
        ''' Shared root for criteria on layouts.
        ''' </summary>
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
