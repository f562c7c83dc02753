' Stand-in for XPO's XPView: rows of property values (optionally grouped with aggregates) over a class, as a bindable list.
Imports System.Threading
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo.Metadata

Namespace DevExpress.Xpo

    Public Delegate Sub AsyncLoadObjectsCallback(result As ICollection(), ex As Exception)

    Public Class ViewProperty
        Public Sub New()
        End Sub

        Public Sub New(name As String, sorting As SortDirection, [property] As CriteriaOperator, group As Boolean, fetch As Boolean)
            Me.Name = name
            Me.Sorting = sorting
            Me.Property = [property]
            Me.Group = group
            Me.Fetch = fetch
        End Sub

        Public Sub New(name As String, sorting As SortDirection, [property] As String, group As Boolean, fetch As Boolean)
            Me.New(name, sorting, CriteriaOperator.Parse([property]), group, fetch)
        End Sub

        Public Property Name As String
        Public Property Sorting As SortDirection
        Public Property [Property] As CriteriaOperator
        Public Property Group As Boolean
        Public Property Fetch As Boolean = True
    End Class

    Public Class ViewPropertiesCollection
        Inherits System.Collections.ObjectModel.Collection(Of ViewProperty)

        Friend Owner As XPView

        Public Overloads Function Add(name As String, [property] As CriteriaOperator) As ViewProperty
            Dim p As New ViewProperty(name, SortDirection.None, [property], False, True)
            Add(p)
            Return p
        End Function

        Public Sub AddRange(properties As IEnumerable(Of ViewProperty))
            For Each p In properties
                Add(p)
            Next
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As ViewProperty
            Get
                Return Me.FirstOrDefault(Function(p) p.Name = name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As ViewProperty)
            MyBase.InsertItem(index, item)
            Owner?.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Owner?.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner?.Invalidate()
        End Sub
    End Class

    ''' <summary>One row of an XPView: values by property name or index.</summary>
    Public Class ViewRecord
        Implements ICustomTypeDescriptor, IEvaluatorSource

        Private ReadOnly fValues As Object()

        Friend Sub New(view As XPView, values As Object(), source As Object)
            Me.View = view
            fValues = values
            Me.Source = source
        End Sub

        Public ReadOnly Property View As XPView
        Friend ReadOnly Property Source As Object

        Default Public ReadOnly Property Item(index As Integer) As Object
            Get
                Return fValues(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Dim i = View.IndexOfProperty(name)
                If i < 0 Then Throw New ArgumentException("The view has no property " & name)
                Return fValues(i)
            End Get
        End Property

        Default Public ReadOnly Property Item([property] As OperandProperty) As Object
            Get
                Return Item([property].PropertyName)
            End Get
        End Property

        ''' <summary>The object the row stands for (by the key in the row, else the row's first object).</summary>
        Public Function GetObject() As Object
            Dim ci = View.ObjectClassInfo
            If ci IsNot Nothing AndAlso ci.KeyProperty IsNot Nothing Then
                Dim i = View.IndexOfProperty(ci.KeyProperty.Name)
                If i >= 0 Then Return View.Session.GetObjectByKey(ci, fValues(i))
            End If
            Return Source
        End Function

        Private Function TryGetMember(name As String, ByRef value As Object) As Boolean Implements IEvaluatorSource.TryGetMember
            If name = "__Source" Then value = Source : Return True
            Dim i = View.IndexOfProperty(name)
            If i < 0 Then Return False
            value = fValues(i)
            Return True
        End Function

        Private Function JoinObjects(typeName As String) As IEnumerable Implements IEvaluatorSource.JoinObjects
            Return View.Session.QueryObjects(View.Session.Dictionary.QueryClassInfo(typeName), Nothing, True)
        End Function

        Private Function KeyValue() As Object Implements IEvaluatorSource.KeyValue
            Dim ci = View.ObjectClassInfo
            If ci Is Nothing OrElse ci.KeyProperty Is Nothing Then Return Nothing
            Dim i = View.IndexOfProperty(ci.KeyProperty.Name)
            Return If(i < 0, Nothing, fValues(i))
        End Function

        Private Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return View.GetItemProperties(Nothing)
        End Function

        Private Function GetProperties(attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
            Return View.GetItemProperties(Nothing)
        End Function

        Private Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
            Return AttributeCollection.Empty
        End Function

        Private Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
            Return NameOf(ViewRecord)
        End Function

        Private Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
            Return Nothing
        End Function

        Private Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
            Return Nothing
        End Function

        Private Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
            Return Nothing
        End Function

        Private Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
            Return Nothing
        End Function

        Private Function GetEditor(editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
            Return Nothing
        End Function

        Private Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return EventDescriptorCollection.Empty
        End Function

        Private Function GetEvents(attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
            Return EventDescriptorCollection.Empty
        End Function

        Private Function GetPropertyOwner(pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
            Return Me
        End Function
    End Class

    ''' <summary>A column of an XPView as seen by a grid.</summary>
    Public Class ViewRecordPropertyDescriptor
        Inherits PropertyDescriptor

        Private ReadOnly fIndex As Integer
        Private ReadOnly fType As Type

        Public Sub New(name As String, index As Integer, propertyType As Type)
            MyBase.New(name, Nothing)
            fIndex = index
            fType = propertyType
        End Sub

        Public Overrides ReadOnly Property ComponentType As Type
            Get
                Return GetType(ViewRecord)
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType As Type
            Get
                Return fType
            End Get
        End Property

        Public Overrides Function CanResetValue(component As Object) As Boolean
            Return False
        End Function

        Public Overrides Function GetValue(component As Object) As Object
            Dim r = TryCast(component, ViewRecord)
            Return If(r Is Nothing, Nothing, r(fIndex))
        End Function

        Public Overrides Sub ResetValue(component As Object)
        End Sub

        Public Overrides Sub SetValue(component As Object, value As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
            Return False
        End Function
    End Class

    ''' <summary>Rows of property values over the objects of a class; group properties make one row per group with aggregate columns.</summary>
    Public Class XPView
        Inherits Component
        Implements IBindingList, ITypedList, ISupportInitialize

        Private fSession As Session
        Private fClassInfo As XPClassInfo
        Private fCriteria As CriteriaOperator
        Private fFilter As CriteriaOperator
        Private fAll As List(Of ViewRecord)
        Private fRows As List(Of ViewRecord)
        Private fTop As Integer
        Private ReadOnly fLock As New Object()

        Public Sub New()
            Properties = New ViewPropertiesCollection() With {.Owner = Me}
            Sorting = New SortingCollection()
            AddHandler Sorting.Changed, Sub() Invalidate()
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container?.Add(Me)
        End Sub

        Public Sub New(session As Session, objectType As Type)
            Me.New()
            fSession = session
            Me.ObjectType = objectType
        End Sub

        Public Sub New(session As Session, classInfo As XPClassInfo)
            Me.New()
            fSession = session
            fClassInfo = classInfo
        End Sub

        Public Sub New(session As Session, objectType As Type, properties As String, criteria As CriteriaOperator)
            Me.New(session, objectType)
            If Not String.IsNullOrEmpty(properties) Then
                For Each p In properties.Split(";"c)
                    If p.Trim() <> "" Then AddProperty(p.Trim())
                Next
            End If
            fCriteria = criteria
        End Sub

        Public Sub New(session As Session, classInfo As XPClassInfo, properties As String, criteria As CriteriaOperator)
            Me.New(session, classInfo.ClassType, properties, criteria)
        End Sub

        Public Event ListChanged As ListChangedEventHandler Implements IBindingList.ListChanged

        Public Property Session As Session
            Get
                Return If(fSession, XpoDefault.Session)
            End Get
            Set(value As Session)
                fSession = value
                Invalidate()
            End Set
        End Property

        Public Property ObjectType As Type
            Get
                Return If(fClassInfo Is Nothing, Nothing, fClassInfo.ClassType)
            End Get
            Set(value As Type)
                fClassInfo = If(value Is Nothing, Nothing, XPDictionary.Default.GetClassInfo(value))
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property ObjectClassInfo As XPClassInfo
            Get
                Return fClassInfo
            End Get
        End Property

        Public ReadOnly Property Properties As ViewPropertiesCollection
        Public ReadOnly Property Sorting As SortingCollection

        Public Property Criteria As CriteriaOperator
            Get
                Return fCriteria
            End Get
            Set(value As CriteriaOperator)
                fCriteria = value
                Invalidate()
            End Set
        End Property

        Public Property Filter As CriteriaOperator
            Get
                Return fFilter
            End Get
            Set(value As CriteriaOperator)
                fFilter = value
                SyncLock fLock
                    fRows = Nothing
                End SyncLock
                RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, -1))
            End Set
        End Property

        Public Property TopReturnedRecords As Integer
            Get
                Return fTop
            End Get
            Set(value As Integer)
                fTop = value
                Invalidate()
            End Set
        End Property

        Public Property SkipReturnedRecords As Integer
        Public Property CriteriaEvaluationBehavior As PersistentCriteriaEvaluationBehavior

        ''' <summary>The loaded rows as a bindable list (the view itself).</summary>
        Public ReadOnly Property TargetCollection As IList
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property IsLoaded As Boolean
            Get
                Return fAll IsNot Nothing
            End Get
        End Property

        Public Function AddProperty(name As String) As ViewProperty
            Return AddProperty(name, New OperandProperty(name))
        End Function

        Public Function AddProperty([property] As OperandProperty) As ViewProperty
            Return AddProperty([property].PropertyName, New OperandProperty([property].PropertyName))
        End Function

        Public Function AddProperty(name As String, [property] As CriteriaOperator) As ViewProperty
            Return AddProperty(name, [property], False, True, SortDirection.None)
        End Function

        Public Function AddProperty(name As String, [property] As String) As ViewProperty
            Return AddProperty(name, CriteriaOperator.Parse([property]))
        End Function

        Public Function AddProperty(name As String, [property] As CriteriaOperator, group As Boolean) As ViewProperty
            Return AddProperty(name, [property], group, True, SortDirection.None)
        End Function

        Public Function AddProperty(name As String, [property] As CriteriaOperator, group As Boolean, fetch As Boolean) As ViewProperty
            Return AddProperty(name, [property], group, fetch, SortDirection.None)
        End Function

        Public Function AddProperty(name As String, [property] As CriteriaOperator, group As Boolean, fetch As Boolean, sorting As SortDirection) As ViewProperty
            Dim p As New ViewProperty(name, sorting, [property], group, fetch)
            Properties.Add(p)
            Return p
        End Function

        Public Function AddProperty(name As String, [property] As String, group As Boolean, fetch As Boolean, sorting As SortDirection) As ViewProperty
            Return AddProperty(name, CriteriaOperator.Parse([property]), group, fetch, sorting)
        End Function

        Friend Function IndexOfProperty(name As String) As Integer
            For i = 0 To Properties.Count - 1
                If String.Equals(Properties(i).Name, name, StringComparison.Ordinal) Then Return i
            Next
            For i = 0 To Properties.Count - 1
                If String.Equals(Properties(i).Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Friend Sub Invalidate()
            SyncLock fLock
                Dim wasLoaded = fAll IsNot Nothing
                fAll = Nothing
                fRows = Nothing
                If Not wasLoaded Then Return
            End SyncLock
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, -1))
        End Sub

        Public Sub Reload()
            SyncLock fLock
                fAll = Nothing
                fRows = Nothing
            End SyncLock
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, -1))
        End Sub

        ''' <summary>Loads now and runs the callback afterwards on the caller's synchronization context.</summary>
        Public Sub LoadAsync(callback As AsyncLoadObjectsCallback)
            Dim ex As Exception = Nothing
            Try
                Reload()
                EnsureLoaded()
            Catch e As Exception
                ex = e
            End Try
            If callback Is Nothing Then Return
            Dim result As ICollection() = If(ex Is Nothing, New ICollection() {Rows.ToList()}, Nothing)
            Dim context = SynchronizationContext.Current
            If context Is Nothing Then
                callback(result, ex)
            Else
                context.Post(Sub(state) callback(result, ex), Nothing)
            End If
        End Sub

        Public Sub LoadAsync()
            LoadAsync(Nothing)
        End Sub

        Private Sub EnsureLoaded()
            SyncLock fLock
                If fAll IsNot Nothing Then Return
                fAll = BuildRecords()
                fRows = Nothing
            End SyncLock
        End Sub

        Private ReadOnly Property Rows As List(Of ViewRecord)
            Get
                EnsureLoaded()
                SyncLock fLock
                    If fRows Is Nothing Then
                        If fFilter Is Nothing Then
                            fRows = fAll
                        Else
                            Dim ev As New ExpressionEvaluator(fFilter)
                            fRows = fAll.Where(Function(r) ev.Fit(r)).ToList()
                        End If
                    End If
                    Return fRows
                End SyncLock
            End Get
        End Property

        Private Function BuildRecords() As List(Of ViewRecord)
            Dim result As New List(Of ViewRecord)
            If fClassInfo Is Nothing Then Return result
            ' Builds the rows in memory: the session returns the class's objects, and
            ' ExpressionEvaluator then works out each column, the grouping, the aggregates, the
            ' sort and the skip and top. XPO's XPView instead sends a select to the data store and
            ' gets the grouped and aggregated rows back from it.
            Dim objects = Session.QueryObjects(fClassInfo, fCriteria, CriteriaEvaluationBehavior = PersistentCriteriaEvaluationBehavior.InTransaction)
            Dim props = Properties.ToList()
            Dim evs = props.Select(Function(p) New ExpressionEvaluator(If(p.Property, New OperandProperty(p.Name)))).ToList()
            Dim groupIdx = Enumerable.Range(0, props.Count).Where(Function(i) props(i).Group).ToList()
            If groupIdx.Count = 0 AndAlso props.Any(Function(p) TypeOf p.Property Is AggregateOperand AndAlso DirectCast(p.Property, AggregateOperand).IsTopLevel) Then
                ' Only top-level aggregates: one row over every object.
                result.Add(MakeRow(props, evs, objects, If(objects.FirstOrDefault(), Nothing)))
            ElseIf groupIdx.Count = 0 Then
                For Each o In objects
                    Dim values(props.Count - 1) As Object
                    For i = 0 To props.Count - 1
                        values(i) = SafeEvaluate(evs(i), o)
                    Next
                    result.Add(New ViewRecord(Me, values, o))
                Next
            Else
                Dim groups As New List(Of KeyValuePair(Of Object(), List(Of Object)))
                For Each o In objects
                    Dim key = groupIdx.Select(Function(i) SafeEvaluate(evs(i), o)).ToArray()
                    Dim found = groups.FindIndex(Function(g) Enumerable.Range(0, key.Length).All(Function(k) ExpressionEvaluator.Compare(g.Key(k), key(k)) = 0))
                    If found < 0 Then
                        groups.Add(New KeyValuePair(Of Object(), List(Of Object))(key, New List(Of Object) From {o}))
                    Else
                        groups(found).Value.Add(o)
                    End If
                Next
                For Each g In groups
                    result.Add(MakeRow(props, evs, g.Value, g.Value(0)))
                Next
            End If
            Dim rows = result.Cast(Of Object)().ToList()
            Dim sorts As New List(Of SortProperty)
            For Each p In props
                If p.Sorting <> SortDirection.None Then sorts.Add(New SortProperty(New OperandProperty(p.Name), If(p.Sorting = SortDirection.Descending, DB.SortingDirection.Descending, DB.SortingDirection.Ascending)))
            Next
            For Each s In Sorting
                Dim name = s.PropertyName
                If IndexOfProperty(name) >= 0 OrElse Not TypeOf s.Property Is OperandProperty Then
                    sorts.Add(s)
                Else
                    ' A sort on a property that is not a column sorts by the row's object.
                    sorts.Add(New SortProperty(New OperandProperty("__Source." & name), s.Direction))
                End If
            Next
            rows = Session.SortObjects(rows, sorts)
            If SkipReturnedRecords > 0 Then rows = rows.Skip(SkipReturnedRecords).ToList()
            If fTop > 0 Then rows = rows.Take(fTop).ToList()
            Return rows.Cast(Of ViewRecord)().ToList()
        End Function

        Private Function MakeRow(props As List(Of ViewProperty), evs As List(Of ExpressionEvaluator), group As List(Of Object), first As Object) As ViewRecord
            Dim values(props.Count - 1) As Object
            For i = 0 To props.Count - 1
                evs(i).TopLevelObjects = group
                values(i) = SafeEvaluate(evs(i), first)
                ' A grouped reference gives its key, as a GROUP BY over the reference's column does.
                If props(i).Group AndAlso TypeOf values(i) Is PersistentBase Then values(i) = Session.GetClassInfo(values(i)).GetId(values(i))
                evs(i).TopLevelObjects = Nothing
            Next
            Return New ViewRecord(Me, values, first)
        End Function

        Private Shared Function SafeEvaluate(ev As ExpressionEvaluator, o As Object) As Object
            Try
                Return ev.Evaluate(o)
            Catch ex As InvalidPropertyPathException
                Return Nothing
            Catch ex As NullReferenceException
                Return Nothing
            End Try
        End Function

        ''' <summary>A function, so code can call it as a statement to load the rows.</summary>
        Public Function Count() As Integer
            Return Rows.Count
        End Function

        Private ReadOnly Property ICollectionCount As Integer Implements ICollection.Count
            Get
                Return Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ViewRecord
            Get
                Return Rows(index)
            End Get
        End Property

        Private Property IListItem(index As Integer) As Object Implements IList.Item
            Get
                Return Rows(index)
            End Get
            Set(value As Object)
                Throw New NotSupportedException()
            End Set
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.ToList().GetEnumerator()
        End Function

        Public Function IndexOf(record As Object) As Integer Implements IList.IndexOf
            Return Rows.IndexOf(TryCast(record, ViewRecord))
        End Function

        Public Function Contains(record As Object) As Boolean Implements IList.Contains
            Return IndexOf(record) >= 0
        End Function

        Private Function Add(value As Object) As Integer Implements IList.Add
            Throw New NotSupportedException()
        End Function

        Private Sub Clear() Implements IList.Clear
            Throw New NotSupportedException()
        End Sub

        Private Sub Insert(index As Integer, value As Object) Implements IList.Insert
            Throw New NotSupportedException()
        End Sub

        Private Sub Remove(value As Object) Implements IList.Remove
            Throw New NotSupportedException()
        End Sub

        Private Sub RemoveAt(index As Integer) Implements IList.RemoveAt
            Throw New NotSupportedException()
        End Sub

        Private ReadOnly Property IsReadOnly As Boolean Implements IList.IsReadOnly
            Get
                Return True
            End Get
        End Property

        Private ReadOnly Property IsFixedSize As Boolean Implements IList.IsFixedSize
            Get
                Return True
            End Get
        End Property

        Private Sub CopyTo(array As Array, index As Integer) Implements ICollection.CopyTo
            For Each r In Rows
                array.SetValue(r, index)
                index += 1
            Next
        End Sub

        Private ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
            Get
                Return fLock
            End Get
        End Property

        Private ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Private ReadOnly Property AllowEdit As Boolean Implements IBindingList.AllowEdit
            Get
                Return False
            End Get
        End Property

        Private ReadOnly Property AllowNew As Boolean Implements IBindingList.AllowNew
            Get
                Return False
            End Get
        End Property

        Private ReadOnly Property AllowRemove As Boolean Implements IBindingList.AllowRemove
            Get
                Return False
            End Get
        End Property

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
                Return If(Sorting.Count = 0, Nothing, GetItemProperties(Nothing).Find(Sorting(0).PropertyName, False))
            End Get
        End Property

        Private ReadOnly Property BindingSortDirection As ListSortDirection Implements IBindingList.SortDirection
            Get
                Return If(Sorting.Count > 0 AndAlso Sorting(0).Direction = DB.SortingDirection.Descending, ListSortDirection.Descending, ListSortDirection.Ascending)
            End Get
        End Property

        Private Function AddNew() As Object Implements IBindingList.AddNew
            Throw New NotSupportedException()
        End Function

        Private Sub AddIndex([property] As PropertyDescriptor) Implements IBindingList.AddIndex
        End Sub

        Private Sub RemoveIndex([property] As PropertyDescriptor) Implements IBindingList.RemoveIndex
        End Sub

        Private Sub ApplySort([property] As PropertyDescriptor, direction As ListSortDirection) Implements IBindingList.ApplySort
            Sorting.Clear()
            Sorting.Add(New SortProperty(New OperandProperty([property].Name), If(direction = ListSortDirection.Descending, DB.SortingDirection.Descending, DB.SortingDirection.Ascending)))
        End Sub

        Private Sub RemoveSort() Implements IBindingList.RemoveSort
            Sorting.Clear()
        End Sub

        Private Function Find([property] As PropertyDescriptor, key As Object) As Integer Implements IBindingList.Find
            Dim i = IndexOfProperty([property].Name)
            If i < 0 Then Return -1
            Return Rows.FindIndex(Function(r) ExpressionEvaluator.Compare(r(i), key) = 0)
        End Function

        ''' <summary>One descriptor per view property, typed from the class member where the property is a plain path.</summary>
        Public Function GetItemProperties(listAccessors As PropertyDescriptor()) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            Dim list As New List(Of PropertyDescriptor)
            For i = 0 To Properties.Count - 1
                list.Add(New ViewRecordPropertyDescriptor(Properties(i).Name, i, PropertyTypeOf(Properties(i))))
            Next
            Return New PropertyDescriptorCollection(list.ToArray())
        End Function

        Private Function PropertyTypeOf(p As ViewProperty) As Type
            Dim op = TryCast(p.Property, OperandProperty)
            If op IsNot Nothing AndAlso fClassInfo IsNot Nothing Then
                Dim t = XPPropertyDescriptor.PathType(fClassInfo, op.PropertyName)
                If t IsNot Nothing Then Return t
            End If
            Dim agg = TryCast(p.Property, AggregateOperand)
            If agg IsNot Nothing AndAlso (agg.AggregateType = Aggregate.Count) Then Return GetType(Integer)
            If agg IsNot Nothing AndAlso agg.AggregateType = Aggregate.Exists Then Return GetType(Boolean)
            If agg IsNot Nothing AndAlso TypeOf agg.AggregatedExpression Is OperandProperty AndAlso agg.IsTopLevel AndAlso fClassInfo IsNot Nothing Then
                Dim t = XPPropertyDescriptor.PathType(fClassInfo, DirectCast(agg.AggregatedExpression, OperandProperty).PropertyName)
                If t IsNot Nothing Then Return t
            End If
            Return GetType(Object)
        End Function

        Public Function GetListName(listAccessors As PropertyDescriptor()) As String Implements ITypedList.GetListName
            Return If(fClassInfo Is Nothing, String.Empty, fClassInfo.ClassType.Name)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
