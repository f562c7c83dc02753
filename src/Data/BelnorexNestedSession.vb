Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data.Objects

Namespace Data

    ''' <summary>A unit of work nested in another session; its commit goes to the parent.</summary>
    Public Class BelnorexNestedSession
        Inherits NestedUnitOfWork
        Implements IBelnorexSession, ISessionActivity

        ''' <summary>
        ''' The nested session keeps the user id it is given; the parent session passed in receives
        ''' its committed changes.
        ''' </summary>
        Public Sub New(parent As Session, userId As Integer)
            MyBase.New(parent)
            fUserId = userId
        End Sub

        ''' <summary>
        ''' Set once at construction. GetCurrentUser, GetUserInfo and the nested sessions begun from
        ''' this one all use it.
        ''' </summary>
        Private fUserId As Integer
        ''' <summary>
        ''' Starts at the session's creation time and moves to the current time each time
        ''' NotifyModified runs.
        ''' </summary>
        Private fLastModifiedOn As Date = Date.Now
        Public Event LastModifiedOnUpdate As EventHandler Implements IBelnorexSession.LastModifiedOnUpdate

        Public ReadOnly Property This As UnitOfWork Implements IBelnorexSession.This
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The signed-in user this session works for.</summary>
        Public ReadOnly Property UserId As Integer Implements IBelnorexSession.UserId
            Get
                Return fUserId
            End Get
        End Property

        Public ReadOnly Property LastModifiedOn As Date Implements IBelnorexSession.LastModifiedOn
            Get
                Return fLastModifiedOn
            End Get
        End Property

        ''' <summary>
        ''' Reached through ISessionActivity. It stamps the current time and raises
        ''' LastModifiedOnUpdate, so listeners learn when the session last changed.
        ''' </summary>
        Private Sub NotifyModified() Implements ISessionActivity.NotifyModified
            fLastModifiedOn = Date.Now
            RaiseEvent LastModifiedOnUpdate(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' This and the private members below only forward to the NestedUnitOfWork members of the
        ''' same name, so code holding an IBelnorexSession gets the base behaviour.
        ''' </summary>
        Private ReadOnly Property IInTransaction As Boolean Implements IBelnorexSession.InTransaction
            Get
                Return InTransaction
            End Get
        End Property

        Private Sub ICommitChanges() Implements IBelnorexSession.CommitChanges
            CommitChanges()
        End Sub

        Private Function IGetObjectByKey(Of T)(key As Object) As T Implements IBelnorexSession.GetObjectByKey
            Return GetObjectByKey(Of T)(key)
        End Function

        Private Function IFindObject(Of T)(criteria As CriteriaOperator) As T Implements IBelnorexSession.FindObject
            Return FindObject(Of T)(criteria)
        End Function

        Private Function IGetObjectByKey(type As Type, key As Object) As Object Implements IBelnorexSession.GetObjectByKey
            Return GetObjectByKey(type, key)
        End Function

        Private Function IFindObject(type As Type, criteria As CriteriaOperator) As Object Implements IBelnorexSession.FindObject
            Return FindObject(type, criteria)
        End Function

        ''' <summary>
        ''' includeInactive defaults to True here, while the count, collection and view methods
        ''' default to False. The criteria go through SessionCore.WithActive with that flag before
        ''' the base Evaluate runs.
        ''' </summary>
        Public Overloads Function Evaluate(Of T)(expression As CriteriaOperator, criteria As CriteriaOperator, Optional includeInactive As Boolean = True, Optional inTransaction As Boolean = False) As Object Implements IBelnorexSession.Evaluate
            Return Evaluate(GetType(T), expression, SessionCore.WithActive(GetType(T), criteria, includeInactive))
        End Function

        ''' <summary>
        ''' The count comes from SessionCore.Count, given this session, the type, the criteria and
        ''' the inactive flag.
        ''' </summary>
        Public Overloads Function GetObjectCount(Of T)(criteria As CriteriaOperator, Optional includeInactive As Boolean = False, Optional inTransaction As Boolean = False) As Integer Implements IBelnorexSession.GetObjectCount
            Return SessionCore.Count(Me, GetType(T), criteria, includeInactive)
        End Function

        Public Overloads Function GetObjectCount(type As Type, criteria As CriteriaOperator, Optional includeInactive As Boolean = False, Optional inTransaction As Boolean = False) As Integer Implements IBelnorexSession.GetObjectCount
            Return SessionCore.Count(Me, type, criteria, includeInactive)
        End Function

        ''' <summary>
        ''' sorting may be Nothing; it goes to SessionCore.GetCollection as given, together with
        ''' this session.
        ''' </summary>
        Public Function GetCollection(Of T)(criteria As CriteriaOperator, Optional includeInactive As Boolean = False, Optional sorting As SortProperty() = Nothing, Optional inTransaction As Boolean = False, Optional loadNow As Boolean = False) As XPCollection(Of T) Implements IBelnorexSession.GetCollection
            Return SessionCore.GetCollection(Of T)(Me, criteria, includeInactive, sorting)
        End Function

        Public Function GetView(Of T)(Optional criteria As CriteriaOperator = Nothing, Optional includeInactive As Boolean = False, Optional inTransaction As Boolean = False, Optional loadNow As Boolean = False) As XPView Implements IBelnorexSession.GetView
            Return SessionCore.GetView(Me, GetType(T), criteria, includeInactive)
        End Function

        ''' <summary>
        ''' The Type overload lets callers choose the record type at run time, as the generic
        ''' overload does with GetType(T).
        ''' </summary>
        Public Function GetView(type As Type, criteria As CriteriaOperator, Optional includeInactive As Boolean = False, Optional inTransaction As Boolean = False, Optional loadNow As Boolean = False) As XPView Implements IBelnorexSession.GetView
            Return SessionCore.GetView(Me, type, criteria, includeInactive)
        End Function

        Public Function GetDefault(Of T)() As T Implements IBelnorexSession.GetDefault
            Return SessionCore.GetDefault(Of T)(Me)
        End Function

        Private Function IQuery(Of T)() As IQueryable(Of T) Implements IBelnorexSession.Query
            Return Query(Of T)()
        End Function

        Public Function GetCurrentUser() As User Implements IBelnorexSession.GetCurrentUser
            ' A user id of 0 or below means there is no signed-in user, so Nothing is returned
            ' without any look-up.
            Return If(fUserId > 0, GetObjectByKey(Of User)(fUserId), Nothing)
        End Function

        Public Function GetSetting() As Setting Implements IBelnorexSession.GetSetting
            ' The setting comes from Setting.GetInstance, read through this nested session.
            Return Setting.GetInstance(Me)
        End Function

        Public Function GetUserInfo(refresh As Boolean) As UserSessionInfo Implements IBelnorexSession.GetUserInfo
            Return UserSessionInfo.Get(Me, fUserId, refresh)
        End Function

        ''' <summary>
        ''' The child gets this session as its parent and the same user id, so the user carries
        ''' through nesting at every depth.
        ''' </summary>
        Public Function BeginNestedSession() As BelnorexNestedSession Implements IBelnorexSession.BeginNestedSession
            Return New BelnorexNestedSession(Me, fUserId)
        End Function

        ''' <summary>A nested unit of work begun on this session is one of the program's own, for the same user.</summary>
        Public Overrides Function BeginNestedUnitOfWork() As NestedUnitOfWork
            ' Overriding the base means that beginning a nested unit of work on this session
            ' always yields a BelnorexNestedSession for the same user.
            Return BeginNestedSession()
        End Function

        Public Function CreateSession() As BelnorexSession Implements IBelnorexSession.CreateSession
            ' Unlike BeginNestedSession, this is not a child of this session and passes no user
            ' id; the new session comes from DataModule.CreateSession.
            Return DataModule.CreateSession()
        End Function

        Public Sub Audit(auditEvent As String, comment As String) Implements IBelnorexSession.Audit
            ' Only the event and the comment reach SessionCore.Audit; this session is not passed
            ' along.
            SessionCore.Audit(auditEvent, comment)
        End Sub
    End Class
End Namespace
