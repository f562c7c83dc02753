' Stand-in for DevExpress.Xpo.Metadata: class and member information read by reflection from persistent classes.
Imports System.Reflection
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo.Metadata
Imports DevExpress.Xpo.Metadata.Helpers

Namespace DevExpress.Xpo.Metadata

    Public Interface IXPClassInfoProvider
        ReadOnly Property ClassInfo As XPClassInfo
        ReadOnly Property Dictionary As XPDictionary
    End Interface

    ''' <summary>The class infos of the process, made on first request.</summary>
    Public Class XPDictionary

        Private Shared ReadOnly fDefault As New XPDictionary()
        Private ReadOnly fClasses As New Dictionary(Of Type, XPClassInfo)
        Private ReadOnly byName As New Dictionary(Of String, Type)(StringComparer.OrdinalIgnoreCase)

        Public Shared ReadOnly Property [Default] As XPDictionary
            Get
                Return fDefault
            End Get
        End Property

        Public Function GetClassInfo(classType As Type) As XPClassInfo
            If classType Is Nothing Then Return Nothing
            SyncLock fClasses
                Dim ci As XPClassInfo = Nothing
                If Not fClasses.TryGetValue(classType, ci) Then
                    ci = New XPClassInfo(Me, classType)
                    fClasses(classType) = ci
                End If
                Return ci
            End SyncLock
        End Function

        Public Function GetClassInfo(source As Object) As XPClassInfo
            If source Is Nothing Then Return Nothing
            If TypeOf source Is XPClassInfo Then Return DirectCast(source, XPClassInfo)
            If TypeOf source Is Type Then Return GetClassInfo(DirectCast(source, Type))
            If TypeOf source Is String Then Return QueryClassInfo(CStr(source))
            Return GetClassInfo(source.GetType())
        End Function

        Public Function GetClassInfo(assemblyName As String, className As String) As XPClassInfo
            ' The assembly name is ignored here, so the class is looked up by name alone in every
            ' loaded assembly; real XPO uses the assembly name too when it resolves the class.
            Return QueryClassInfo(className)
        End Function

        ''' <summary>Finds a persistent class by full or short name in the loaded assemblies.</summary>
        Public Function QueryClassInfo(className As String) As XPClassInfo
            Dim t = FindType(className)
            Return If(t Is Nothing, Nothing, GetClassInfo(t))
        End Function

        Public Function QueryClassInfo(classType As Type) As XPClassInfo
            Return GetClassInfo(classType)
        End Function

        Friend Function FindType(className As String) As Type
            SyncLock byName
                Dim t As Type = Nothing
                If byName.TryGetValue(className, t) Then Return t
                For Each asm In AppDomain.CurrentDomain.GetAssemblies()
                    If asm.IsDynamic Then Continue For
                    Dim types As Type()
                    Try
                        types = asm.GetTypes()
                    Catch ex As ReflectionTypeLoadException
                        types = ex.Types.Where(Function(x) x IsNot Nothing).ToArray()
                    End Try
                    For Each candidate In types
                        If Not GetType(PersistentBase).IsAssignableFrom(candidate) Then Continue For
                        If candidate.FullName = className Then t = candidate : Exit For
                        If t Is Nothing AndAlso candidate.Name = className Then t = candidate
                    Next
                    If t IsNot Nothing AndAlso t.FullName = className Then Exit For
                Next
                If t IsNot Nothing Then byName(className) = t
                Return t
            End SyncLock
        End Function

        Public ReadOnly Property Classes As ICollection
            Get
                SyncLock fClasses
                    Return fClasses.Values.ToList()
                End SyncLock
            End Get
        End Property
    End Class

    Public Class XPClassInfo
        Implements IXPClassInfoProvider

        Private ReadOnly fMembers As New List(Of XPMemberInfo)
        Private ReadOnly fByName As New Dictionary(Of String, XPMemberInfo)(StringComparer.Ordinal)
        Private fKey As XPMemberInfo
        Private fBase As XPClassInfo
        Private fDone As Boolean

        Friend Sub New(dictionary As XPDictionary, classType As Type)
            Me.Dictionary = dictionary
            Me.ClassType = classType
        End Sub

        Public ReadOnly Property ClassType As Type
        Public ReadOnly Property Dictionary As XPDictionary Implements IXPClassInfoProvider.Dictionary

        Private ReadOnly Property ClassInfo As XPClassInfo Implements IXPClassInfoProvider.ClassInfo
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property FullName As String
            Get
                Return ClassType.FullName
            End Get
        End Property

        Public ReadOnly Property ClassName As String
            Get
                Return ClassType.Name
            End Get
        End Property

        Public ReadOnly Property TableName As String
            Get
                ' This stub always uses the short class name as the table name. Real XPO uses a
                ' table name given by a Persistent attribute on the class whenever one is present.
                Return ClassType.Name
            End Get
        End Property

        Public ReadOnly Property AssemblyName As String
            Get
                Return ClassType.Assembly.GetName().Name
            End Get
        End Property

        Public ReadOnly Property IsAbstract As Boolean
            Get
                Return ClassType.IsAbstract
            End Get
        End Property

        Public ReadOnly Property IsPersistent As Boolean
            Get
                Return GetType(PersistentBase).IsAssignableFrom(ClassType) AndAlso Not ClassType.IsDefined(GetType(NonPersistentAttribute), False) AndAlso KeyProperty IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property BaseClass As XPClassInfo
            Get
                If fBase Is Nothing AndAlso ClassType.BaseType IsNot Nothing AndAlso ClassType.BaseType IsNot GetType(Object) Then fBase = Dictionary.GetClassInfo(ClassType.BaseType)
                Return fBase
            End Get
        End Property

        Private Sub EnsureMembers()
            If fDone Then Return
            SyncLock fMembers
                If fDone Then Return
                Dim seen As New HashSet(Of String)
                Dim t = ClassType
                While t IsNot Nothing AndAlso t IsNot GetType(Object)
                    Dim own = t.Assembly Is GetType(PersistentBase).Assembly
                    ' Only public instance properties are read here. From classes in the assembly
                    ' that declares PersistentBase, only properties marked Key are kept. So no
                    ' fields appear, and no service members such as OptimisticLockField or
                    ' GCRecord. Real XPO also maps persistent fields and adds those service
                    ' members to the class info.
                    For Each p In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                        If p.GetIndexParameters().Length > 0 OrElse seen.Contains(p.Name) Then Continue For
                        If own AndAlso Not p.IsDefined(GetType(KeyAttribute), True) Then Continue For
                        seen.Add(p.Name)
                        Dim m As New XPMemberInfo(Me, p)
                        fMembers.Add(m)
                        fByName(p.Name) = m
                        If fKey Is Nothing AndAlso m.IsKey Then fKey = m
                    Next
                    t = t.BaseType
                End While
                fDone = True
            End SyncLock
        End Sub

        Public ReadOnly Property Members As ICollection(Of XPMemberInfo)
            Get
                EnsureMembers()
                Return fMembers
            End Get
        End Property

        Public ReadOnly Property OwnMembers As ICollection(Of XPMemberInfo)
            Get
                Return Members.Where(Function(m) m.PropertyInfo.DeclaringType Is ClassType).ToList()
            End Get
        End Property

        Public ReadOnly Property PersistentProperties As ICollection
            Get
                Return Members.Where(Function(m) m.IsPersistent).ToList()
            End Get
        End Property

        Public ReadOnly Property ObjectProperties As ICollection
            Get
                Return Members.Where(Function(m) m.ReferenceType IsNot Nothing AndAlso m.IsPersistent).ToList()
            End Get
        End Property

        Public ReadOnly Property CollectionProperties As ICollection
            Get
                Return Members.Where(Function(m) m.IsCollection).ToList()
            End Get
        End Property

        Public ReadOnly Property AssociationListProperties As ICollection
            Get
                Return Members.Where(Function(m) m.IsAssociationList).ToList()
            End Get
        End Property

        Public ReadOnly Property KeyProperty As XPMemberInfo
            Get
                EnsureMembers()
                Return fKey
            End Get
        End Property

        ''' <summary>The class whose objects share one series of keys (the class that declares the key).</summary>
        Friend ReadOnly Property KeyRoot As Type
            Get
                Return If(KeyProperty Is Nothing, ClassType, KeyProperty.PropertyInfo.DeclaringType)
            End Get
        End Property

        Public Function FindMember(memberName As String) As XPMemberInfo
            If memberName Is Nothing Then Return Nothing
            EnsureMembers()
            Dim m As XPMemberInfo = Nothing
            fByName.TryGetValue(memberName, m)
            Return m
        End Function

        Public Function GetMember(memberName As String) As XPMemberInfo
            Dim m = FindMember(memberName)
            If m Is Nothing Then Throw New PropertyMissingException(FullName, memberName)
            Return m
        End Function

        Public Function GetPersistentMember(memberName As String) As XPMemberInfo
            Dim m = FindMember(memberName)
            Return If(m IsNot Nothing AndAlso m.IsPersistent, m, Nothing)
        End Function

        Public Function IsAssignableTo(other As XPClassInfo) As Boolean
            Return other IsNot Nothing AndAlso other.ClassType.IsAssignableFrom(ClassType)
        End Function

        Public Function FindAttributeInfo(attributeType As Type) As Attribute
            Return Attribute.GetCustomAttribute(ClassType, attributeType, True)
        End Function

        Public Function HasAttribute(attributeType As Type) As Boolean
            Return ClassType.IsDefined(attributeType, True)
        End Function

        Public Function CreateNewObject(session As Session) As Object
            Return Activator.CreateInstance(ClassType, session)
        End Function

        Public Function GetId(theObject As Object) As Object
            Return If(KeyProperty Is Nothing OrElse theObject Is Nothing, Nothing, KeyProperty.GetValue(theObject))
        End Function

        Public Overrides Function ToString() As String
            Return FullName
        End Function
    End Class

    Public Class XPMemberInfo

        Private fElement As XPClassInfo
        Private fElementDone As Boolean
        Private fAlias As CriteriaOperator

        Friend Sub New(owner As XPClassInfo, p As PropertyInfo)
            Me.Owner = owner
            Me.PropertyInfo = p
            Attributes = System.Attribute.GetCustomAttributes(p, True)
        End Sub

        Friend ReadOnly Property PropertyInfo As PropertyInfo

        Public ReadOnly Property Owner As XPClassInfo
        Public ReadOnly Property Attributes As Attribute()

        Public ReadOnly Property Name As String
            Get
                Return PropertyInfo.Name
            End Get
        End Property

        Public ReadOnly Property MappingField As String
            Get
                ' This stub always gives the member name as the column name. Real XPO uses the
                ' column name given by a Persistent attribute on the member, when one is present.
                Return Name
            End Get
        End Property

        Public ReadOnly Property DisplayName As String
            Get
                Dim d = TryCast(FindAttributeInfo(GetType(System.ComponentModel.DisplayNameAttribute)), System.ComponentModel.DisplayNameAttribute)
                Return If(d IsNot Nothing AndAlso Not String.IsNullOrEmpty(d.DisplayName), d.DisplayName, Name)
            End Get
        End Property

        Public ReadOnly Property MemberType As Type
            Get
                Return PropertyInfo.PropertyType
            End Get
        End Property

        Public ReadOnly Property StorageType As Type
            Get
                If ReferenceType IsNot Nothing Then Return ReferenceType.KeyProperty.StorageType
                Return If(Nullable.GetUnderlyingType(MemberType), MemberType)
            End Get
        End Property

        Public ReadOnly Property ReferenceType As XPClassInfo
            Get
                If GetType(PersistentBase).IsAssignableFrom(MemberType) Then Return Owner.Dictionary.GetClassInfo(MemberType)
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property IsKey As Boolean
            Get
                Return HasAttribute(GetType(KeyAttribute))
            End Get
        End Property

        Public ReadOnly Property IsAutoGenerate As Boolean
            Get
                Dim k = TryCast(FindAttributeInfo(GetType(KeyAttribute)), KeyAttribute)
                If k Is Nothing Then Return False
                Dim t = StorageType
                Return k.AutoGenerate AndAlso (t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short) OrElse t Is GetType(Guid))
            End Get
        End Property

        Public ReadOnly Property IsCollection As Boolean
            Get
                Return GetType(XPBaseCollection).IsAssignableFrom(MemberType) OrElse
                    (HasAttribute(GetType(AssociationAttribute)) AndAlso GetType(IEnumerable).IsAssignableFrom(MemberType) AndAlso MemberType IsNot GetType(String))
            End Get
        End Property

        Public ReadOnly Property IsAssociation As Boolean
            Get
                Return HasAttribute(GetType(AssociationAttribute))
            End Get
        End Property

        Public ReadOnly Property IsAssociationList As Boolean
            Get
                Return IsCollection AndAlso IsAssociation
            End Get
        End Property

        Public ReadOnly Property IsManyToMany As Boolean
            Get
                If Not IsAssociationList Then Return False
                Dim other = GetAssociatedMember()
                Return other IsNot Nothing AndAlso other.IsCollection
            End Get
        End Property

        ''' <summary>Which end of a many-to-many association this is (the store keeps links as A-B pairs).</summary>
        Friend ReadOnly Property IsSideA As Boolean
            Get
                Dim other = GetAssociatedMember()
                Dim mine = PropertyInfo.DeclaringType.FullName & "." & Name
                Return other Is Nothing OrElse String.CompareOrdinal(mine, other.PropertyInfo.DeclaringType.FullName & "." & other.Name) <= 0
            End Get
        End Property

        Public ReadOnly Property IsAggregated As Boolean
            Get
                Return HasAttribute(GetType(AggregatedAttribute))
            End Get
        End Property

        Public ReadOnly Property IsDelayed As Boolean
            Get
                Return HasAttribute(GetType(DelayedAttribute))
            End Get
        End Property

        Public ReadOnly Property IsReadOnly As Boolean
            Get
                Return Not PropertyInfo.CanWrite OrElse PropertyInfo.GetSetMethod() Is Nothing
            End Get
        End Property

        Public ReadOnly Property IsPublic As Boolean
            Get
                ' This is always True in this stub. Real XPO reports whether the member itself is
                ' public.
                Return True
            End Get
        End Property

        Public ReadOnly Property IsAliased As Boolean
            Get
                Return HasAttribute(GetType(PersistentAliasAttribute))
            End Get
        End Property

        Public ReadOnly Property AliasExpression As CriteriaOperator
            Get
                If fAlias Is Nothing AndAlso IsAliased Then fAlias = CriteriaOperator.Parse(DirectCast(FindAttributeInfo(GetType(PersistentAliasAttribute)), PersistentAliasAttribute).AliasExpression)
                Return fAlias
            End Get
        End Property

        ''' <summary>Stored in the data file: a writable property (or one marked Persistent) that is not a collection, alias or NonPersistent.</summary>
        Public ReadOnly Property IsPersistent As Boolean
            Get
                If IsCollection OrElse IsAliased OrElse HasAttribute(GetType(NonPersistentAttribute)) Then Return False
                If IsReadOnly AndAlso Not HasAttribute(GetType(PersistentAttribute)) Then Return False
                If ReferenceType IsNot Nothing Then Return True
                Dim t = StorageType
                Return t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(Date) OrElse
                    t Is GetType(Guid) OrElse t Is GetType(TimeSpan) OrElse t Is GetType(Byte()) OrElse t Is GetType(DateTimeOffset) OrElse
                    GetType(System.Drawing.Image).IsAssignableFrom(t) OrElse t Is GetType(System.Drawing.Color)
            End Get
        End Property

        Public ReadOnly Property Size As Integer
            Get
                Dim s = TryCast(FindAttributeInfo(GetType(SizeAttribute)), SizeAttribute)
                Return If(s Is Nothing, If(StorageType Is GetType(String), SizeAttribute.DefaultStringMappingFieldSize, 0), s.Size)
            End Get
        End Property

        ''' <summary>The class of the objects an association collection holds.</summary>
        Public ReadOnly Property CollectionElementType As XPClassInfo
            Get
                If Not fElementDone Then
                    Dim a = TryCast(FindAttributeInfo(GetType(AssociationAttribute)), AssociationAttribute)
                    Dim t As Type = If(a IsNot Nothing, a.ElementType, Nothing)
                    If t Is Nothing Then
                        Dim walk = MemberType
                        While walk IsNot Nothing AndAlso t Is Nothing
                            If walk.IsGenericType AndAlso walk.GetGenericArguments().Length = 1 Then t = walk.GetGenericArguments()(0)
                            walk = walk.BaseType
                        End While
                    End If
                    If t IsNot Nothing AndAlso GetType(PersistentBase).IsAssignableFrom(t) Then fElement = Owner.Dictionary.GetClassInfo(t)
                    fElementDone = True
                End If
                Return fElement
            End Get
        End Property

        Public ReadOnly Property AssociationName As String
            Get
                Dim a = TryCast(FindAttributeInfo(GetType(AssociationAttribute)), AssociationAttribute)
                Return If(a Is Nothing, Nothing, a.Name)
            End Get
        End Property

        ''' <summary>The other end of an association: the reference on the element class for a collection, the collection on the referenced class for a reference.</summary>
        Public Function GetAssociatedMember() As XPMemberInfo
            Dim name = AssociationName
            If name Is Nothing Then Return Nothing
            Dim other = If(IsCollection, CollectionElementType, ReferenceType)
            If other Is Nothing Then Return Nothing
            For Each m In other.Members
                If m IsNot Me AndAlso m.AssociationName = name AndAlso m.IsCollection <> IsCollection Then Return m
            Next
            For Each m In other.Members
                If m IsNot Me AndAlso m.AssociationName = name Then Return m
            Next
            Return Nothing
        End Function

        Public Function FindAttributeInfo(attributeType As Type) As Attribute
            For Each a In Attributes
                If attributeType.IsInstanceOfType(a) Then Return a
            Next
            Return Nothing
        End Function

        Public Function FindAttributeInfo(attributeType As String) As Attribute
            Return Attributes.FirstOrDefault(Function(a) a.GetType().Name = attributeType OrElse a.GetType().FullName = attributeType)
        End Function

        Public Function HasAttribute(attributeType As Type) As Boolean
            Return FindAttributeInfo(attributeType) IsNot Nothing
        End Function

        Public Function GetValue(theObject As Object) As Object
            If theObject Is Nothing Then Return Nothing
            Return PropertyInfo.GetValue(theObject, Nothing)
        End Function

        Public Sub SetValue(theObject As Object, theValue As Object)
            Dim target = If(Nullable.GetUnderlyingType(MemberType), MemberType)
            If theValue IsNot Nothing AndAlso Not MemberType.IsInstanceOfType(theValue) Then
                If target.IsEnum Then
                    theValue = If(TypeOf theValue Is String, [Enum].Parse(target, CStr(theValue)), [Enum].ToObject(target, theValue))
                ElseIf TypeOf theValue Is IConvertible AndAlso GetType(IConvertible).IsAssignableFrom(target) Then
                    theValue = Convert.ChangeType(theValue, target, Globalization.CultureInfo.InvariantCulture)
                End If
            ElseIf theValue Is Nothing AndAlso MemberType.IsValueType AndAlso Nullable.GetUnderlyingType(MemberType) Is Nothing Then
                theValue = Activator.CreateInstance(MemberType)
            End If
            PropertyInfo.SetValue(theObject, theValue, Nothing)
        End Sub

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class PropertyMissingException
        Inherits Exception

        Public Sub New(objectType As String, propertyName As String)
            MyBase.New(String.Format("Property '{0}' does not exist within '{1}'.", propertyName, objectType))
        End Sub
    End Class

End Namespace

Namespace DevExpress.Xpo.Metadata.Helpers

    ''' <summary>The members along a property path, from the class the path starts at.</summary>
    Public Class MemberInfoCollection
        Inherits List(Of XPMemberInfo)

        Public Sub New(classInfo As XPClassInfo)
            Me.ClassInfo = classInfo
        End Sub

        Public ReadOnly Property ClassInfo As XPClassInfo

        ''' <summary>Throws when a part of the path is not a member of the class reached so far.</summary>
        Public Shared Function ParsePath(classInfo As XPClassInfo, path As String) As MemberInfoCollection
            Dim result As New MemberInfoCollection(classInfo)
            If String.IsNullOrEmpty(path) Then Return result
            Dim current = classInfo
            Dim parts = path.Split("."c)
            For i = 0 To parts.Length - 1
                Dim part = parts(i)
                If part.EndsWith("!Key") Then part = part.Substring(0, part.Length - 4)
                If part.EndsWith("!") Then part = part.Substring(0, part.Length - 1)
                If current Is Nothing Then Throw New PropertyMissingException(path, part)
                Dim m = current.GetMember(part)
                result.Add(m)
                current = If(m.IsCollection, m.CollectionElementType, m.ReferenceType)
            Next
            Return result
        End Function

        Public Shared Function ParsePersistentPath(classInfo As XPClassInfo, path As String) As MemberInfoCollection
            Return ParsePath(classInfo, path)
        End Function

        Public Shared Function TryParsePath(classInfo As XPClassInfo, path As String) As MemberInfoCollection
            Try
                Return ParsePath(classInfo, path)
            Catch ex As PropertyMissingException
                Return Nothing
            End Try
        End Function
    End Class

End Namespace
