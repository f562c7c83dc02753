Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data.Objects

Namespace Data

    ''' <summary>
    ''' What the program asks of a data session: record look-ups that leave out inactive records
    ''' unless asked, the signed-in user, settings and audit.
    ''' </summary>
    Public Interface IBelnorexSession
        Inherits IDisposable

        ''' <summary>
        ''' The underlying XPO unit of work, for callers that must work with XPO directly.
        ''' </summary>
        ReadOnly Property This As UnitOfWork
        ReadOnly Property UserId As Integer
        ReadOnly Property InTransaction As Boolean
        ReadOnly Property LastModifiedOn As Date
        Event LastModifiedOnUpdate As EventHandler

        Sub CommitChanges()
        ''' <summary>
        ''' Generic and Type-based overloads of the same look-ups, the latter for callers that know
        ''' the record type only at run time.
        ''' </summary>
        Function GetObjectByKey(Of T)(key As Object) As T
        Function FindObject(Of T)(criteria As CriteriaOperator) As T
        Function GetObjectByKey(type As Type, key As Object) As Object
        Function FindObject(type As Type, criteria As CriteriaOperator) As Object
        ''' <summary>
        ''' Unlike the count, collection and view look-ups, Evaluate includes inactive records
        ''' unless told otherwise (includeInactive defaults to True). Across all of them
        ''' inTransaction defaults to False.
        ''' </summary>
        Function Evaluate(Of T)(expression As CriteriaOperator, criteria As CriteriaOperator, Optional includeInactive As Boolean = True, Optional inTransaction As Boolean = False) As Object
        Function GetObjectCount(Of T)(criteria As CriteriaOperator, Optional includeInactive As Boolean = False, Optional inTransaction As Boolean = False) As Integer
        Function GetObjectCount(type As Type, criteria As CriteriaOperator, Optional includeInactive As Boolean = False, Optional inTransaction As Boolean = False) As Integer
        ''' <summary>
        ''' loadNow defaults to False here and on GetView, so collections and views are not loaded
        ''' by this call unless asked.
        ''' </summary>
        Function GetCollection(Of T)(criteria As CriteriaOperator, Optional includeInactive As Boolean = False, Optional sorting As SortProperty() = Nothing, Optional inTransaction As Boolean = False, Optional loadNow As Boolean = False) As XPCollection(Of T)
        Function GetView(Of T)(Optional criteria As CriteriaOperator = Nothing, Optional includeInactive As Boolean = False, Optional inTransaction As Boolean = False, Optional loadNow As Boolean = False) As XPView
        Function GetView(type As Type, criteria As CriteriaOperator, Optional includeInactive As Boolean = False, Optional inTransaction As Boolean = False, Optional loadNow As Boolean = False) As XPView
        Function GetDefault(Of T)() As T
        Function Query(Of T)() As IQueryable(Of T)
        Function GetCurrentUser() As User
        Function GetSetting() As Setting
        Function GetUserInfo(refresh As Boolean) As UserSessionInfo
        ''' <summary>
        ''' BeginNestedSession returns a BelnorexNestedSession, while CreateSession returns a
        ''' separate BelnorexSession.
        ''' </summary>
        Function BeginNestedSession() As BelnorexNestedSession
        Function CreateSession() As BelnorexSession
        ''' <summary>
        ''' Takes an event name and a free-text comment. Whether anything is written, and where, is
        ''' up to the implementation.
        ''' </summary>
        Sub Audit(auditEvent As String, comment As String)
    End Interface

    ''' <summary>Lets records tell their session that something changed.</summary>
    Friend Interface ISessionActivity
        ''' <summary>
        ''' Friend, so only code in this assembly can tell a session its records changed.
        ''' </summary>
        Sub NotifyModified()
    End Interface
End Namespace
