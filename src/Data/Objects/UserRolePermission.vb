Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A role's value for one security item: -1 not defined, 0 denied, 1 allowed (or a date).</summary>
    Public Class UserRolePermission
        Inherits BaseObjectWithID

        ''' <summary>
        ''' Binds the permission to its owning session.
        ''' </summary>
        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fRole As UserRole
        ''' <summary>
        ''' The owning end of the aggregated "UserRole-Permissions" pair; setting Role adds the
        ''' record to that role's Permissions collection.
        ''' </summary>
        <Association("UserRole-Permissions")>
        Public Property Role As UserRole
            Get
                Return fRole
            End Get
            Set(value As UserRole)
                SetPropertyValue(NameOf(Role), fRole, value)
            End Set
        End Property

        ''' <summary>
        ''' The security item this value applies to; this class does not check that a key is unique
        ''' within a role.
        ''' </summary>
        Private fItemKey As String
        Public Property ItemKey As String
            Get
                Return fItemKey
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(ItemKey), fItemKey, value)
            End Set
        End Property

        ''' <summary>
        ''' A new record starts at Integer's default 0, which by the class summary means denied, not
        ''' "not defined" (-1).
        ''' </summary>
        Private fValue As Integer
        Public Property Value As Integer
            Get
                Return fValue
            End Get
            Set(value As Integer)
                SetPropertyValue(NameOf(Value), fValue, value)
            End Set
        End Property

        ''' <summary>
        ''' Nullable, so a record can hold a date without giving up the integer value.
        ''' </summary>
        Private fDateValue As Date?
        Public Property DateValue As Date?
            Get
                Return fDateValue
            End Get
            Set(value As Date?)
                SetPropertyValue(NameOf(DateValue), fDateValue, value)
            End Set
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Property Role As UserRole.FieldsClass
                Get
                    Return New UserRole.FieldsClass(GetNestedName("Role"))
                End Get
            End Property
            ''' <summary>
            ''' The operands repeat the property names as strings; keep both in step on renames.
            ''' </summary>
            Public ReadOnly ItemKey As OperandProperty = P("ItemKey")
            Public ReadOnly Value As OperandProperty = P("Value")
            Public ReadOnly DateValue As OperandProperty = P("DateValue")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
