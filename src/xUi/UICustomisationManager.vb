' Provides async access to UI customisation records and their shares, with every use of one lazily
' created shared session serialised behind sessionLock. Blocking database work runs inside
' Task.Run while that lock is held. Single records, collections by key and default customisations
' are read through the shared session. Per-key XPView lists of customisations and of shares are
' built on fresh sessions and kept in two caches, each with its own semaphore that is always taken
' before sessionLock. Objects created through Session are saved only when CommitChangesAsync is
' called.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports System.Linq
Imports System.Threading
Namespace xUi
Public Class UICustomisationManager

#Region ".Singleton"
    ''' <summary>
    ''' Backing field for Current, filled on first access and reused afterwards.
    ''' </summary>
    Private Shared fCurrent As UICustomisationManager
    Public Shared ReadOnly Property Current As UICustomisationManager
        Get
            If fCurrent Is Nothing Then fCurrent = New UICustomisationManager()
            Return fCurrent
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Shared session used by every record and collection lookup below. It is created on first use,
    ''' so all objects returned by those methods belong to this one session.
    ''' </summary>
    Private fSession As Data.BelnorexSession
    Public ReadOnly Property Session As Data.BelnorexSession
        Get
            If fSession Is Nothing Then fSession = DataModule.CreateSession
            Return fSession
        End Get
    End Property

    ''' <summary>
    ''' Customisation views keyed by customisation key. An entry stays until ClearViewCache removes
    ''' it, so later changes in the database are not seen before then.
    ''' </summary>
    Private fViewCache As Dictionary(Of String, XPView)
    Private ReadOnly Property ViewCache As Dictionary(Of String, XPView)
        Get
            If fViewCache Is Nothing Then fViewCache = New Dictionary(Of String, XPView)
            Return fViewCache
        End Get
    End Property

    ''' <summary>
    ''' Share views keyed by customisation key. ClearViewCache does not touch this cache.
    ''' </summary>
    Private fViewShareCache As Dictionary(Of String, XPView)
    Private ReadOnly Property ViewShareCache As Dictionary(Of String, XPView)
        Get
            If fViewShareCache Is Nothing Then fViewShareCache = New Dictionary(Of String, XPView)
            Return fViewShareCache
        End Get
    End Property

    ''' <summary>
    ''' Each semaphore has a count of one and works as an async mutex. SemaphoreSlim is not
    ''' reentrant, so code holding sessionLock must not call another method here that waits on it.
    ''' </summary>
    Private ReadOnly sessionLock As New SemaphoreSlim(1, 1)
    Private ReadOnly viewLock As New SemaphoreSlim(1, 1)
    Private ReadOnly viewShareLock As New SemaphoreSlim(1, 1)


    ''' <summary>
    ''' Waits on viewLock, so a removal cannot interleave with GetViewAsync building or storing the
    ''' same key. An absent key is a no-op. The next GetViewAsync for that key then queries the
    ''' database again.
    ''' </summary>
    Public Async Function ClearViewCache(Key As String) As Task
        Await viewLock.WaitAsync()
        Try
            If ViewCache.ContainsKey(Key) Then
                ViewCache.Remove(Key)
            End If
        Finally
            viewLock.Release()
        End Try
    End Function

    Public Async Function CommitChangesAsync() As Task
        ' This takes sessionLock, so a commit waits for any other use of the shared Session in
        ' progress.
        Await sessionLock.WaitAsync()
        Try
            Session.CommitChanges()
        Finally
            sessionLock.Release()
        End Try
    End Function

#Region ".UICustomisation"
    ''' <summary>
    ''' Creates the record in the shared session, owned by the current user. It runs on the caller's
    ''' thread and is not written to the database until CommitChangesAsync.
    ''' </summary>
    Public Async Function CreateAsync(Key As String, Data As String) As Task(Of UICustomisation)
        Dim r As UICustomisation
        Await sessionLock.WaitAsync()
        Try
            r = New UICustomisation(Session) With {.Owner = Session.GetCurrentUser, .Key = Key, .Data = Data}
        Finally
            sessionLock.Release()
        End Try
        Return r
    End Function

    Public Async Function GetAsync(ID As Integer) As Task(Of UICustomisation)
        Dim r As UICustomisation
        Await sessionLock.WaitAsync()
        Try
            ' The lookup runs on a worker thread, and sessionLock stays held until it finishes.
            r = Await Task.Run(Function()
                                   Dim re = Session.GetObjectByKey(Of UICustomisation)(ID)
                                   ' Reading Data makes any loading of that property happen now,
                                   ' on the worker under the lock, rather than later when the
                                   ' caller reads it.
                                   Dim tmp = re.Data
                                   Return re
                               End Function)
        Finally
            sessionLock.Release()
        End Try
        Return r
    End Function

#End Region

    Public Async Function GetCollectionAsync(Key As String) As Task(Of XPCollection(Of UICustomisation))
        Dim r As XPCollection(Of UICustomisation)
        Await sessionLock.WaitAsync()
        Try
            r = Await Task.Run(Function()
                                   Dim co = Session.GetCollection(Of UICustomisation)(UICustomisation.Fields.Key = Key)
                                   ' Reading Count makes the lazily loading XPCollection fetch its
                                   ' objects inside the locked worker task.
                                   Dim c = co.Count
                                   Return co
                               End Function)
        Finally
            sessionLock.Release()
        End Try
        Return r
    End Function

#Region ".UICustomisationDefault"

    ''' <summary>
    ''' Resolves a default in two steps. The current user's own default for the key wins. Failing
    ''' that, the first customisation with this key flagged StartupDefault is used, and Nothing is
    ''' returned when there is neither. For example, with no user default for "Grid1" and two
    ''' "Grid1" records flagged StartupDefault, r2 holds both and its first object is returned.
    ''' </summary>
    Public Async Function GetDefaultAnyAsync(Key As String) As Task(Of UICustomisation)
        Dim r As UICustomisation
        Await sessionLock.WaitAsync()
        Try
            r = Await Task.Run(Function()
                                   Dim user = Session.GetCurrentUser
                                   ' The null-conditional operators guard against a default entry
                                   ' with no linked customisation and against no matching entry,
                                   ' giving Nothing instead of an exception.
                                   Dim d = user.UICustomisationDefaults.Where(Function(i) i.UICustomisation?.Key = Key).FirstOrDefault?.UICustomisation
                                   If Not d Is Nothing Then Return d
                                   Dim r2 = Session.GetCollection(Of UICustomisation)(UICustomisation.Fields.Key = Key And
                                                                                      UICustomisation.Fields.StartupDefault = True, False,
                                                                                      New SortProperty(UICustomisation.Fields.StartupDefault, DevExpress.Xpo.DB.SortingDirection.Descending))
                                   If r2.Count > 0 Then
                                       Return r2.Object(0)
                                   Else
                                       Return Nothing
                                   End If
                               End Function)
        Finally
            sessionLock.Release()
        End Try
        Return r
    End Function

    Public Async Function GetDefaultGlobalAsync(Key As String) As Task(Of UICustomisation)
        Dim r As UICustomisation
        Await sessionLock.WaitAsync()
        Try
            ' FindObject returns Nothing when no record has this key with GlobalDefault set.
            r = Await Task.Run(Function() Session.FindObject(Of UICustomisation)(UICustomisation.Fields.Key = Key And UICustomisation.Fields.GlobalDefault = True))

        Finally
            sessionLock.Release()
        End Try
        Return r
    End Function

    ''' <summary>
    ''' Gives only the current user's chosen default for the key, with no fallback to startup or
    ''' global defaults.
    ''' </summary>
    Public Async Function GetDefaultUserAsync(Key As String) As Task(Of UICustomisation)
        Dim r As UICustomisation
        Await sessionLock.WaitAsync()
        Try
            r = Await Task.Run(Function()
                                   Dim user = Session.GetCurrentUser()
                                   Return user.UICustomisationDefaults.Where(Function(i) i.UICustomisation?.Key = Key).FirstOrDefault?.UICustomisation
                               End Function)
        Finally
            sessionLock.Release()
        End Try
        Return r
    End Function

#End Region


    ''' <summary>
    ''' Lock order is viewLock, then sessionLock, as in GetViewSharesAsync, while other methods take
    ''' only sessionLock. No path waits for a cache lock while holding sessionLock, so the locks
    ''' cannot wait on each other in a cycle.
    ''' </summary>
    Public Async Function GetViewAsync(Key As String) As Task(Of XPView)
        Await viewLock.WaitAsync()
        Try
            If Not ViewCache.ContainsKey(Key) Then
                Await sessionLock.WaitAsync()
                Try
                    Dim v = Await Task.Run(Function()
                                               ' The view is built on a separate new session rather
                                               ' than Session. Its rows are then not held in the
                                               ' shared session's objects.
                                               Dim s = DataModule.CreateSession
                                               Dim r = s.GetView(Of UICustomisation)(UICustomisation.Fields.Key = Key)
                                               ' Only the listed properties become view columns,
                                               ' including the owner and last-modifier fields taken
                                               ' through their references.
                                               r.AddProperty(UICustomisation.Fields.ID)
                                               r.AddProperty(UICustomisation.Fields.Title)
                                               r.AddProperty(UICustomisation.Fields.Key)
                                               r.AddProperty(UICustomisation.Fields.StartupDefault)
                                               r.AddProperty(UICustomisation.Fields.GlobalDefault)
                                               r.AddProperty(UICustomisation.Fields.Owner.ID)
                                               r.AddProperty(UICustomisation.Fields.Owner.DisplayName)
                                               r.AddProperty(UICustomisation.Fields.Owner.Fullname)
                                               r.AddProperty(UICustomisation.Fields.CreatedOn)
                                               r.AddProperty(UICustomisation.Fields.LastModifiedBy.ID)
                                               r.AddProperty(UICustomisation.Fields.LastModifiedBy.DisplayName)
                                               r.AddProperty(UICustomisation.Fields.LastModifiedOn)
                                               r.Sorting.Add(New SortProperty(UICustomisation.Fields.Title, DevExpress.Xpo.DB.SortingDirection.Ascending))
                                               ' Reading Count forces the view to fetch its rows
                                               ' now, on the worker thread.
                                               Dim c = r.Count
                                               Return r
                                           End Function)
                    ' Stores the built view so that later calls with this key return the same
                    ' instance without a query.
                    If Not ViewCache.ContainsKey(Key) Then ViewCache.Add(Key, Nothing)
                    ViewCache(Key) = v
                Finally
                    sessionLock.Release()
                End Try
            End If
            ' Every caller asking for this key receives the same cached XPView instance.
            Return ViewCache(Key)
        Finally
            viewLock.Release()
        End Try

    End Function
    ''' <summary>
    ''' Follows the pattern of GetViewAsync for shares, filtered and sorted by the key of each
    ''' share's customisation. It has its own cache lock but still takes sessionLock, so building a
    ''' share view and building a customisation view never overlap.
    ''' </summary>
    Public Async Function GetViewSharesAsync(key As String) As Task(Of XPView)
        Await viewShareLock.WaitAsync()
        Try
            If Not ViewShareCache.ContainsKey(key) Then
                Await sessionLock.WaitAsync()
                Try
                    Dim v = Await Task.Run(Function()
                                               Dim s = DataModule.CreateSession
                                               Dim r = s.GetView(Of UICustomisationShare)(UICustomisationShare.Fields.UICustomisation.Key = key)
                                               r.AddProperty(UICustomisationShare.Fields.ID)
                                               r.AddProperty(UICustomisationShare.Fields.CanWrite)
                                               r.AddProperty(UICustomisationShare.Fields.UICustomisation.ID)
                                               r.AddProperty(UICustomisationShare.Fields.UICustomisation.Key)
                                               r.AddProperty(UICustomisationShare.Fields.User.ID)
                                               r.AddProperty(UICustomisationShare.Fields.Dealer.ID)
                                               r.AddProperty(UICustomisationShare.Fields.DealerGroup.ID)
                                               r.AddProperty(UICustomisationShare.Fields.CreatedOn)
                                               r.AddProperty(UICustomisationShare.Fields.LastModifiedBy.ID)
                                               r.AddProperty(UICustomisationShare.Fields.LastModifiedBy.DisplayName)
                                               r.AddProperty(UICustomisationShare.Fields.LastModifiedOn)
                                               r.Sorting.Add(New SortProperty(UICustomisationShare.Fields.UICustomisation.Key, DevExpress.Xpo.DB.SortingDirection.Ascending))
                                               ' Reading Count forces the share view to load before
                                               ' it is cached and returned.
                                               Dim c = r.Count
                                               Return r
                                           End Function)
                    If Not ViewShareCache.ContainsKey(key) Then ViewShareCache.Add(key, Nothing)
                    ViewShareCache(key) = v
                Finally
                    sessionLock.Release()
                End Try
            End If
            Return ViewShareCache(key)
        Finally
            viewShareLock.Release()
        End Try
    End Function

End Class
End Namespace
