' Stand-in for XPO sessions: Session, UnitOfWork and NestedUnitOfWork over the in-memory store, one object per key per session.
Imports System.Runtime.CompilerServices
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo.Metadata

Namespace DevExpress.Xpo

    Friend NotInheritable Class RefComparer
        Implements IEqualityComparer(Of Object)

        Public Shared ReadOnly Instance As New RefComparer()

        Public Overloads Function Equals(x As Object, y As Object) As Boolean Implements IEqualityComparer(Of Object).Equals
            Return x Is y
        End Function

        Public Overloads Function GetHashCode(obj As Object) As Integer Implements IEqualityComparer(Of Object).GetHashCode
            Return RuntimeHelpers.GetHashCode(obj)
        End Function
    End Class

    ''' <summary>Loads objects from the store, keeps one object per key, tracks changes and writes them back.</summary>
    Public Class Session
        Inherits Component

        Friend ConstructingForLoad As Boolean
        Private ReadOnly identity As New Dictionary(Of String, List(Of PersistentBase))
        ' Held while objects are fetched into the session: views may load on several worker threads at once.
        Friend ReadOnly FetchLock As New Object
        Private ReadOnly toSave As New List(Of PersistentBase)
        Private ReadOnly toDelete As New List(Of PersistentBase)
        Private ReadOnly newObjects As New HashSet(Of Object)(RefComparer.Instance)
        Private ReadOnly loadedBatch As New List(Of Object)
        Private loadingDepth As Integer
        Protected fInTransaction As Boolean

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public Event ObjectsLoaded As ObjectsManipulationEventHandler
        Public Event ObjectLoaded As ObjectManipulationEventHandler
        Public Event ObjectSaving As ObjectManipulationEventHandler
        Public Event ObjectSaved As ObjectManipulationEventHandler
        Public Event ObjectDeleting As ObjectManipulationEventHandler
        Public Event ObjectDeleted As ObjectManipulationEventHandler
        Public Event BeforeBeginTransaction As SessionManipulationEventHandler
        Public Event AfterBeginTransaction As SessionManipulationEventHandler
        Public Event BeforeCommitTransaction As SessionManipulationEventHandler
        Public Event AfterCommitTransaction As SessionManipulationEventHandler
        Public Event BeforeRollbackTransaction As SessionManipulationEventHandler
        Public Event AfterRollbackTransaction As SessionManipulationEventHandler

        ''' <summary>
        ''' Always returns the shared XPDictionary.Default, whatever the session is connected to,
        ''' whereas in XPO the dictionary comes from the session's data layer.
        ''' </summary>
        Public ReadOnly Property Dictionary As XPDictionary
            Get
                Return XPDictionary.Default
            End Get
        End Property

        ''' <summary>Whether changes are collected for a later commit (a unit of work, or a session inside BeginTransaction).</summary>
        Protected Overridable ReadOnly Property TrackChanges As Boolean
            Get
                Return fInTransaction
            End Get
        End Property

        Public ReadOnly Property InTransaction As Boolean
            Get
                Return fInTransaction
            End Get
        End Property

        Public ReadOnly Property IsObjectsLoading As Boolean
            Get
                Return loadingDepth > 0
            End Get
        End Property


#Region "Class info"
        Public Function GetClassInfo(Of T)() As XPClassInfo
            Return Dictionary.GetClassInfo(GetType(T))
        End Function

        Public Function GetClassInfo(classType As Type) As XPClassInfo
            Return Dictionary.GetClassInfo(classType)
        End Function

        Public Function GetClassInfo(theObject As Object) As XPClassInfo
            Return Dictionary.GetClassInfo(theObject)
        End Function

        ''' <summary>
        ''' The assemblyName argument is ignored and the class is looked up by className alone,
        ''' unlike XPO, which uses both names to find the class.
        ''' </summary>
        Public Function GetClassInfo(assemblyName As String, className As String) As XPClassInfo
            Return Dictionary.QueryClassInfo(className)
        End Function
#End Region

