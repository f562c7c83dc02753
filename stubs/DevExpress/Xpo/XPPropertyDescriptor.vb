' Stand-in for XPO's XPPropertyDescriptor: a bindable property path (A.B, Ref!, Ref!Key) on a persistent class.
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo.Metadata
Imports DevExpress.Xpo.Metadata.Helpers

Namespace DevExpress.Xpo

    Public Class XPPropertyDescriptor
        Inherits PropertyDescriptor

        Private ReadOnly fSession As Session
        Private ReadOnly fClassInfo As XPClassInfo
        Private ReadOnly fType As Type
        Private ReadOnly fHandlers As New Dictionary(Of Object, PropertyChangedEventHandler)(RefComparer.Instance)

        Public Sub New(session As Session, classInfo As XPClassInfo, propertyName As String)
            MyBase.New(propertyName, Nothing)
            fSession = session
            fClassInfo = classInfo
            Dim path = MemberInfoCollection.TryParsePath(classInfo, propertyName)
            If path IsNot Nothing AndAlso path.Count > 0 Then MemberInfo = path(path.Count - 1)
            fType = If(PathType(classInfo, propertyName), GetType(Object))
        End Sub

        ''' <summary>The last member of the path (Nothing for This).</summary>
        Public ReadOnly Property MemberInfo As XPMemberInfo

        ''' <summary>The type a path yields: the member's type, the referenced key's type for Ref!Key, the class for This.</summary>
        Public Shared Function PathType(ci As XPClassInfo, path As String) As Type
            If path = "This" Then Return ci.ClassType
            Dim members = MemberInfoCollection.TryParsePath(ci, path)
            If members Is Nothing OrElse members.Count = 0 Then Return Nothing
            Dim last = members(members.Count - 1)
            If path.EndsWith("!Key") AndAlso last.ReferenceType IsNot Nothing AndAlso last.ReferenceType.KeyProperty IsNot Nothing Then Return last.ReferenceType.KeyProperty.MemberType
            Return last.MemberType
        End Function

        Public Overrides ReadOnly Property DisplayName As String
            Get
                Return If(MemberInfo Is Nothing OrElse Name.Contains("."c) OrElse Name.Contains("!"c), Name, MemberInfo.DisplayName)
            End Get
        End Property

        Public Overrides ReadOnly Property IsBrowsable As Boolean
            Get
                ' This is the object itself (PersistentBase.This, not browsable).
                If Name = "This" Then Return False
                Dim b = If(MemberInfo Is Nothing, Nothing, TryCast(MemberInfo.FindAttributeInfo(GetType(BrowsableAttribute)), BrowsableAttribute))
                Return b Is Nothing OrElse b.Browsable
            End Get
        End Property

        Public Overrides ReadOnly Property ComponentType As Type
            Get
                Return fClassInfo.ClassType
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly As Boolean
            Get
                Return Name = "This" OrElse MemberInfo Is Nothing OrElse MemberInfo.IsReadOnly OrElse MemberInfo.IsCollection
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType As Type
            Get
                Return fType
            End Get
        End Property

        Public Overrides Function GetValue(component As Object) As Object
            Try
                Return ExpressionEvaluator.GetPathValue(component, Name)
            Catch ex As InvalidPropertyPathException
                Return Nothing
            End Try
        End Function

        ''' <summary>Sets the last member of the path; Ref!Key looks the object up by key in the component's session.</summary>
        Public Overrides Sub SetValue(component As Object, value As Object)
            If IsReadOnly Then Return
            Dim target = component
            Dim dot = Name.LastIndexOf("."c)
            If dot > 0 Then target = ExpressionEvaluator.GetPathValue(component, Name.Substring(0, dot))
            If target Is Nothing Then Return
            If TypeOf value Is DBNull Then value = Nothing
            If Name.EndsWith("!Key") AndAlso MemberInfo.ReferenceType IsNot Nothing Then
                Dim session = If(TryCast(target, PersistentBase)?.Session, fSession)
                value = If(value Is Nothing, Nothing, session.GetObjectByKey(MemberInfo.ReferenceType, value))
            End If
            MemberInfo.SetValue(target, value)
            OnValueChanged(component, EventArgs.Empty)
        End Sub

        Public Overrides ReadOnly Property SupportsChangeEvents As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides Sub AddValueChanged(component As Object, handler As EventHandler)
            MyBase.AddValueChanged(component, handler)
            Dim npc = TryCast(component, INotifyPropertyChanged)
            If npc Is Nothing OrElse fHandlers.ContainsKey(component) Then Return
            Dim first = Name.Split("."c, "!"c)(0)
            Dim h As PropertyChangedEventHandler = Sub(s, e) If String.IsNullOrEmpty(e.PropertyName) OrElse e.PropertyName = first Then OnValueChanged(s, EventArgs.Empty)
            fHandlers(component) = h
            AddHandler npc.PropertyChanged, h
        End Sub

        Public Overrides Sub RemoveValueChanged(component As Object, handler As EventHandler)
            MyBase.RemoveValueChanged(component, handler)
            Dim h As PropertyChangedEventHandler = Nothing
            If fHandlers.TryGetValue(component, h) AndAlso GetValueChangedHandler(component) Is Nothing Then
                RemoveHandler DirectCast(component, INotifyPropertyChanged).PropertyChanged, h
                fHandlers.Remove(component)
            End If
        End Sub

        Public Overrides Function CanResetValue(component As Object) As Boolean
            Return False
        End Function

        Public Overrides Sub ResetValue(component As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
            Return False
        End Function
    End Class

    ''' <summary>The properties of a class for a grid; Find also answers any valid path that is not in the list.</summary>
    Public Class XPPropertyDescriptorCollection
        Inherits PropertyDescriptorCollection

        Private ReadOnly fSession As Session
        Private ReadOnly fClassInfo As XPClassInfo

        Private Sub New(session As Session, ci As XPClassInfo, items As PropertyDescriptor())
            MyBase.New(items)
            fSession = session
            fClassInfo = ci
        End Sub

        Public Shared Function Create(session As Session, ci As XPClassInfo, displayable As String) As XPPropertyDescriptorCollection
            If ci Is Nothing Then Return New XPPropertyDescriptorCollection(session, Nothing, New PropertyDescriptor() {})
            Dim names = If(String.IsNullOrEmpty(displayable), XPBaseCollection.DefaultPropertyNames(ci), displayable.Split(";"c).Where(Function(n) n <> "").ToList())
            Dim list As New List(Of PropertyDescriptor)
            For Each n In names.Distinct()
                If n = "This" OrElse MemberInfoCollection.TryParsePath(ci, n) IsNot Nothing Then list.Add(New XPPropertyDescriptor(session, ci, n))
            Next
            Return New XPPropertyDescriptorCollection(session, ci, list.ToArray())
        End Function

        Public Overrides Function Find(name As String, ignoreCase As Boolean) As PropertyDescriptor
            Dim found = MyBase.Find(name, ignoreCase)
            If found IsNot Nothing OrElse fClassInfo Is Nothing OrElse String.IsNullOrEmpty(name) Then Return found
            If MemberInfoCollection.TryParsePath(fClassInfo, name) Is Nothing Then Return Nothing
            Return New XPPropertyDescriptor(fSession, fClassInfo, name)
        End Function
    End Class

