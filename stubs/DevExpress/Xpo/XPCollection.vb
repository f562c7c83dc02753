' Stand-in for XPO collections (XPBaseCollection, XPCollection, XPCollection(Of T)): session objects as a bindable list.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo.Metadata

Namespace DevExpress.Xpo

    Public MustInherit Class XPBaseCollection
        Inherits Component
        Implements IBindingList, ITypedList, ISupportInitialize, ISessionProvider, IXPClassInfoProvider, ICancelAddNew

        Private fSession As Session
        Private ReadOnly fObjects As New List(Of Object)
        Private fVisible As List(Of Object)
        Private fLoaded As Boolean
        Private fCriteria As CriteriaOperator
        Private fFilter As CriteriaOperator
        Private fDisplayable As String
        Private fInitializing As Boolean
        Private fAdding As Object
        Friend Owner As PersistentBase
        Friend OwnerMember As XPMemberInfo
        Friend RefMember As XPMemberInfo

        Protected Sub New()
            Sorting = New SortingCollection()
            AddHandler Sorting.Changed, Sub() If fLoaded Then Reload()
        End Sub

        Protected Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public Event CollectionChanged As XPCollectionChangedEventHandler
        Public Event ListChanged As ListChangedEventHandler Implements IBindingList.ListChanged

        Public Property Session As Session Implements ISessionProvider.Session
            Get
                Return If(fSession, XpoDefault.Session)
            End Get
            Set(value As Session)
                fSession = value
                Reload()
            End Set
        End Property

        Public MustOverride ReadOnly Property ObjectClassInfo As XPClassInfo

        Public Function GetObjectClassInfo() As XPClassInfo
            Return ObjectClassInfo
        End Function

        Private ReadOnly Property ClassInfo As XPClassInfo Implements IXPClassInfoProvider.ClassInfo
            Get
                Return ObjectClassInfo
            End Get
        End Property

        Private ReadOnly Property Dictionary As XPDictionary Implements IXPClassInfoProvider.Dictionary
            Get
                Return XPDictionary.Default
            End Get
        End Property

        Public Property Criteria As CriteriaOperator
            Get
                ' An association end with no criteria of its own selects the objects that point to its owner.
                If fCriteria Is Nothing AndAlso IsAssociation AndAlso RefMember IsNot Nothing AndAlso Not RefMember.IsCollection Then Return New BinaryOperator(New OperandProperty(RefMember.Name), New OperandValue(Owner), BinaryOperatorType.Equal)
                Return fCriteria
            End Get
            Set(value As CriteriaOperator)
                fCriteria = value
                Reload()
            End Set
        End Property

        ''' <summary>Client-side filter: hides loaded objects that do not fit.</summary>
        Public Property Filter As CriteriaOperator
            Get
                Return fFilter
            End Get
            Set(value As CriteriaOperator)
                fFilter = value
                fVisible = Nothing
                OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
            End Set
        End Property

        Public ReadOnly Property Sorting As SortingCollection
        Public Property LoadingEnabled As Boolean = True
        Public Property DeleteObjectOnRemove As Boolean
        Public Property TopReturnedObjects As Integer
        Public Property SkipReturnedObjects As Integer
        Public Property CriteriaEvaluationBehavior As PersistentCriteriaEvaluationBehavior = PersistentCriteriaEvaluationBehavior.BeforeTransaction
        Public Property AllowNew As Boolean = True Implements IBindingList.AllowNew
        Public Property AllowEdit As Boolean = True Implements IBindingList.AllowEdit
        Public Property AllowRemove As Boolean = True Implements IBindingList.AllowRemove

        ''' <summary>Semicolon list of the properties a bound grid sees; by default every member, and Ref! / Ref!Key for references.</summary>
        Public Property DisplayableProperties As String
            Get
                If fDisplayable IsNot Nothing Then Return fDisplayable
                Dim ci = ObjectClassInfo
                If ci Is Nothing Then Return String.Empty
                Return String.Join(";", DefaultPropertyNames(ci))
            End Get
            Set(value As String)
                fDisplayable = value
            End Set
        End Property

        Friend Shared Function DefaultPropertyNames(ci As XPClassInfo) As List(Of String)
            Dim names As New List(Of String) From {"This"}
            For Each m In ci.Members
                names.Add(m.Name)
                If m.ReferenceType IsNot Nothing Then
                    names.Add(m.Name & "!")
                    names.Add(m.Name & "!Key")
                End If
            Next
            Return names
        End Function

        Public ReadOnly Property IsLoaded As Boolean
            Get
                Return fLoaded
            End Get
        End Property

        Friend ReadOnly Property IsAssociation As Boolean
            Get
                Return Owner IsNot Nothing
            End Get
        End Property