#Region "Identity and loading"
        Private Shared Function IdKey(key As Object) As String
            Return ObjectStore.ToText(key)
        End Function

        ''' <summary>The loaded object of the class (or a descendant) with the key; classes may reuse each other's keys.</summary>
        Private Function FindLoaded(classType As Type, key As Object) As PersistentBase
            Dim list As List(Of PersistentBase) = Nothing
            If identity.TryGetValue(IdKey(key), list) Then
                For Each o In list
                    If classType.IsInstanceOfType(o) Then Return o
                Next
            End If
            Return Nothing
        End Function

        Private Shared Function IsEmptyKey(key As Object) As Boolean
            If key Is Nothing Then Return True
            If TypeOf key Is Guid Then Return CType(key, Guid) = Guid.Empty
            If TypeOf key Is String Then Return CStr(key) = ""
            Try
                Return Convert.ToInt64(key) = 0
            Catch ex As Exception
                Return False
            End Try
        End Function

        Friend Sub RegisterIdentity(obj As PersistentBase)
            Dim ci = obj.ClassInfo
            If ci.KeyProperty Is Nothing Then Return
            Dim key = ci.GetId(obj)
            If IsEmptyKey(key) Then Return
            Dim list As List(Of PersistentBase) = Nothing
            If Not identity.TryGetValue(IdKey(key), list) Then
                list = New List(Of PersistentBase)
                identity(IdKey(key)) = list
            End If
            list.RemoveAll(Function(o) o.GetType() Is obj.GetType())
            list.Add(obj)
        End Sub

        Private Sub UnregisterIdentity(obj As PersistentBase)
            Dim ci = obj.ClassInfo
            If ci.KeyProperty Is Nothing Then Return
            Dim list As List(Of PersistentBase) = Nothing
            If identity.TryGetValue(IdKey(ci.GetId(obj)), list) Then list.Remove(obj)
        End Sub

        ''' <summary>Makes an object for loading: no AfterConstruction, not counted as new.</summary>
        Friend Function CreateForLoad(classType As Type) As PersistentBase
            Dim old = ConstructingForLoad
            ConstructingForLoad = True
            Try
                Dim obj = DirectCast(Activator.CreateInstance(classType, Me), PersistentBase)
                obj.fLoading = 0
                Return obj
            Finally
                ConstructingForLoad = old
            End Try
        End Function

        Friend Sub BeginLoading()
            loadingDepth += 1
        End Sub

        Friend Sub EndLoading()
            loadingDepth -= 1
            If loadingDepth = 0 AndAlso loadedBatch.Count > 0 Then
                Dim batch = loadedBatch.ToArray()
                loadedBatch.Clear()
                For Each o In batch
                    RaiseEvent ObjectLoaded(Me, New ObjectManipulationEventArgs(Me, o))
                Next
                RaiseEvent ObjectsLoaded(Me, New ObjectsManipulationEventArgs(Me, batch))
            End If
        End Sub

        ''' <summary>Sets every stored member of the object from a store record; references are looked up by key.</summary>
        Private Sub ApplyRecord(obj As PersistentBase, record As Dictionary(Of String, Object))
            BeginLoading()
            obj.fLoading += 1
            Try
                obj.OnLoading()
                For Each m In obj.ClassInfo.Members
                    If Not m.IsPersistent Then Continue For
                    Dim v As Object = Nothing
                    record.TryGetValue(m.Name, v)
                    If m.ReferenceType IsNot Nothing AndAlso v IsNot Nothing Then v = GetObjectByKey(m.ReferenceType, v)
                    m.SetValue(obj, v)
                Next
            Finally
                obj.fLoading -= 1
            End Try
            obj.OnLoaded()
            loadedBatch.Add(obj)
            EndLoading()
        End Sub

        ''' <summary>Copies the stored members of one object onto another, mapping references with mapRef.</summary>
        Friend Shared Sub CopyValues(source As PersistentBase, target As PersistentBase, mapRef As Func(Of Object, Object))
            For Each m In target.ClassInfo.Members
                If Not m.IsPersistent Then Continue For
                Dim v = m.GetValue(source)
                If m.ReferenceType IsNot Nothing Then v = mapRef(v)
                If Not Object.Equals(m.GetValue(target), v) Then m.SetValue(target, v)
            Next
        End Sub

        Friend Function LoadFromRecord(concreteType As Type, record As Dictionary(Of String, Object)) As PersistentBase
            Dim ci = Dictionary.GetClassInfo(concreteType)
            Dim key = record(ci.KeyProperty.Name)
            Dim existing = FindLoaded(concreteType, key)
            If existing IsNot Nothing Then Return existing
            Dim obj = CreateForLoad(concreteType)
            obj.fLoading += 1
            ci.KeyProperty.SetValue(obj, key)
            obj.fLoading -= 1
            RegisterIdentity(obj)
            ApplyRecord(obj, record)
            Return obj
        End Function

        Friend Overridable Function FetchByKey(ci As XPClassInfo, key As Object) As PersistentBase
            Dim concrete As Type = Nothing
            Dim record = ObjectStore.Instance.Find(ci, key, concrete)
            If record Is Nothing Then Return Nothing
            Return LoadFromRecord(concrete, record)
        End Function

        Friend Overridable Function FetchAll(ci As XPClassInfo) As List(Of PersistentBase)
            Dim result As New List(Of PersistentBase)
            BeginLoading()
            Try
                For Each pair In ObjectStore.Instance.Records(ci)
                    result.Add(LoadFromRecord(pair.Key, pair.Value))
                Next
            Finally
                EndLoading()
            End Try
            Return result
        End Function

        ''' <summary>The objects whose reference (refMember) points to the owner: the collection end of a one-to-many association.</summary>
        Friend Overridable Function LoadAssociation(owner As PersistentBase, member As XPMemberInfo, refMember As XPMemberInfo) As List(Of Object)
            Return QueryObjects(member.CollectionElementType, Nothing, True).Where(Function(o) refMember.GetValue(o) Is owner).ToList()
        End Function

        ''' <summary>The objects on the other end of a many-to-many association of the owner.</summary>
        Friend Overridable Function LoadManyToMany(owner As PersistentBase, member As XPMemberInfo) As List(Of Object)
            Dim result As New List(Of Object)
            If IsNewObject(owner) Then Return result
            For Each k In ObjectStore.Instance.LinkedKeys(member.AssociationName, member.IsSideA, ObjectStore.ToText(owner.ClassInfo.GetId(owner)))
                Dim o = TryCast(GetObjectByKey(member.CollectionElementType, k), PersistentBase)
                If o IsNot Nothing AndAlso Not o.IsDeleted Then result.Add(o)
            Next
            Return result
        End Function

        Friend Overridable Sub ReloadFromSource(obj As PersistentBase)
            Dim ci = obj.ClassInfo
            Dim concrete As Type = Nothing
            Dim record = ObjectStore.Instance.Find(ci, ci.GetId(obj), concrete)
            If record IsNot Nothing Then ApplyRecord(obj, record)
        End Sub