End Namespace

Namespace DevExpress.Xpo.Helpers

    ''' <summary>Adds Ref! and Ref!Key properties to persistent objects, so simple bindings can use them.</summary>
    Public Class XPTypeDescriptionProvider
        Inherits TypeDescriptionProvider

        Private Shared ReadOnly cache As New Dictionary(Of Type, PropertyDescriptorCollection)

        Public Sub New()
            MyBase.New(TypeDescriptor.GetProvider(GetType(Object)))
        End Sub

        Public Overrides Function GetTypeDescriptor(objectType As Type, instance As Object) As ICustomTypeDescriptor
            Return New XPTypeDescriptor(MyBase.GetTypeDescriptor(objectType, instance), objectType)
        End Function

        ''' <summary>A reflected property that reports changes through the object's PropertyChanged event.</summary>
        Private Class NotifyingPropertyDescriptor
            Inherits PropertyDescriptor

            Private ReadOnly fInner As PropertyDescriptor
            Private ReadOnly fHandlers As New Dictionary(Of Object, PropertyChangedEventHandler)(RefComparer.Instance)

            Public Sub New(inner As PropertyDescriptor)
                MyBase.New(inner)
                fInner = inner
            End Sub

            Public Overrides ReadOnly Property ComponentType As Type
                Get
                    Return fInner.ComponentType
                End Get
            End Property

            Public Overrides ReadOnly Property IsReadOnly As Boolean
                Get
                    Return fInner.IsReadOnly
                End Get
            End Property

            Public Overrides ReadOnly Property PropertyType As Type
                Get
                    Return fInner.PropertyType
                End Get
            End Property

            Public Overrides ReadOnly Property SupportsChangeEvents As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides Function GetValue(component As Object) As Object
                Return fInner.GetValue(component)
            End Function

            Public Overrides Sub SetValue(component As Object, value As Object)
                fInner.SetValue(component, If(TypeOf value Is DBNull, Nothing, value))
            End Sub

            Public Overrides Function CanResetValue(component As Object) As Boolean
                Return fInner.CanResetValue(component)
            End Function

            Public Overrides Sub ResetValue(component As Object)
                fInner.ResetValue(component)
            End Sub

            Public Overrides Function ShouldSerializeValue(component As Object) As Boolean
                Return fInner.ShouldSerializeValue(component)
            End Function

            Public Overrides Sub AddValueChanged(component As Object, handler As EventHandler)
                MyBase.AddValueChanged(component, handler)
                Dim npc = TryCast(component, INotifyPropertyChanged)
                If npc Is Nothing OrElse fHandlers.ContainsKey(component) Then Return
                Dim h As PropertyChangedEventHandler = Sub(sender, e) If String.IsNullOrEmpty(e.PropertyName) OrElse e.PropertyName = Name Then OnValueChanged(sender, EventArgs.Empty)
                fHandlers(component) = h
                AddHandler npc.PropertyChanged, h
            End Sub

            Public Overrides Sub RemoveValueChanged(component As Object, handler As EventHandler)
                MyBase.RemoveValueChanged(component, handler)
                Dim h As PropertyChangedEventHandler = Nothing
                If fHandlers.TryGetValue(component, h) AndAlso GetValueChangedHandler(component) Is Nothing Then
                    RemoveHandler DirectCast(component, INotifyPropertyChanged).PropertyChanged, h
                    fHandlers.Remove(component)
                End If
            End Sub
        End Class

        Private Class MemberChangedEventDescriptor
            Inherits EventDescriptor

            Private ReadOnly fType As Type
            Private ReadOnly fMember As String
            Private ReadOnly fHandlers As New Dictionary(Of Tuple(Of Object, [Delegate]), PropertyChangedEventHandler)

            Public Sub New(componentType As Type, member As String)
                MyBase.New(member & "Changed", Nothing)
                fType = componentType
                fMember = member
            End Sub

            Public Overrides ReadOnly Property ComponentType As Type
                Get
                    Return fType
                End Get
            End Property

            Public Overrides ReadOnly Property EventType As Type
                Get
                    Return GetType(EventHandler)
                End Get
            End Property

            Public Overrides ReadOnly Property IsMulticast As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides Sub AddEventHandler(component As Object, value As [Delegate])
                Dim npc = TryCast(component, INotifyPropertyChanged)
                If npc Is Nothing OrElse value Is Nothing Then Return
                ' Mono's Binding keeps listening after it is removed from its control's DataBindings: a removed binding is told nothing.
                Dim b = TryCast(value.Target, System.Windows.Forms.Binding)
                Dim h As PropertyChangedEventHandler = Sub(sender, e)
                                                           If b?.BindableComponent IsNot Nothing AndAlso Not b.BindableComponent.DataBindings.Cast(Of Object).Contains(b) Then Return
                                                           If String.IsNullOrEmpty(e.PropertyName) OrElse e.PropertyName = fMember Then value.DynamicInvoke(sender, EventArgs.Empty)
                                                       End Sub
                SyncLock fHandlers
                    fHandlers(Tuple.Create(component, value)) = h
                End SyncLock
                AddHandler npc.PropertyChanged, h
            End Sub

            Public Overrides Sub RemoveEventHandler(component As Object, value As [Delegate])
                Dim h As PropertyChangedEventHandler = Nothing
                Dim key = Tuple.Create(component, value)
                SyncLock fHandlers
                    If Not fHandlers.TryGetValue(key, h) Then Return
                    fHandlers.Remove(key)
                End SyncLock
                RemoveHandler DirectCast(component, INotifyPropertyChanged).PropertyChanged, h
            End Sub
        End Class

        Private Class XPTypeDescriptor
            Inherits CustomTypeDescriptor

            Private ReadOnly fType As Type

            Public Sub New(parent As ICustomTypeDescriptor, objectType As Type)
                MyBase.New(parent)
                fType = objectType
            End Sub

            Public Overrides Function GetProperties() As PropertyDescriptorCollection
                Return Extend(MyBase.GetProperties(), True)
            End Function

            ''' <summary>A MemberChanged event per member, raised from PropertyChanged (bindings that listen for such events refresh).</summary>
            Public Overrides Function GetEvents() As EventDescriptorCollection
                Return ExtendEvents(MyBase.GetEvents())
            End Function

            Public Overrides Function GetEvents(attributes() As Attribute) As EventDescriptorCollection
                Return ExtendEvents(MyBase.GetEvents(attributes))
            End Function

            Private Function ExtendEvents(events As EventDescriptorCollection) As EventDescriptorCollection
                If fType Is Nothing OrElse Not GetType(PersistentBase).IsAssignableFrom(fType) Then Return events
                Dim list = events.Cast(Of EventDescriptor)().ToList()
                For Each m In Metadata.XPDictionary.Default.GetClassInfo(fType).Members
                    If events.Find(m.Name & "Changed", False) Is Nothing Then list.Add(New MemberChangedEventDescriptor(fType, m.Name))
                Next
                Return New EventDescriptorCollection(list.ToArray(), True)
            End Function

            Public Overrides Function GetProperties(attributes() As Attribute) As PropertyDescriptorCollection
                Return Extend(MyBase.GetProperties(attributes), attributes Is Nothing OrElse attributes.Length = 0)
            End Function

            Private Function Extend(props As PropertyDescriptorCollection, useCache As Boolean) As PropertyDescriptorCollection
                If fType Is Nothing OrElse Not GetType(PersistentBase).IsAssignableFrom(fType) Then Return props
                SyncLock cache
                    Dim result As PropertyDescriptorCollection = Nothing
                    If useCache AndAlso cache.TryGetValue(fType, result) Then Return result
                    Dim ci = Metadata.XPDictionary.Default.GetClassInfo(fType)
                    Dim list = props.Cast(Of PropertyDescriptor)().Select(Function(pd) If(ci.FindMember(pd.Name) Is Nothing, pd, New NotifyingPropertyDescriptor(pd))).ToList()
                    For Each m In ci.Members
                        If m.ReferenceType Is Nothing Then Continue For
                        list.Add(New XPPropertyDescriptor(Nothing, ci, m.Name & "!"))
                        list.Add(New XPPropertyDescriptor(Nothing, ci, m.Name & "!Key"))
                    Next
                    result = New PropertyDescriptorCollection(list.ToArray(), True)
                    If useCache Then cache(fType) = result
                    Return result
                End SyncLock
            End Function
        End Class
    End Class

End Namespace