#Region "Loading"
        ''' <summary>Loads the objects once: by criteria, or for an association end the objects that point to the owner.</summary>
        Public Sub Load()
            If fLoaded OrElse fInitializing Then Return
            fLoaded = True
            Dim list As List(Of Object)
            Dim ci = ObjectClassInfo
            If Not LoadingEnabled OrElse ci Is Nothing Then
                list = New List(Of Object)
            ElseIf IsAssociation Then
                If RefMember Is Nothing Then
                    list = New List(Of Object)
                ElseIf RefMember.IsCollection Then
                    list = Owner.Session.LoadManyToMany(Owner, OwnerMember)
                Else
                    list = Owner.Session.LoadAssociation(Owner, OwnerMember, RefMember)
                    If fCriteria IsNot Nothing Then
                        Dim ev As New ExpressionEvaluator(fCriteria)
                        list = list.Where(Function(o) ev.Fit(o)).ToList()
                    End If
                End If
            Else
                list = Session.QueryObjects(ci, fCriteria, CriteriaEvaluationBehavior = PersistentCriteriaEvaluationBehavior.InTransaction)
            End If
            list = Session.SortObjects(list, Sorting)
            If SkipReturnedObjects > 0 Then list = list.Skip(SkipReturnedObjects).ToList()
            If TopReturnedObjects > 0 Then list = list.Take(TopReturnedObjects).ToList()
            For Each o In fObjects
                Unhook(o)
            Next
            ' Objects added by hand before loading stay in the list.
            Dim added = fObjects.Where(Function(o) Not list.Contains(o)).ToList()
            fObjects.Clear()
            fObjects.AddRange(list)
            fObjects.AddRange(added)
            For Each o In fObjects
                Hook(o)
            Next
            fVisible = Nothing
        End Sub

        Public Sub Reload()
            If fLoaded Then Invalidate() Else OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
        End Sub

        ''' <summary>Drops the loaded objects so the next read loads again; a bound list hears a reset.</summary>
        Friend Sub Invalidate()
            If Not fLoaded Then Return
            For Each o In fObjects
                Unhook(o)
            Next
            fObjects.Clear()
            fLoaded = False
            fVisible = Nothing
            OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
        End Sub

        Private Sub Hook(o As Object)
            Dim p = TryCast(o, PersistentBase)
            If p IsNot Nothing Then AddHandler p.Changed, AddressOf ItemChanged
        End Sub

        Private Sub Unhook(o As Object)
            Dim p = TryCast(o, PersistentBase)
            If p IsNot Nothing Then RemoveHandler p.Changed, AddressOf ItemChanged
        End Sub

        Private Sub ItemChanged(sender As Object, e As ObjectChangeEventArgs)
            If DirectCast(sender, PersistentBase).IsDeleted Then
                BaseRemove(sender)
                Return
            End If
            Dim i = Visible.IndexOf(sender)
            If i >= 0 Then OnListChanged(New ListChangedEventArgs(ListChangedType.ItemChanged, i))
        End Sub

        Private ReadOnly Property Visible As List(Of Object)
            Get
                Load()
                If fVisible Is Nothing Then
                    If fFilter Is Nothing Then
                        fVisible = fObjects
                    Else
                        Dim ev As New ExpressionEvaluator(fFilter)
                        fVisible = fObjects.Where(Function(o) ev.Fit(o)).ToList()
                    End If
                End If
                Return fVisible
            End Get
        End Property

        Protected Overridable Sub OnListChanged(e As ListChangedEventArgs)
            RaiseEvent ListChanged(Me, e)
        End Sub

        Protected Overridable Sub OnCollectionChanged(e As XPCollectionChangedEventArgs)
            RaiseEvent CollectionChanged(Me, e)
        End Sub