#End Region

#Region "Queries"
        Public Function GetObjectByKey(classInfo As XPClassInfo, id As Object) As Object
            If classInfo Is Nothing OrElse id Is Nothing OrElse TypeOf id Is DBNull Then Return Nothing
            If classInfo.KeyProperty Is Nothing Then Throw New InvalidOperationException(classInfo.FullName & " has no key property")
            Dim key As Object
            Try
                key = ObjectStore.NormalizeKey(classInfo, id)
            Catch ex As FormatException
                Return Nothing
            End Try
            Dim found = FindLoaded(classInfo.ClassType, key)
            If found IsNot Nothing Then Return found
            Return FetchByKey(classInfo, key)
        End Function

        ''' <summary>
        ''' The alwaysGetFromRoot flag is ignored here and the call behaves exactly like the
        ''' two-argument overload, whereas XPO honours the flag.
        ''' </summary>
        Public Function GetObjectByKey(classInfo As XPClassInfo, id As Object, alwaysGetFromRoot As Boolean) As Object
            Return GetObjectByKey(classInfo, id)
        End Function

        Public Function GetObjectByKey(objectType As Type, id As Object) As Object
            Return GetObjectByKey(GetClassInfo(objectType), id)
        End Function

        ''' <summary>
        ''' As above, alwaysGetFromRoot is ignored in this stub, unlike XPO.
        ''' </summary>
        Public Function GetObjectByKey(objectType As Type, id As Object, alwaysGetFromRoot As Boolean) As Object
            Return GetObjectByKey(GetClassInfo(objectType), id)
        End Function

        Public Function GetObjectByKey(Of T)(id As Object) As T
            Return CType(GetObjectByKey(GetClassInfo(GetType(T)), id), T)
        End Function

        ''' <summary>
        ''' As above, alwaysGetFromRoot is ignored in this stub, unlike XPO.
        ''' </summary>
        Public Function GetObjectByKey(Of T)(id As Object, alwaysGetFromRoot As Boolean) As T
            Return GetObjectByKey(Of T)(id)
        End Function

        ''' <summary>The objects of a class (and its descendants) that fit the criteria; with inTransaction, new objects count and deleted ones do not.</summary>
        Friend Function QueryObjects(ci As XPClassInfo, criteria As CriteriaOperator, inTransaction As Boolean) As List(Of Object)
            Dim result As New List(Of Object)
            If ci Is Nothing Then Return result
            Dim seen As New HashSet(Of Object)(RefComparer.Instance)
            SyncLock FetchLock
                For Each o In FetchAll(ci)
                    If seen.Add(o) AndAlso Not o.IsDeleted Then result.Add(o)
                Next
            End SyncLock
            If inTransaction Then
                For Each o In newObjects
                    If ci.ClassType.IsInstanceOfType(o) AndAlso Not DirectCast(o, PersistentBase).IsDeleted AndAlso seen.Add(o) Then result.Add(o)
                Next
            End If
            If criteria IsNot Nothing Then
                Dim ev As New ExpressionEvaluator(criteria)
                result = result.Where(Function(o) ev.Fit(o)).ToList()
            End If
            Return result
        End Function

        Friend Function GetObjects(ci As XPClassInfo, criteria As CriteriaOperator, inTransaction As Boolean) As List(Of Object)
            Return QueryObjects(ci, criteria, inTransaction)
        End Function

        ''' <summary>
        ''' Criteria, sorting and topSelectedRecords are applied, but selectDeleted and force are
        ''' ignored. Objects marked deleted are never returned, and objects already loaded are
        ''' reused rather than reread. In XPO, selectDeleted includes deleted-marked objects and
        ''' force rereads from the data store.
        ''' </summary>
        Public Function GetObjects(classInfo As XPClassInfo, criteria As CriteriaOperator, sorting As SortingCollection, topSelectedRecords As Integer, selectDeleted As Boolean, force As Boolean) As ICollection
            Dim list = QueryObjects(classInfo, criteria, False)
            list = SortObjects(list, sorting)
            If topSelectedRecords > 0 Then list = list.Take(topSelectedRecords).ToList()
            Return list
        End Function

        Friend Shared Function SortObjects(list As List(Of Object), sorting As IEnumerable(Of SortProperty)) As List(Of Object)
            If sorting Is Nothing OrElse Not sorting.Any() Then Return list
            Dim sorted As IOrderedEnumerable(Of Object) = Nothing
            For Each s In sorting
                Dim ev As New ExpressionEvaluator(s.Property)
                Dim cmp = Comparer(Of Object).Create(Function(a, b) ExpressionEvaluator.Compare(a, b))
                Dim key = Function(o As Object) ev.Evaluate(o)
                If sorted Is Nothing Then
                    sorted = If(s.Direction = DB.SortingDirection.Ascending, list.OrderBy(key, cmp), list.OrderByDescending(key, cmp))
                Else
                    sorted = If(s.Direction = DB.SortingDirection.Ascending, sorted.ThenBy(key, cmp), sorted.ThenByDescending(key, cmp))
                End If
            Next
            Return sorted.ToList()
        End Function

        Public Function FindObject(classInfo As XPClassInfo, criteria As CriteriaOperator) As Object
            Return QueryObjects(classInfo, criteria, False).FirstOrDefault()
        End Function

        ''' <summary>
        ''' selectDeleted is ignored, so objects marked deleted never match, unlike XPO, where true
        ''' lets deleted-marked objects be found.
        ''' </summary>
        Public Function FindObject(classInfo As XPClassInfo, criteria As CriteriaOperator, selectDeleted As Boolean) As Object
            Return FindObject(classInfo, criteria)
        End Function

        Public Function FindObject(objectType As Type, criteria As CriteriaOperator) As Object
            Return FindObject(GetClassInfo(objectType), criteria)
        End Function

        ''' <summary>
        ''' As above, selectDeleted is ignored in this stub, unlike XPO.
        ''' </summary>
        Public Function FindObject(objectType As Type, criteria As CriteriaOperator, selectDeleted As Boolean) As Object
            Return FindObject(GetClassInfo(objectType), criteria)
        End Function

        Public Function FindObject(behavior As PersistentCriteriaEvaluationBehavior, objectType As Type, criteria As CriteriaOperator) As Object
            Return QueryObjects(GetClassInfo(objectType), criteria, behavior = PersistentCriteriaEvaluationBehavior.InTransaction).FirstOrDefault()
        End Function

        Public Function FindObject(Of T)(criteria As CriteriaOperator) As T
            Return CType(FindObject(GetClassInfo(GetType(T)), criteria), T)
        End Function

        ''' <summary>
        ''' As above, selectDeleted is ignored in this stub, unlike XPO.
        ''' </summary>
        Public Function FindObject(Of T)(criteria As CriteriaOperator, selectDeleted As Boolean) As T
            Return FindObject(Of T)(criteria)
        End Function

        Public Function FindObject(Of T)(behavior As PersistentCriteriaEvaluationBehavior, criteria As CriteriaOperator) As T
            Return CType(FindObject(behavior, GetType(T), criteria), T)
        End Function

        Public Overridable Function GetObjectCount(Of T)(criteria As CriteriaOperator) As Integer
            Return QueryObjects(GetClassInfo(GetType(T)), criteria, False).Count
        End Function

        ''' <summary>An aggregate expression (Count(), Max([X]), ...) over the objects that fit the criteria.</summary>
        Public Function Evaluate(classInfo As XPClassInfo, expression As CriteriaOperator, criteria As CriteriaOperator) As Object
            Dim ev As New ExpressionEvaluator(expression) With {.TopLevelObjects = QueryObjects(classInfo, criteria, False)}
            Return ev.Evaluate(Nothing)
        End Function

        Public Function Evaluate(objectType As Type, expression As CriteriaOperator, criteria As CriteriaOperator) As Object
            Return Evaluate(GetClassInfo(objectType), expression, criteria)
        End Function

        Public Function Evaluate(Of T)(expression As CriteriaOperator, criteria As CriteriaOperator) As Object
            Return Evaluate(GetClassInfo(GetType(T)), expression, criteria)
        End Function

        Public Function Query(Of T)() As XPQuery(Of T)
            Return New XPQuery(Of T)(Me)
        End Function

        ''' <summary>Loads the named members of the objects (collections and references), so later reads find them in memory.</summary>
        Public Sub PreFetch(classInfo As XPClassInfo, objects As IEnumerable, ParamArray propertyPaths As String())
            If objects Is Nothing Then Return
            For Each o In objects
                For Each p In propertyPaths
                    Try
                        Dim v = ExpressionEvaluator.GetPathValue(o, p)
                        If TypeOf v Is XPBaseCollection Then DirectCast(v, XPBaseCollection).Load()
                    Catch ex As InvalidPropertyPathException
                    End Try
                Next
            Next
        End Sub

        Public Sub PreFetch(objects As IEnumerable, ParamArray collections As XPMemberInfo())
            If objects Is Nothing Then Return
            For Each o In objects
                For Each m In collections
                    Dim v = m.GetValue(o)
                    If TypeOf v Is XPBaseCollection Then DirectCast(v, XPBaseCollection).Load()
                Next
            Next
        End Sub

        ''' <summary>
        ''' collectionObjects is ignored. Each object's collection is loaded through its own Load
        ''' call instead of being filled from the given objects, as XPO does.
        ''' </summary>
        Public Sub PreFetch(objects As IEnumerable, collection As XPMemberInfo, collectionObjects As IEnumerable)
            PreFetch(objects, {collection})
        End Sub
#End Region

#Region "Changes"
        Friend Sub RegisterNewObject(obj As PersistentBase)
            newObjects.Add(obj)
            If TrackChanges OrElse TypeOf Me Is UnitOfWork Then
                BeginImplicitTransaction()
                If Not toSave.Contains(obj) Then toSave.Add(obj)
            End If
        End Sub

        Friend Sub MarkChanged(obj As PersistentBase)
            If obj.IsDeleted OrElse obj.Session IsNot Me Then Return
            If Not TrackChanges AndAlso Not TypeOf Me Is UnitOfWork Then Return
            BeginImplicitTransaction()
            If Not toSave.Contains(obj) Then toSave.Add(obj)
        End Sub

        Private Sub BeginImplicitTransaction()
            If fInTransaction Then Return
            RaiseEvent BeforeBeginTransaction(Me, New SessionManipulationEventArgs(Me))
            fInTransaction = True
            RaiseEvent AfterBeginTransaction(Me, New SessionManipulationEventArgs(Me))
        End Sub

        Public Sub BeginTransaction()
            BeginImplicitTransaction()
        End Sub

        Public Overridable Function IsNewObject(theObject As Object) As Boolean
            Return theObject IsNot Nothing AndAlso newObjects.Contains(theObject)
        End Function

        Public Function IsObjectToSave(theObject As Object) As Boolean
            Return TypeOf theObject Is PersistentBase AndAlso toSave.Contains(DirectCast(theObject, PersistentBase))
        End Function

        Public Function IsObjectToDelete(theObject As Object) As Boolean
            Return TypeOf theObject Is PersistentBase AndAlso toDelete.Contains(DirectCast(theObject, PersistentBase))
        End Function

        Public Function IsObjectMarkedDeleted(theObject As Object) As Boolean
            Return TypeOf theObject Is PersistentBase AndAlso DirectCast(theObject, PersistentBase).IsDeleted
        End Function

        Public Function GetObjectsToSave() As ICollection
            Return toSave.Where(Function(o) Not o.IsDeleted).ToList()
        End Function

        Public Function GetObjectsToDelete() As ICollection
            Return toDelete.ToList()
        End Function

        Public Sub Save(theObject As Object)
            Dim obj = TryCast(theObject, PersistentBase)
            If obj Is Nothing OrElse obj.IsDeleted Then Return
            If Not toSave.Contains(obj) Then toSave.Add(obj)
            If TrackChanges OrElse TypeOf Me Is UnitOfWork Then
                BeginImplicitTransaction()
            Else
                Flush()
            End If
        End Sub

        Public Sub Save(objects As ICollection)
            For Each o In objects
                Save(o)
            Next
        End Sub

        ''' <summary>Marks the object deleted: aggregated children are deleted, other associated objects lose their reference to it.</summary>
        Public Sub Delete(theObject As Object)
            Dim obj = TryCast(theObject, PersistentBase)
            If obj Is Nothing OrElse obj.IsDeleted Then Return
            obj.OnDeleting()
            RaiseEvent ObjectDeleting(Me, New ObjectManipulationEventArgs(Me, obj))
            For Each m In obj.ClassInfo.Members
                If m.IsAssociation AndAlso m.IsCollection Then
                    Dim coll = TryCast(m.GetValue(obj), IEnumerable)
                    If coll Is Nothing Then Continue For
                    Dim items = coll.Cast(Of Object)().ToList()
                    Dim other = m.GetAssociatedMember()
                    For Each item In items
                        If m.IsAggregated Then
                            Delete(item)
                        ElseIf other IsNot Nothing AndAlso Not other.IsCollection AndAlso other.GetValue(item) Is obj Then
                            other.SetValue(item, Nothing)
                        ElseIf other IsNot Nothing AndAlso other.IsCollection Then
                            DirectCast(other.GetValue(item), XPBaseCollection).BaseRemove(obj)
                            MarkChanged(DirectCast(item, PersistentBase))
                        End If
                    Next
                ElseIf m.IsAssociation AndAlso m.ReferenceType IsNot Nothing Then
                    Dim owner = TryCast(m.GetValue(obj), PersistentBase)
                    Dim other = m.GetAssociatedMember()
                    Dim c As XPBaseCollection = Nothing
                    If owner IsNot Nothing AndAlso other IsNot Nothing AndAlso owner.fCollections.TryGetValue(other.Name, c) Then c.BaseRemove(obj)
                End If
            Next
            obj.fDeleted = True
            toSave.Remove(obj)
            If newObjects.Contains(obj) Then
                newObjects.Remove(obj)
            ElseIf Not toDelete.Contains(obj) Then
                toDelete.Add(obj)
            End If
            If TrackChanges OrElse TypeOf Me Is UnitOfWork Then
                BeginImplicitTransaction()
            Else
                Flush()
            End If
            obj.OnDeleted()
            RaiseEvent ObjectDeleted(Me, New ObjectManipulationEventArgs(Me, obj))
            obj.RaiseChanged(New ObjectChangeEventArgs(Me, obj, ObjectChangeReason.Reset, Nothing, Nothing, Nothing))
        End Sub

        Public Sub Delete(objects As ICollection)
            For Each o In objects.Cast(Of Object)().ToList()
                Delete(o)
            Next
        End Sub

        ''' <summary>Runs OnSaving on every object to save, including any that OnSaving adds.</summary>
        Protected Function PrepareSave() As List(Of PersistentBase)
            Dim done As New HashSet(Of Object)(RefComparer.Instance)
            Do
                Dim pending = toSave.Where(Function(o) Not o.IsDeleted AndAlso Not done.Contains(o)).ToList()
                If pending.Count = 0 Then Exit Do
                For Each o In pending
                    done.Add(o)
                    o.OnSaving()
                    RaiseEvent ObjectSaving(Me, New ObjectManipulationEventArgs(Me, o))
                Next
            Loop
            Return toSave.Where(Function(o) Not o.IsDeleted).ToList()
        End Function

        Protected Sub FinishSave(saved As List(Of PersistentBase))
            toSave.Clear()
            toDelete.Clear()
            For Each o In saved
                newObjects.Remove(o)
            Next
            For Each o In saved
                o.OnSaved()
                RaiseEvent ObjectSaved(Me, New ObjectManipulationEventArgs(Me, o))
            Next
        End Sub

        Protected ReadOnly Property PendingDeletes As List(Of PersistentBase)
            Get
                Return toDelete
            End Get
        End Property

        Protected ReadOnly Property PendingNew As HashSet(Of Object)
            Get
                Return newObjects
            End Get
        End Property

        ''' <summary>Writes the changes to the store (new objects get their keys) and saves the data file.</summary>
        Protected Overridable Sub Flush()
            Dim saved = PrepareSave()
            Dim store = ObjectStore.Instance
            SyncLock store.Lock
                For Each o In saved
                    Dim ci = o.ClassInfo
                    If ci.KeyProperty Is Nothing Then Continue For
                    If IsEmptyKey(ci.GetId(o)) AndAlso ci.KeyProperty.IsAutoGenerate Then
                        o.fLoading += 1
                        ci.KeyProperty.SetValue(o, store.NewKey(ci))
                        o.fLoading -= 1
                        RegisterIdentity(o)
                    End If
                Next
                For Each o In saved
                    Dim ci = o.ClassInfo
                    If ci.KeyProperty Is Nothing Then Continue For
                    Dim record As New Dictionary(Of String, Object)
                    For Each m In ci.Members
                        If Not m.IsPersistent Then Continue For
                        Dim v = m.GetValue(o)
                        If m.ReferenceType IsNot Nothing Then v = If(v Is Nothing, Nothing, DirectCast(v, PersistentBase).ClassInfo.GetId(v))
                        record(m.Name) = v
                    Next
                    store.Write(o.GetType(), ci.GetId(o), record)
                    RegisterIdentity(o)
                Next
                For Each o In saved
                    For Each m In o.ClassInfo.Members
                        Dim c As XPBaseCollection = Nothing
                        If Not m.IsManyToMany OrElse Not o.fCollections.TryGetValue(m.Name, c) OrElse c.LoadedObjects Is Nothing Then Continue For
                        Dim keys = c.LoadedObjects.OfType(Of PersistentBase)().Where(Function(x) Not x.IsDeleted AndAlso Not IsEmptyKey(x.ClassInfo.GetId(x))).Select(Function(x) ObjectStore.ToText(x.ClassInfo.GetId(x)))
                        store.SetLinks(m.AssociationName, m.IsSideA, ObjectStore.ToText(o.ClassInfo.GetId(o)), keys.ToList())
                    Next
                Next
                For Each o In toDelete
                    store.Remove(o.GetType(), o.ClassInfo.GetId(o))
                    For Each m In o.ClassInfo.Members
                        If m.IsManyToMany Then store.SetLinks(m.AssociationName, m.IsSideA, ObjectStore.ToText(o.ClassInfo.GetId(o)), New String() {})
                    Next
                    UnregisterIdentity(o)
                Next
            End SyncLock
            FinishSave(saved)
            store.Save()
        End Sub

        Public Sub CommitTransaction()
            RaiseEvent BeforeCommitTransaction(Me, New SessionManipulationEventArgs(Me))
            Flush()
            fInTransaction = False
            RaiseEvent AfterCommitTransaction(Me, New SessionManipulationEventArgs(Me))
        End Sub

        Public Overridable Sub CommitChanges()
            CommitTransaction()
        End Sub

        ''' <summary>Drops the changes: changed and deleted objects are read again, new objects are discarded.</summary>
        Public Overridable Sub RollbackTransaction()
            RaiseEvent BeforeRollbackTransaction(Me, New SessionManipulationEventArgs(Me))
            For Each o In toSave.Concat(toDelete).ToList()
                If newObjects.Contains(o) Then
                    o.fDeleted = True
                    UnregisterIdentity(o)
                Else
                    o.fDeleted = False
                    ReloadFromSource(o)
                End If
            Next
            For Each o In newObjects
                DirectCast(o, PersistentBase).fDeleted = True
            Next
            newObjects.Clear()
            toSave.Clear()
            toDelete.Clear()
            fInTransaction = False
            ResetCollections()
            RaiseEvent AfterRollbackTransaction(Me, New SessionManipulationEventArgs(Me))
        End Sub

        ''' <summary>Reads the changed objects again from the store, dropping their changes; new objects stay.</summary>
        Public Sub ReloadChangedObjects()
            For Each o In toSave.ToList()
                If Not newObjects.Contains(o) Then
                    ReloadFromSource(o)
                    toSave.Remove(o)
                    o.RaiseChanged(New ObjectChangeEventArgs(Me, o, ObjectChangeReason.Reset, Nothing, Nothing, Nothing))
                End If
            Next
            ResetCollections()
        End Sub

        Public Sub Reload(theObject As Object)
            Dim obj = TryCast(theObject, PersistentBase)
            If obj Is Nothing OrElse newObjects.Contains(obj) Then Return
            ReloadFromSource(obj)
            toSave.Remove(obj)
            obj.ResetCollections()
        End Sub

        ''' <summary>
        ''' forceAggregatesReload is ignored and only the object itself is reread, unlike XPO, where
        ''' the flag also reloads aggregated objects.
        ''' </summary>
        Public Sub Reload(theObject As Object, forceAggregatesReload As Boolean)
            Reload(theObject)
        End Sub

        Friend Sub ResetCollections()
            For Each o In identity.Values.SelectMany(Function(l) l).ToList()
                o.ResetCollections()
            Next
            For Each o In newObjects
                DirectCast(o, PersistentBase).ResetCollections()
            Next
        End Sub

        Public Sub DropIdentityMap()
            identity.Clear()
        End Sub

        Public Function GetLoadedObjects(classInfo As XPClassInfo) As ICollection
            Return identity.Values.SelectMany(Function(l) l).Where(Function(o) classInfo.ClassType.IsInstanceOfType(o)).ToList()
        End Function

        Public Overridable Function BeginNestedUnitOfWork() As NestedUnitOfWork
            Return New NestedUnitOfWork(Me)
        End Function
