' Stand-in for the XPO persistent base classes (PersistentBase, XPBaseObject, XPCustomObject, XPObject, XPLiteObject).
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo.Metadata

Namespace DevExpress.Xpo

    <NonPersistent, TypeDescriptionProvider(GetType(Helpers.XPTypeDescriptionProvider))>
    Public MustInherit Class PersistentBase
        Implements INotifyPropertyChanged, IXPClassInfoProvider, ISessionProvider, IEvaluatorSource

        Private ReadOnly fSession As Session
        Private fClassInfo As XPClassInfo
        Friend fLoading As Integer
        Friend fDeleted As Boolean
        Private ReadOnly fValues As New Dictionary(Of String, Object)
        Friend ReadOnly fCollections As New Dictionary(Of String, XPBaseCollection)

        Public Sub New(session As Session)
            fSession = If(session, XpoDefault.Session)
            If fSession.ConstructingForLoad Then
                ' Consumed here, so objects the constructor itself creates are new objects.
                fSession.ConstructingForLoad = False
                fLoading = 1
            Else
                fSession.RegisterNewObject(Me)
                AfterConstruction()
            End If
        End Sub

        Public Sub New()
            Me.New(XpoDefault.Session)
        End Sub

        ''' <summary>Runs once, when the object is first created (not when it is loaded).</summary>
        Public Overridable Sub AfterConstruction()
        End Sub

        <Browsable(False)>
        Public ReadOnly Property Session As Session Implements ISessionProvider.Session
            Get
                Return fSession
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property ClassInfo As XPClassInfo Implements IXPClassInfoProvider.ClassInfo
            Get
                If fClassInfo Is Nothing Then fClassInfo = XPDictionary.Default.GetClassInfo(Me.GetType())
                Return fClassInfo
            End Get
        End Property

        Private ReadOnly Property Dictionary As XPDictionary Implements IXPClassInfoProvider.Dictionary
            Get
                Return XPDictionary.Default
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property This As Object
            Get
                Return Me
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsLoading As Boolean
            Get
                Return fLoading > 0
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsDeleted As Boolean
            Get
                Return fDeleted
            End Get
        End Property

        Public Event Changed As ObjectChangeEventHandler
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        ''' <summary>Marks the object changed in its session, keeps association collections in step and raises Changed and PropertyChanged.</summary>
        Protected Overridable Sub OnChanged(propertyName As String, oldValue As Object, newValue As Object)
            If IsLoading Then Return
            fSession.MarkChanged(Me)
            If propertyName IsNot Nothing Then
                Dim m = ClassInfo.FindMember(propertyName)
                If m IsNot Nothing AndAlso m.IsAssociation AndAlso m.ReferenceType IsNot Nothing Then
                    Dim other = m.GetAssociatedMember()
                    If other IsNot Nothing AndAlso other.IsCollection Then
                        Dim oldOwner = TryCast(oldValue, PersistentBase)
                        Dim newOwner = TryCast(newValue, PersistentBase)
                        Dim c As XPBaseCollection = Nothing
                        If oldOwner IsNot Nothing AndAlso oldOwner.fCollections.TryGetValue(other.Name, c) Then c.BaseRemove(Me)
                        If newOwner IsNot Nothing AndAlso newOwner.fCollections.TryGetValue(other.Name, c) AndAlso c.BaseIndexOf(Me) < 0 Then c.BaseAdd(Me)
                    End If
                End If
            End If
            RaiseChanged(New ObjectChangeEventArgs(fSession, Me, ObjectChangeReason.PropertyChanged, propertyName, oldValue, newValue))
        End Sub

        Protected Sub OnChanged(propertyName As String)
            OnChanged(propertyName, Nothing, Nothing)
        End Sub

        Protected Sub OnChanged()
            RaiseChanged(New ObjectChangeEventArgs(fSession, Me, ObjectChangeReason.Reset, Nothing, Nothing, Nothing))
        End Sub

        Friend Sub RaiseChanged(e As ObjectChangeEventArgs)
            RaiseEvent Changed(Me, e)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(If(e.PropertyName, String.Empty)))
        End Sub

        Protected Function SetPropertyValue(Of T)(propertyName As String, ByRef propertyValueHolder As T, newValue As T) As Boolean
            If IsLoading Then
                propertyValueHolder = newValue
                Return False
            End If
            Dim oldValue = propertyValueHolder
            If Object.Equals(oldValue, newValue) Then Return False
            propertyValueHolder = newValue
            OnChanged(propertyName, oldValue, newValue)
            Return True
        End Function

        Protected Function SetPropertyValue(Of T)(propertyName As String, newValue As T) As Boolean
            Dim holder As Object = Nothing
            fValues.TryGetValue(propertyName, holder)
            If IsLoading Then
                fValues(propertyName) = newValue
                Return False
            End If
            If Object.Equals(holder, newValue) Then Return False
            fValues(propertyName) = newValue
            OnChanged(propertyName, holder, newValue)
            Return True
        End Function

        Protected Function GetPropertyValue(propertyName As String) As Object
            Dim v As Object = Nothing
            fValues.TryGetValue(propertyName, v)
            Return v
        End Function

        Protected Function GetPropertyValue(Of T)(propertyName As String) As T
            Dim v = GetPropertyValue(propertyName)
            Return If(v Is Nothing, Nothing, CType(v, T))
        End Function

        ''' <summary>
        ''' The real XPO loads a delayed property from the database on first read. In this stub, the
        ''' delayed getters and setters use the same in-memory value store as GetPropertyValue and
        ''' SetPropertyValue, so nothing is deferred.
        ''' </summary>
        Protected Function GetDelayedPropertyValue(Of T)(propertyName As String) As T
            Return GetPropertyValue(Of T)(propertyName)
        End Function

        Protected Function GetDelayedPropertyValue(propertyName As String) As Object
            Return GetPropertyValue(propertyName)
        End Function

        Protected Function SetDelayedPropertyValue(Of T)(propertyName As String, newValue As T) As Boolean
            Return SetPropertyValue(propertyName, newValue)
        End Function

        ''' <summary>The collection end of an association; loaded from the session on first use.</summary>
        Protected Function GetCollection(Of T)(propertyName As String) As XPCollection(Of T)
            Dim c As XPBaseCollection = Nothing
            If Not fCollections.TryGetValue(propertyName, c) Then
                c = CreateCollection(Of T)(ClassInfo.GetMember(propertyName))
                fCollections(propertyName) = c
            End If
            Return DirectCast(c, XPCollection(Of T))
        End Function

        ''' <summary>Makes the collection GetCollection hands out; override to use a subclass of XPCollection(Of T).</summary>
        Protected Overridable Function CreateCollection(Of T)([property] As XPMemberInfo) As XPCollection(Of T)
            Return New XPCollection(Of T)(fSession, Me, [property])
        End Function

        Protected Function GetCollection(propertyName As String) As XPCollection
            Dim c As XPBaseCollection = Nothing
            If Not fCollections.TryGetValue(propertyName, c) Then
                Dim m = ClassInfo.GetMember(propertyName)
                c = New XPCollection(fSession, Me, m)
                fCollections(propertyName) = c
            End If
            Return DirectCast(c, XPCollection)
        End Function

        ''' <summary>Value of the PersistentAlias expression of a member, evaluated on this object.</summary>
        Protected Function EvaluateAlias(propertyName As String) As Object
            Return Evaluate(ClassInfo.GetMember(propertyName).AliasExpression)
        End Function

        Public Function Evaluate(expression As CriteriaOperator) As Object
            Return New ExpressionEvaluator(expression).Evaluate(Me)
        End Function

        Public Function Evaluate(expression As String) As Object
            Return Evaluate(CriteriaOperator.Parse(expression))
        End Function

        Public Function Fit(criteria As CriteriaOperator) As Boolean
            Return New ExpressionEvaluator(criteria).Fit(Me)
        End Function

        Public Function GetMemberValue(propertyName As String) As Object
            Dim m = ClassInfo.FindMember(propertyName)
            If m IsNot Nothing Then Return m.GetValue(Me)
            Return ExpressionEvaluator.GetPathValue(Me, propertyName)
        End Function

        Public Sub SetMemberValue(propertyName As String, newValue As Object)
            ClassInfo.GetMember(propertyName).SetValue(Me, newValue)
        End Sub

        Protected Friend Overridable Sub OnSaving()
        End Sub

        Protected Friend Overridable Sub OnSaved()
        End Sub

        Protected Friend Overridable Sub OnDeleting()
        End Sub

        Protected Friend Overridable Sub OnDeleted()
        End Sub

        Protected Friend Overridable Sub OnLoading()
        End Sub

        Protected Friend Overridable Sub OnLoaded()
        End Sub

        Public Overridable Sub Save()
            fSession.Save(Me)
        End Sub

        Public Overridable Sub Delete()
            fSession.Delete(Me)
        End Sub

        Public Overridable Sub Reload()
            fSession.Reload(Me)
        End Sub

        Friend Sub ResetCollections()
            For Each c In fCollections.Values
                c.Invalidate()
            Next
        End Sub

        Private Function TryGetMember(name As String, ByRef value As Object) As Boolean Implements IEvaluatorSource.TryGetMember
            If name = "This" Then value = Me : Return True
            Dim m = ClassInfo.FindMember(name)
            If m Is Nothing Then Return False
            value = m.GetValue(Me)
            Return True
        End Function

        Private Function JoinObjects(typeName As String) As IEnumerable Implements IEvaluatorSource.JoinObjects
            Return fSession.GetObjects(fSession.Dictionary.QueryClassInfo(typeName), Nothing, True)
        End Function

        Private Function KeyValue() As Object Implements IEvaluatorSource.KeyValue
            Return ClassInfo.GetId(Me)
        End Function

        ''' <summary>Base of the generated Fields classes: an operand for a property path that nested Fields classes extend.</summary>
        Public Class PersistentBaseFieldsClass
            Inherits OperandProperty

            Public Sub New()
                MyBase.New()
            End Sub

            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub

            ''' <summary>"Parent.Child" below this Fields object, or the bare name at the top.</summary>
            Protected Function GetNestedName(propertyName As String) As String
                Return If(String.IsNullOrEmpty(Me.PropertyName), propertyName, Me.PropertyName & "." & propertyName)
            End Function
        End Class

    End Class

    <NonPersistent>
    Public MustInherit Class XPBaseObject
        Inherits PersistentBase
        Implements IEditableObject

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' These bodies are empty in this stub, so CancelEdit leaves changed values in place. The
        ''' real XPBaseObject undoes the changes made since BeginEdit.
        ''' </summary>
        Public Overridable Sub BeginEdit() Implements IEditableObject.BeginEdit
        End Sub

        Public Overridable Sub EndEdit() Implements IEditableObject.EndEdit
        End Sub

        Public Overridable Sub CancelEdit() Implements IEditableObject.CancelEdit
        End Sub
    End Class

    ''' <summary>
    ''' In this stub, this class adds nothing to XPBaseObject. The real XPCustomObject also brings
    ''' deferred deletion and optimistic locking, which its descendants such as XPObject inherit.
    ''' </summary>
    <NonPersistent>
    Public MustInherit Class XPCustomObject
        Inherits XPBaseObject

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    <NonPersistent>
    Public MustInherit Class XPLiteObject
        Inherits XPBaseObject

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>A persistent object with an Integer key, Oid, given out in order.</summary>
    <NonPersistent>
    Public MustInherit Class XPObject
        Inherits XPCustomObject

        Private fOid As Integer

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        <Key(True)>
        Public Property Oid As Integer
            Get
                Return fOid
            End Get
            Set(value As Integer)
                SetPropertyValue("Oid", fOid, value)
            End Set
        End Property

        Public Class FieldsClass
            Inherits PersistentBaseFieldsClass

            Public Sub New()
                MyBase.New()
            End Sub

            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub

            Public ReadOnly Property Oid As OperandProperty
                Get
                    Return New OperandProperty(GetNestedName("Oid"))
                End Get
            End Property
        End Class

        Public Shared ReadOnly Property Fields As FieldsClass
            Get
                Return New FieldsClass()
            End Get
        End Property
    End Class

End Namespace