#End Region

#Region "List"
        Public ReadOnly Property Count As Integer Implements ICollection.Count
            Get
                Return Visible.Count
            End Get
        End Property

        Protected Function BaseGetObject(index As Integer) As Object
            Return Visible(index)
        End Function

        Default Public ReadOnly Property Item(index As Integer) As Object
            Get
                Return Visible(index)
            End Get
        End Property

        Private Property IListItem(index As Integer) As Object Implements IList.Item
            Get
                Return Visible(index)
            End Get
            Set(value As Object)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Function BaseIndexOf(theObject As Object) As Integer
            Return Visible.IndexOf(theObject)
        End Function

        Public Function IsValidIndex(index As Integer) As Boolean
            Return index >= 0 AndAlso index < Count
        End Function

        ''' <summary>Adds to the list; on a one-to-many association end it also points the object's reference at the owner.</summary>
        Public Function BaseAdd(newObject As Object) As Integer
            Load()
            Dim i = fObjects.IndexOf(newObject)
            If i >= 0 Then Return Visible.IndexOf(newObject)
            OnCollectionChanged(New XPCollectionChangedEventArgs(XPCollectionChangedType.BeforeAdd, newObject, -1))
            fObjects.Add(newObject)
            Hook(newObject)
            fVisible = Nothing
            Dim index = Visible.IndexOf(newObject)
            If index >= 0 Then OnListChanged(New ListChangedEventArgs(ListChangedType.ItemAdded, index))
            OnCollectionChanged(New XPCollectionChangedEventArgs(XPCollectionChangedType.AfterAdd, newObject, index))
            If IsAssociation AndAlso RefMember IsNot Nothing AndAlso Not RefMember.IsCollection AndAlso RefMember.GetValue(newObject) IsNot Owner Then RefMember.SetValue(newObject, Owner)
            Return index
        End Function

        ''' <summary>Removes from the list only.</summary>
        Public Function BaseRemove(theObject As Object) As Boolean
            Load()
            Dim index = Visible.IndexOf(theObject)
            If Not fObjects.Contains(theObject) Then Return False
            OnCollectionChanged(New XPCollectionChangedEventArgs(XPCollectionChangedType.BeforeRemove, theObject, index))
            fObjects.Remove(theObject)
            Unhook(theObject)
            fVisible = Nothing
            If index >= 0 Then OnListChanged(New ListChangedEventArgs(ListChangedType.ItemDeleted, index))
            OnCollectionChanged(New XPCollectionChangedEventArgs(XPCollectionChangedType.AfterRemove, theObject, index))
            Return True
        End Function

        ''' <summary>Adds an object; on an association end it also points the object's reference at the owner.</summary>
        Protected Function AddObject(newObject As Object) As Integer
            Dim index = BaseAdd(newObject)
            If IsAssociation AndAlso RefMember IsNot Nothing AndAlso Not RefMember.IsCollection AndAlso RefMember.GetValue(newObject) IsNot Owner Then RefMember.SetValue(newObject, Owner)
            If IsAssociation AndAlso RefMember IsNot Nothing AndAlso RefMember.IsCollection Then LinkChanged(newObject, True)
            Return Visible.IndexOf(newObject)
        End Function

        Protected Function RemoveObject(theObject As Object) As Boolean
            Dim removed = BaseRemove(theObject)
            If IsAssociation AndAlso RefMember IsNot Nothing AndAlso Not RefMember.IsCollection AndAlso RefMember.GetValue(theObject) Is Owner Then RefMember.SetValue(theObject, Nothing)
            If IsAssociation AndAlso RefMember IsNot Nothing AndAlso RefMember.IsCollection Then LinkChanged(theObject, False)
            If DeleteObjectOnRemove Then Session.Delete(theObject)
            Return removed
        End Function

        ''' <summary>Many-to-many: the other object's collection follows, and both objects count as changed.</summary>
        Private Sub LinkChanged(other As Object, added As Boolean)
            Dim p = TryCast(other, PersistentBase)
            If p Is Nothing Then Return
            Dim oc = TryCast(RefMember.GetValue(p), XPBaseCollection)
            If oc IsNot Nothing Then
                If added AndAlso oc.BaseIndexOf(Owner) < 0 Then oc.BaseAdd(Owner)
                If Not added Then oc.BaseRemove(Owner)
            End If
            Owner.Session.MarkChanged(Owner)
            Owner.Session.MarkChanged(p)
        End Sub

        ''' <summary>Makes the loaded objects equal to the given ones (nested commit of a many-to-many end).</summary>
        Friend Sub SetLinkedObjects(objects As List(Of Object))
            Load()
            For Each o In fObjects.Where(Function(x) Not objects.Contains(x)).ToList()
                RemoveObject(o)
            Next
            For Each o In objects
                If Not fObjects.Contains(o) Then AddObject(o)
            Next
        End Sub

        Friend ReadOnly Property LoadedObjects As List(Of Object)
            Get
                Return If(fLoaded, fObjects, Nothing)
            End Get
        End Property

        Private Function IListAdd(value As Object) As Integer Implements IList.Add
            Return AddObject(value)
        End Function

        Private Sub IListRemove(value As Object) Implements IList.Remove
            RemoveObject(value)
        End Sub

        Private Sub IListRemoveAt(index As Integer) Implements IList.RemoveAt
            RemoveObject(Visible(index))
        End Sub

        Private Sub IListInsert(index As Integer, value As Object) Implements IList.Insert
            AddObject(value)
        End Sub

        Private Sub IListClear() Implements IList.Clear
            For Each o In Visible.ToList()
                RemoveObject(o)
            Next
        End Sub

        Private Function IListContains(value As Object) As Boolean Implements IList.Contains
            Return Visible.Contains(value)
        End Function

        Private Function IListIndexOf(value As Object) As Integer Implements IList.IndexOf
            Return Visible.IndexOf(value)
        End Function

        Private ReadOnly Property IsReadOnly As Boolean Implements IList.IsReadOnly
            Get
                Return False
            End Get
        End Property

        Private ReadOnly Property IsFixedSize As Boolean Implements IList.IsFixedSize
            Get
                Return False
            End Get
        End Property

        Private Sub CopyTo(array As Array, index As Integer) Implements ICollection.CopyTo
            For Each o In Visible
                array.SetValue(o, index)
                index += 1
            Next
        End Sub

        Private ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
            Get
                Return Me
            End Get
        End Property

        Private ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Visible.ToList().GetEnumerator()
        End Function
#End Region

#Region "Binding"
        Private Function AddNew() As Object Implements IBindingList.AddNew
            Dim ci = ObjectClassInfo
            Dim obj = Activator.CreateInstance(ci.ClassType, Session)
            fAdding = obj
            AddObject(obj)
            Return obj
        End Function

        Private Sub CancelNew(itemIndex As Integer) Implements ICancelAddNew.CancelNew
            If fAdding IsNot Nothing AndAlso Visible.IndexOf(fAdding) = itemIndex Then
                Dim obj = fAdding
                fAdding = Nothing
                RemoveObject(obj)
                Session.Delete(obj)
            End If
        End Sub

        Private Sub EndNew(itemIndex As Integer) Implements ICancelAddNew.EndNew
            fAdding = Nothing
        End Sub

        Private ReadOnly Property SupportsChangeNotification As Boolean Implements IBindingList.SupportsChangeNotification
            Get
                Return True
            End Get
        End Property

        Private ReadOnly Property SupportsSearching As Boolean Implements IBindingList.SupportsSearching
            Get
                Return True
            End Get
        End Property

        Private ReadOnly Property SupportsSorting As Boolean Implements IBindingList.SupportsSorting
            Get
                Return True
            End Get
        End Property

        Private ReadOnly Property IsSorted As Boolean Implements IBindingList.IsSorted
            Get
                Return Sorting.Count > 0
            End Get
        End Property

        Private ReadOnly Property SortProperty As PropertyDescriptor Implements IBindingList.SortProperty
            Get
                If Sorting.Count = 0 Then Return Nothing
                Return GetItemProperties(Nothing).Find(Sorting(0).PropertyName, False)
            End Get
        End Property

        Private ReadOnly Property BindingSortDirection As ListSortDirection Implements IBindingList.SortDirection
            Get
                Return If(Sorting.Count > 0 AndAlso Sorting(0).Direction = DB.SortingDirection.Descending, ListSortDirection.Descending, ListSortDirection.Ascending)
            End Get
        End Property

        Private Sub AddIndex([property] As PropertyDescriptor) Implements IBindingList.AddIndex
        End Sub

        Private Sub RemoveIndex([property] As PropertyDescriptor) Implements IBindingList.RemoveIndex
        End Sub

        Private Sub ApplySort([property] As PropertyDescriptor, direction As ListSortDirection) Implements IBindingList.ApplySort
            Sorting.Clear()
            Sorting.Add(New SortProperty([property].Name, If(direction = ListSortDirection.Descending, DB.SortingDirection.Descending, DB.SortingDirection.Ascending)))
            Reload()
        End Sub

        Private Sub RemoveSort() Implements IBindingList.RemoveSort
            Sorting.Clear()
        End Sub

        Private Function Find([property] As PropertyDescriptor, key As Object) As Integer Implements IBindingList.Find
            For i = 0 To Count - 1
                If ExpressionEvaluator.Compare([property].GetValue(Visible(i)), key) = 0 Then Return i
            Next
            Return -1
        End Function

        Public Function GetItemProperties(listAccessors As PropertyDescriptor()) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            Dim ci = ObjectClassInfo
            If listAccessors IsNot Nothing AndAlso listAccessors.Length > 0 Then
                Dim last = TryCast(listAccessors(listAccessors.Length - 1), XPPropertyDescriptor)
                If last IsNot Nothing AndAlso last.MemberInfo IsNot Nothing AndAlso last.MemberInfo.IsCollection Then
                    Return XPPropertyDescriptorCollection.Create(Session, last.MemberInfo.CollectionElementType, Nothing)
                End If
            End If
            If ci Is Nothing Then Return New PropertyDescriptorCollection(Nothing)
            Return XPPropertyDescriptorCollection.Create(Session, ci, fDisplayable)
        End Function

        Public Function GetListName(listAccessors As PropertyDescriptor()) As String Implements ITypedList.GetListName
            Return If(ObjectClassInfo Is Nothing, String.Empty, ObjectClassInfo.ClassType.Name)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            fInitializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            fInitializing = False
            OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
        End Sub
#End Region

    End Class

    ''' <summary>A collection of persistent objects of a class given at run time (designer: ObjectType).</summary>
    Public Class XPCollection
        Inherits XPBaseCollection

        Private fClassInfo As XPClassInfo

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Sub New(session As Session, objectType As Type)
            Me.Session = session
            Me.ObjectType = objectType
        End Sub

        Public Sub New(session As Session, objectType As Type, loadingEnabled As Boolean)
            Me.New(session, objectType)
            Me.LoadingEnabled = loadingEnabled
        End Sub

        Public Sub New(session As Session, objectType As Type, criteria As CriteriaOperator, ParamArray sortProperties As SortProperty())
            Me.New(session, objectType)
            Me.Criteria = criteria
            Sorting.AddRange(sortProperties)
        End Sub

        Public Sub New(session As Session, classInfo As XPClassInfo, criteria As CriteriaOperator, ParamArray sortProperties As SortProperty())
            Me.Session = session
            fClassInfo = classInfo
            Me.Criteria = criteria
            Sorting.AddRange(sortProperties)
        End Sub

        Public Sub New(behavior As PersistentCriteriaEvaluationBehavior, session As Session, objectType As Type, criteria As CriteriaOperator)
            Me.New(session, objectType, criteria)
            CriteriaEvaluationBehavior = behavior
        End Sub

        Public Sub New(session As Session, theOwner As Object, refProperty As XPMemberInfo)
            Me.Session = session
            Dim member = refProperty
            Dim owner = DirectCast(theOwner, PersistentBase)
            fClassInfo = member.CollectionElementType
            Me.Owner = owner
            OwnerMember = member
            RefMember = member.GetAssociatedMember()
        End Sub

        <DefaultValue(GetType(Type), Nothing)>
        Public Property ObjectType As Type
            Get
                Return If(fClassInfo Is Nothing, Nothing, fClassInfo.ClassType)
            End Get
            Set(value As Type)
                fClassInfo = If(value Is Nothing, Nothing, XPDictionary.Default.GetClassInfo(value))
                Reload()
            End Set
        End Property

        Public Overrides ReadOnly Property ObjectClassInfo As XPClassInfo
            Get
                Return fClassInfo
            End Get
        End Property

        Public Function [Object](index As Integer) As Object
            Return Item(index)
        End Function

        Public Function Add(newObject As Object) As Integer
            Return AddObject(newObject)
        End Function

        Public Sub Remove(theObject As Object)
            RemoveObject(theObject)
        End Sub

        Public Function Contains(theObject As Object) As Boolean
            Return BaseIndexOf(theObject) >= 0
        End Function

        Public Function IndexOf(theObject As Object) As Integer
            Return BaseIndexOf(theObject)
        End Function

        Public Sub AddRange(objects As IEnumerable)
            For Each o In objects
                AddObject(o)
            Next
        End Sub
    End Class

    ''' <summary>A typed collection of persistent objects; also an association end (GetCollection) and a list for LINQ.</summary>
    Public Class XPCollection(Of T)
        Inherits XPBaseCollection
        Implements IList(Of T)

        Private ReadOnly fClassInfo As XPClassInfo = XPDictionary.Default.GetClassInfo(GetType(T))

        Public Sub New()
        End Sub

        Public Sub New(session As Session)
            Me.Session = session
        End Sub

        Public Sub New(session As Session, loadingEnabled As Boolean)
            Me.Session = session
            Me.LoadingEnabled = loadingEnabled
        End Sub

        Public Sub New(session As Session, criteria As CriteriaOperator, ParamArray sortProperties As SortProperty())
            Me.Session = session
            Me.Criteria = criteria
            Sorting.AddRange(sortProperties)
        End Sub

        Public Sub New(behavior As PersistentCriteriaEvaluationBehavior, session As Session, criteria As CriteriaOperator, ParamArray sortProperties As SortProperty())
            Me.New(session, criteria, sortProperties)
            CriteriaEvaluationBehavior = behavior
        End Sub

        Public Sub New(session As Session, originalCollection As IEnumerable(Of T))
            Me.New(session, False)
            For Each o In originalCollection
                BaseAdd(o)
            Next
        End Sub

        ''' <summary>The collection end of an association of the owner object (what GetCollection makes).</summary>
        Public Sub New(session As Session, theOwner As Object, refProperty As XPMemberInfo)
            Me.Session = session
            Me.Owner = DirectCast(theOwner, PersistentBase)
            OwnerMember = refProperty
            RefMember = refProperty.GetAssociatedMember()
        End Sub

        Public Overrides ReadOnly Property ObjectClassInfo As XPClassInfo
            Get
                Return fClassInfo
            End Get
        End Property

        Default Public Shadows Property Item(index As Integer) As T Implements IList(Of T).Item
            Get
                Return CType(MyBase.Item(index), T)
            End Get
            Set(value As T)
                Throw New NotSupportedException()
            End Set
        End Property

        ''' <summary>The object at a list index.</summary>
        Public Function [Object](index As Integer) As T
            Return Item(index)
        End Function

        Public Sub Add(newObject As T) Implements ICollection(Of T).Add
            AddObject(newObject)
        End Sub

        Public Sub AddRange(objects As IEnumerable(Of T))
            For Each o In objects
                AddObject(o)
            Next
        End Sub

        Public Function Remove(theObject As T) As Boolean Implements ICollection(Of T).Remove
            Return RemoveObject(theObject)
        End Function

        Public Function Contains(theObject As T) As Boolean Implements ICollection(Of T).Contains
            Return BaseIndexOf(theObject) >= 0
        End Function

        Public Function IndexOf(theObject As T) As Integer Implements IList(Of T).IndexOf
            Return BaseIndexOf(theObject)
        End Function

        Public Sub Insert(index As Integer, theObject As T) Implements IList(Of T).Insert
            AddObject(theObject)
        End Sub

        Public Sub RemoveAt(index As Integer) Implements IList(Of T).RemoveAt
            RemoveObject(MyBase.Item(index))
        End Sub

        Public Sub Clear() Implements ICollection(Of T).Clear
            For Each o In Me.ToList()
                RemoveObject(o)
            Next
        End Sub

        Public Sub CopyTo(array As T(), arrayIndex As Integer) Implements ICollection(Of T).CopyTo
            For Each o In Me
                array(arrayIndex) = o
                arrayIndex += 1
            Next
        End Sub

        Private ReadOnly Property CountOfT As Integer Implements ICollection(Of T).Count
            Get
                Return Count
            End Get
        End Property

        Private ReadOnly Property IsReadOnlyOfT As Boolean Implements ICollection(Of T).IsReadOnly
            Get
                Return False
            End Get
        End Property

        Public Shadows Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Dim items As New List(Of T)
            For Each o In DirectCast(Me, IEnumerable)
                items.Add(CType(o, T))
            Next
            Return items.GetEnumerator()
        End Function
    End Class

    ''' <summary>A LINQ source over the session's objects of a class.</summary>
    Public Class XPQuery(Of T)
        Implements IQueryable(Of T)

        Private ReadOnly fSession As Session

        Public Sub New(session As Session)
            fSession = session
        End Sub

        Private ReadOnly Property Query As IQueryable(Of T)
            Get
                ' Unlike XPO, whose XPQuery turns a LINQ expression into criteria that the data
                ' store runs, this stub asks the session for the objects of T with no criteria and
                ' wraps them for LINQ to Objects, so all filtering, sorting and projection happen
                ' in memory. Each read of Expression, Provider or GetEnumerator makes a fresh
                ' query this way.
                Return fSession.QueryObjects(fSession.GetClassInfo(GetType(T)), Nothing, False).Cast(Of T)().AsQueryable()
            End Get
        End Property

        Public ReadOnly Property ElementType As Type Implements IQueryable.ElementType
            Get
                Return GetType(T)
            End Get
        End Property

        Public ReadOnly Property Expression As Linq.Expressions.Expression Implements IQueryable.Expression
            Get
                Return Query.Expression
            End Get
        End Property

        Public ReadOnly Property Provider As IQueryProvider Implements IQueryable.Provider
            Get
                Return Query.Provider
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Query.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