#End Region

    End Class

    ''' <summary>A session that collects every change until CommitChanges.</summary>
    Public Class UnitOfWork
        Inherits Session

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Protected Overrides ReadOnly Property TrackChanges As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>Discards every pending change.</summary>
        Public Sub DropChanges()
            RollbackTransaction()
        End Sub
    End Class

    ''' <summary>A unit of work over a parent session: copies objects from it and merges its changes back on commit.</summary>
    Public Class NestedUnitOfWork
        Inherits UnitOfWork

        Private ReadOnly toParent As New Dictionary(Of Object, PersistentBase)(RefComparer.Instance)
        Private ReadOnly toNested As New Dictionary(Of Object, PersistentBase)(RefComparer.Instance)

        Public Sub New(parent As Session)
            Me.Parent = parent
        End Sub

        Public ReadOnly Property Parent As Session

        Public Function GetNestedObject(Of T)(obj As T) As T
            Return CType(GetNestedObject(CObj(obj)), T)
        End Function

        ''' <summary>This session's copy of a parent-session object.</summary>
        Public Function GetNestedObject(obj As Object) As Object
            Dim p = TryCast(obj, PersistentBase)
            If p Is Nothing Then Return obj
            If p.Session Is Me Then Return p
            SyncLock FetchLock
                Return GetNestedCopy(p)
            End SyncLock
        End Function

        Private Function GetNestedCopy(p As PersistentBase) As PersistentBase
            If p.Session IsNot Parent AndAlso TypeOf Parent Is NestedUnitOfWork Then p = DirectCast(DirectCast(Parent, NestedUnitOfWork).GetNestedObject(p), PersistentBase)
            Dim n As PersistentBase = Nothing
            If toNested.TryGetValue(p, n) Then Return n
            n = CreateForLoad(p.GetType())
            toNested(p) = n
            toParent(n) = p
            BeginLoading()
            n.fLoading += 1
            Try
                n.OnLoading()
                CopyValues(p, n, AddressOf GetNestedObject)
                Dim ci = n.ClassInfo
                If ci.KeyProperty IsNot Nothing Then ci.KeyProperty.SetValue(n, ci.GetId(p))
            Finally
                n.fLoading -= 1
            End Try
            RegisterIdentity(n)
            n.OnLoaded()
            EndLoading()
            Return n
        End Function

        Public Function GetParentObject(Of T)(obj As T) As T
            Return CType(GetParentObject(CObj(obj)), T)
        End Function

        ''' <summary>The parent-session object this one copies (after CommitChanges also for new objects).</summary>
        Public Function GetParentObject(obj As Object) As Object
            Dim n = TryCast(obj, PersistentBase)
            If n Is Nothing Then Return obj
            If n.Session IsNot Me Then Return n
            Dim p As PersistentBase = Nothing
            If toParent.TryGetValue(n, p) Then Return p
            Return Nothing
        End Function

        Friend Overrides Function FetchByKey(ci As XPClassInfo, key As Object) As PersistentBase
            Return DirectCast(GetNestedObject(Parent.GetObjectByKey(ci, key)), PersistentBase)
        End Function

        Friend Overrides Function FetchAll(ci As XPClassInfo) As List(Of PersistentBase)
            Return Parent.QueryObjects(ci, Nothing, True).Select(Function(o) DirectCast(GetNestedObject(o), PersistentBase)).ToList()
        End Function

        Friend Overrides Sub ReloadFromSource(obj As PersistentBase)
            Dim p As PersistentBase = Nothing
            If Not toParent.TryGetValue(obj, p) Then Return
            obj.fLoading += 1
            Try
                CopyValues(p, obj, AddressOf GetNestedObject)
            Finally
                obj.fLoading -= 1
            End Try
            obj.OnLoaded()
        End Sub

        ''' <summary>The parent's collection mapped into this unit, then adjusted by the references changed here.</summary>
        Friend Overrides Function LoadAssociation(owner As PersistentBase, member As XPMemberInfo, refMember As XPMemberInfo) As List(Of Object)
            Dim p As PersistentBase = Nothing
            Dim result As New List(Of Object)
            If toParent.TryGetValue(owner, p) Then
                result.AddRange(DirectCast(member.GetValue(p), IEnumerable).Cast(Of Object)().Select(Function(o) GetNestedObject(o)))
            End If
            Dim ci = member.CollectionElementType
            For Each o In toParent.Keys.Concat(PendingNew).ToList()
                If ci.ClassType.IsInstanceOfType(o) AndAlso Not result.Contains(o) Then result.Add(o)
            Next
            Return result.Where(Function(o) Not DirectCast(o, PersistentBase).IsDeleted AndAlso refMember.GetValue(o) Is owner).ToList()
        End Function

        Friend Overrides Function LoadManyToMany(owner As PersistentBase, member As XPMemberInfo) As List(Of Object)
            Dim p As PersistentBase = Nothing
            If Not toParent.TryGetValue(owner, p) Then Return New List(Of Object)
            Return DirectCast(member.GetValue(p), IEnumerable).Cast(Of Object)().Select(Function(o) GetNestedObject(o)).ToList()
        End Function

        Public Overrides Function IsNewObject(theObject As Object) As Boolean
            If MyBase.IsNewObject(theObject) Then Return True
            Dim p As PersistentBase = Nothing
            Return theObject IsNot Nothing AndAlso toParent.TryGetValue(theObject, p) AndAlso Parent.IsNewObject(p)
        End Function

        ''' <summary>Copies new, changed and deleted objects into the parent session (nothing is written to the store).</summary>
        Protected Overrides Sub Flush()
            Dim saved = PrepareSave()
            For Each n In saved
                If toParent.ContainsKey(n) Then Continue For
                Dim p = Parent.CreateForLoad(n.GetType())
                toParent(n) = p
                toNested(p) = n
                Parent.RegisterNewObject(p)
            Next
            For Each n In saved
                Dim p = toParent(n)
                ' Handed over as they are: the parent copy takes the values loading, so its change logic does not run
                ' again (what it makes is copied too); the collection ends of its references are kept in step here.
                Dim refs = p.ClassInfo.Members.Where(Function(m) m.IsAssociation AndAlso m.ReferenceType IsNot Nothing AndAlso If(m.GetAssociatedMember()?.IsCollection, False)).Select(Function(m) (m, Owner:=TryCast(m.GetValue(p), PersistentBase))).ToList()
                p.fLoading += 1
                CopyValues(n, p, AddressOf GetParentObject)
                p.fLoading -= 1
                For Each r In refs
                    Dim c As XPBaseCollection = Nothing
                    Dim owner = TryCast(r.m.GetValue(p), PersistentBase)
                    If owner IsNot r.Owner AndAlso r.Owner IsNot Nothing AndAlso r.Owner.fCollections.TryGetValue(r.m.GetAssociatedMember().Name, c) Then c.BaseRemove(p)
                    If owner IsNot Nothing AndAlso owner.fCollections.TryGetValue(r.m.GetAssociatedMember().Name, c) Then c.BaseAdd(p)
                Next
                Parent.MarkChanged(p)
                p.RaiseChanged(New ObjectChangeEventArgs(Parent, p, ObjectChangeReason.Reset, Nothing, Nothing, Nothing))
            Next
            For Each n In saved
                For Each m In n.ClassInfo.Members
                    Dim c As XPBaseCollection = Nothing
                    If Not m.IsManyToMany OrElse Not n.fCollections.TryGetValue(m.Name, c) OrElse c.LoadedObjects Is Nothing Then Continue For
                    Dim items = c.LoadedObjects.Where(Function(x) Not DirectCast(x, PersistentBase).IsDeleted).Select(Function(x) GetParentObject(x)).Where(Function(x) x IsNot Nothing).ToList()
                    DirectCast(m.GetValue(toParent(n)), XPBaseCollection).SetLinkedObjects(items)
                Next
            Next
            For Each n In PendingDeletes.ToList()
                Dim p As PersistentBase = Nothing
                If toParent.TryGetValue(n, p) Then Parent.Delete(p)
            Next
            FinishSave(saved)
        End Sub
    End Class

End Namespace
