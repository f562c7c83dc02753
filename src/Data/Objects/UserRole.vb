Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports Belnorex.Data
Imports Belnorex.Attributes.Data

Namespace Data.Objects

    ''' <summary>A role users hold; its permissions are records (item key and value), parents' apply too.</summary>
    <ComponentModel.DefaultProperty("Title")>
    <SortField("Title")>
    Public Class UserRole
        Inherits BaseObjectWithID

        Public Sub New(session As Session)
            MyBase.New(session)
        End Sub

        Private fTitle As String
        Public Property Title As String
            Get
                Return fTitle
            End Get
            Set(value As String)
                SetPropertyValue(NameOf(Title), fTitle, value)
            End Set
        End Property

        ''' <summary>
        ''' Roles form a chain through this reference; nothing stops a cycle, which GetRoleIds
        ''' guards against.
        ''' </summary>
        Private fParentRole As UserRole
        Public Property ParentRole As UserRole
            Get
                Return fParentRole
            End Get
            Set(value As UserRole)
                SetPropertyValue(NameOf(ParentRole), fParentRole, value)
            End Set
        End Property

        ''' <summary>
        ''' Pairs by name with the role reference on the User side.
        ''' </summary>
        <Association("UserRole-Users")>
        Public ReadOnly Property Users As XPCollection(Of User)
            Get
                Return GetCollection(Of User)(NameOf(Users))
            End Get
        End Property

        ''' <summary>
        ''' Aggregated makes the permissions part of the role in XPO, so deleting the role deletes
        ''' them too.
        ''' </summary>
        <Aggregated>
        <Association("UserRole-Permissions")>
        Public ReadOnly Property Permissions As XPCollection(Of UserRolePermission)
            Get
                Return GetCollection(Of UserRolePermission)(NameOf(Permissions))
            End Get
        End Property

        ''' <summary>
        ''' A non-aggregated link; deleting a role leaves the report infos in place.
        ''' </summary>
        <Association("ReportInfos-UserRoles")>
        Public ReadOnly Property ReportInfos As XPCollection(Of ReportInfo)
            Get
                Return GetCollection(Of ReportInfo)(NameOf(ReportInfos))
            End Get
        End Property

        ''' <summary>This role's id and those of its parents, nearest first.</summary>
        Public ReadOnly Property GetRoleIds As List(Of Integer)
            Get
                ' Collects IDs walking up ParentRole: role 5 with parent 3 and no grandparent
                ' gives [5, 3].
                Dim ids As New List(Of Integer)
                Dim r = Me
                ' The loop stops at a missing parent or at an ID already collected, so a cycle 5 →
                ' 3 → 5 ends with [5, 3] instead of looping forever.
                While r IsNot Nothing AndAlso Not ids.Contains(r.ID)
                    ids.Add(r.ID)
                    r = r.ParentRole
                End While
                ' A new list is built on every access; callers can change it without affecting the
                ' role.
                Return ids
            End Get
        End Property

        Public Shadows Class FieldsClass
            Inherits BaseObjectWithID.FieldsClass
            Public Sub New()
            End Sub
            Public Sub New(propertyName As String)
                MyBase.New(propertyName)
            End Sub
            Public ReadOnly Title As OperandProperty = P("Title")
            ''' <summary>
            ''' Returns the same field class type, so paths can repeat, such as the parent of a
            ''' parent.
            ''' </summary>
            Public ReadOnly Property ParentRole As UserRole.FieldsClass
                Get
                    Return New UserRole.FieldsClass(GetNestedName("ParentRole"))
                End Get
            End Property
            ''' <summary>
            ''' Collection operands, for use in aggregate criteria.
            ''' </summary>
            Public ReadOnly Users As OperandProperty = P("Users")
            Public ReadOnly Permissions As OperandProperty = P("Permissions")
            Public ReadOnly ReportInfos As OperandProperty = P("ReportInfos")
        End Class
        Public Shared Shadows ReadOnly Property Fields As New FieldsClass()
    End Class
End Namespace
