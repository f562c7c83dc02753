' Caches loaded XPO views in a dictionary keyed by type name, inactive flag, property list and
' criteria text, and expires entries after 15 minutes. GetAsync resolves properties and sort
' fields from BaseObjectBindingInfo and runs the load on the thread pool. Get takes a per-key
' semaphore from GetLock and checks the cache; on a miss it builds and fills a view in a new
' session and stores it. SyncLock Me guards the dictionary, while the semaphores stop two loads of
' the same key from running at once, so a waiting caller then finds the first caller's entry.
Imports System.Threading
Imports System.Threading.Tasks

Imports Belnorex.Data
Imports Belnorex.Data.Objects

Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo

Namespace xUtils
Public Class ViewCacheCollection
    Inherits Dictionary(Of String, ViewCacheCollection.ViewCacheItem)

    ''' <summary>
    ''' Holds one SemaphoreSlim(1, 1) per cache key, created on demand and kept for later calls.
    ''' </summary>
    Private TypeLocks As New Dictionary(Of String, SemaphoreSlim)

    Public Function GetAsync(Of T As BaseObject)(Optional Criteria As CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False, Optional BypassCache As Boolean = False) As Task(Of XPView)
        Dim mapping = BaseObjectBindingInfo.Get(Of T)
        Return GetAsync(GetType(T), mapping.Properties.ToArray, mapping.SortFields.ToArray, Criteria, ShowInactive, BypassCache)
    End Function

    Public Function GetAsync(DataType As Type, Optional Criteria As CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False, Optional BypassCache As Boolean = False) As Task(Of XPView)
        Dim mapping = BaseObjectBindingInfo.Get(DataType)
        Return GetAsync(DataType, mapping.Properties.ToArray, mapping.SortFields.ToArray, Criteria, ShowInactive, BypassCache)
    End Function

    Public Function GetAsync(DataType As Type, Properties As String(), Optional SortProperties As SortProperty() = Nothing, Optional Criteria As CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False, Optional BypassCache As Boolean = False) As Task(Of XPView)

        ' Get waits on a semaphore and on the data load, so it runs on a pool thread rather than
        ' the caller's.
        Return Task.Run(Function() As XPView
                            Return [Get](DataType, Properties, SortProperties, Criteria, ShowInactive, BypassCache)
                        End Function)
    End Function

    Public Sub ReloadViews()
        SyncLock Me
            For Each Key In Keys.ToList()
                ' ViewCacheItem is a Structure, so Me(Key) yields a copy and the changed copy must
                ' be written back. Backdating Created by two days makes the next FindCacheView see
                ' far more than 15 minutes and drop the entry.
                Dim CacheItem = Me(Key)
                CacheItem.Created = Now.AddDays(-2)
                Me(Key) = CacheItem
            Next
        End SyncLock
    End Sub

    Private Function FindCacheView(Key As String) As XPView
        SyncLock Me
            If ContainsKey(Key) Then
                Dim Item = Me(Key)
                ' Example: an entry created at 10:00 is still returned at 10:15 and removed on a
                ' lookup at 10:16; removal makes the caller load again.
                If Now.Subtract(Item.Created).TotalMinutes > 15 Then
                    'Expired: remove the entry to force a reload of the data
                    Remove(Key)
                    Return Nothing
                Else
                    Return Me(Key).View
                End If
            Else
                Return Nothing
            End If
        End SyncLock
    End Function

    Private Function [Get](DataType As Type, Properties As String(), Optional SortProperties As SortProperty() = Nothing, Optional criteria As CriteriaOperator = Nothing, Optional ShowInactive As Boolean = False, Optional BypassCache As Boolean = False) As XPView
        Dim R As XPView = Nothing
        Dim TypeName = DataType.Name
        ' Sort properties are not part of the key, so requests that differ only in sorting share
        ' one entry. Example: type Customer, ShowInactive False, properties Oid and Name and no
        ' criteria give "Customer;False;Oid;Name;".
        Dim Key As String = String.Format("{0};{1};{2};{3}", DataType.Name, ShowInactive, String.Join(";", Properties), If(criteria?.ToString, String.Empty))
        Dim Start = Date.Now
        GetLock(Key).Wait()
        Call xInfo(String.Format("ViewCache GetDataKeyLock {0} Completed, {1}ms", Key, Date.Now.Subtract(Start).TotalMilliseconds), msElapsed:=Date.Now.Subtract(Start).TotalMilliseconds)
        Try
            Start = Date.Now
            ' BypassCache skips both the lookup and the store below, but the key's lock is still
            ' held.
            If BypassCache = False Then
                R = FindCacheView(Key)
                If R IsNot Nothing Then
                    Call xInfo(String.Format("ViewCache FindCacheView {0} Found", Key), Start)
                    Return R
                Else
                    Call xInfo(String.Format("ViewCache FindCacheView {0} Not Found", Key), Start)
                End If
            Else
                Call xInfo(String.Format("ViewCache FindCacheView {0} Bypassed Cache", Key))
            End If

            Start = Date.Now

            Dim Session = DataModule.CreateSession()
            Call xInfo(String.Format("ViewCache CreateSession {0} Completed, {1}ms", Key, Date.Now.Subtract(Start).TotalMilliseconds), msElapsed:=Date.Now.Subtract(Start).TotalMilliseconds)

            If Session Is Nothing Then
                Return Nothing
            Else
                Start = Date.Now
                R = Session. _
                    GetView(DataType, criteria, ShowInactive, False, False)
                Call xInfo(String.Format("ViewCache GetView {0} Completed, {1}ms", Key, Date.Now.Subtract(Start).TotalMilliseconds), msElapsed:=Date.Now.Subtract(Start).TotalMilliseconds)

                For Each Prop In Properties
                    R.AddProperty(Prop)
                Next

                ' Sort fields missing from the property list are added as view properties so the
                ' view can sort on them.
                If SortProperties IsNot Nothing AndAlso SortProperties.Length > 0 Then
                    R.Sorting.AddRange(SortProperties)
                    For Each Item As SortProperty In SortProperties
                        If Properties.Contains(Item.PropertyName) = False Then
                            R.AddProperty(Item.PropertyName)
                        End If
                    Next
                End If

                Start = Date.Now
                ' Reading Count makes the view fetch its rows here, on the pool thread and inside
                ' the lock, before it is cached.
                Dim F = R.Count
                Call xInfo(String.Format("ViewCache LoadView {0} Completed, {1}ms", Key, Date.Now.Subtract(Start).TotalMilliseconds), msElapsed:=Date.Now.Subtract(Start).TotalMilliseconds)

                Start = Date.Now
                If BypassCache = False Then
                    Call [Set](R, Key)
                    Call xInfo(String.Format("ViewCache SetCache {0} Completed, {1}ms", Key, Date.Now.Subtract(Start).TotalMilliseconds), msElapsed:=Date.Now.Subtract(Start).TotalMilliseconds)
                Else
                    Call xInfo(String.Format("ViewCache SetCache {0} Bypassed", Key))
                End If
            End If
        Finally
            ' Release sits in Finally, so the semaphore is freed on cache hits, on a missing
            ' session and on exceptions alike.
            Dim Start2 = Date.Now
            GetLock(Key).Release()
            Call xInfo(String.Format("ViewCache ReleaseLock {0} Completed, {1}ms", Key, Date.Now.Subtract(Start2).TotalMilliseconds), msElapsed:=Date.Now.Subtract(Start2).TotalMilliseconds)
        End Try
        If R IsNot Nothing Then
            Return R
        End If
    End Function

    Private Function GetLock(Key As String) As SemaphoreSlim
        SyncLock TypeLocks
            ' SyncLock TypeLocks keeps two threads from creating different semaphores for the same
            ' new key.
            If TypeLocks.ContainsKey(Key) = False Then TypeLocks.Add(Key, New SemaphoreSlim(1, 1))
            Return TypeLocks(Key)
        End SyncLock
    End Function

    Private Sub [Set](View As XPView, Key As String)
        Try
            SyncLock Me
                If ContainsKey(Key) = False Then
                    Add(Key, New ViewCacheItem(View, Key))
                Else
                    'Update
                    Dim Item = Me(Key)
                    Item.View = View
                End If
            End SyncLock

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Created drives the 15-minute expiry and is set to Now by both constructors.
    ''' </summary>
    Public Structure ViewCacheItem
        Public Sub New(View As XPView)
            Me.View = View
            Me.Created = Now
        End Sub

        Public Sub New(View As XPView, Key As String)
            Me.View = View
            Me.Created = Now
            Me.Key = Key
        End Sub
        Public Property Created As Date
        Public Property Key As String
        Public Property View As XPView
    End Structure

End Class
End Namespace
