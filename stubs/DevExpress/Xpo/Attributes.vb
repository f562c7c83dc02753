' Stand-in for the DevExpress.Xpo attributes that mark keys, associations, aliases and storage of persistent members.
Namespace DevExpress.Xpo

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class KeyAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        Public Sub New(autoGenerate As Boolean)
            Me.AutoGenerate = autoGenerate
        End Sub

        Public Property AutoGenerate As Boolean
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class AssociationAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Sub New(name As String, elementType As Type)
            Me.Name = name
            Me.ElementType = elementType
        End Sub

        Public Sub New(elementType As Type)
            Me.ElementType = elementType
        End Sub

        Public Property Name As String
        Public Property ElementType As Type
        Public Property UseAssociationNameAsIntermediateTableName As Boolean
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class AggregatedAttribute
        Inherits Attribute
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public NotInheritable Class PersistentAliasAttribute
        Inherits Attribute

        Public Sub New(aliasExpression As String)
            Me.AliasExpression = aliasExpression
        End Sub

        Public ReadOnly Property AliasExpression As String
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class SizeAttribute
        Inherits Attribute

        Public Const DefaultStringMappingFieldSize As Integer = 100
        Public Const Unlimited As Integer = -1

        Public Sub New(size As Integer)
            Me.Size = size
        End Sub

        Public ReadOnly Property Size As Integer
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field Or AttributeTargets.Class)>
    Public NotInheritable Class NonPersistentAttribute
        Inherits Attribute
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field Or AttributeTargets.Class)>
    Public NotInheritable Class PersistentAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        Public Sub New(mapTo As String)
            Me.MapTo = mapTo
        End Sub

        Public ReadOnly Property MapTo As String
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class IndexedAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        Public Sub New(ParamArray additionalFields As String())
            Me.AdditionalFields = additionalFields
        End Sub

        Public ReadOnly Property AdditionalFields As String()
        Public Property Unique As Boolean
        Public Property Name As String
    End Class

    ''' <summary>The caption of a member; read wherever System.ComponentModel.DisplayNameAttribute is.</summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field Or AttributeTargets.Class)>
    Public NotInheritable Class DisplayNameAttribute
        Inherits System.ComponentModel.DisplayNameAttribute

        Public Sub New(displayName As String)
            MyBase.New(displayName)
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class MemberDesignTimeVisibilityAttribute
        Inherits Attribute

        Public Sub New(isVisible As Boolean)
            Me.IsVisible = isVisible
        End Sub

        Public ReadOnly Property IsVisible As Boolean
    End Class

    <AttributeUsage(AttributeTargets.All, AllowMultiple:=True)>
    Public NotInheritable Class CustomAttribute
        Inherits Attribute

        Public Sub New(name As String, value As String)
            Me.Name = name
            Me.Value = value
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As String
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public NotInheritable Class DelayedAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        Public Sub New(updateModifiedOnly As Boolean)
            Me.UpdateModifiedOnly = updateModifiedOnly
        End Sub

        Public Sub New(fieldName As String)
            Me.FieldName = fieldName
        End Sub

        Public ReadOnly Property FieldName As String
        Public ReadOnly Property UpdateModifiedOnly As Boolean
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class NoForeignKeyAttribute
        Inherits Attribute
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class DbTypeAttribute
        Inherits Attribute

        Public Sub New(dbColumnTypeName As String)
            Me.DbColumnTypeName = dbColumnTypeName
        End Sub

        Public ReadOnly Property DbColumnTypeName As String
    End Class

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Field)>
    Public NotInheritable Class ExplicitLoadingAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        Public Sub New(depth As Integer)
            Me.Depth = depth
        End Sub

        Public ReadOnly Property Depth As Integer
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class OptimisticLockingAttribute
        Inherits Attribute

        Public Sub New(enabled As Boolean)
            Me.Enabled = enabled
        End Sub

        Public ReadOnly Property Enabled As Boolean
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class DeferredDeletionAttribute
        Inherits Attribute

        Public Sub New(enabled As Boolean)
            Me.Enabled = enabled
        End Sub

        Public ReadOnly Property Enabled As Boolean
    End Class

    Public Enum MapInheritanceType
        OwnTable
        ParentTable
    End Enum

    <AttributeUsage(AttributeTargets.Class)>
    Public NotInheritable Class MapInheritanceAttribute
        Inherits Attribute

        Public Sub New(mapType As MapInheritanceType)
            Me.MapType = mapType
        End Sub

        Public ReadOnly Property MapType As MapInheritanceType
    End Class

End Namespace
