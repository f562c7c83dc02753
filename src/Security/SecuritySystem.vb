Imports Belnorex.Data
Imports Belnorex.Data.Objects

Namespace Security
    ''' <summary>
    ''' The program's security rules. A user holds a role and the roles it inherits (nearest
    ''' first); the first of them that defines a permission decides it (above 0 allowed, 0 denied);
    ''' a permission no role defines is denied; a super user is allowed everything.
    ''' </summary>
    Public Module SecuritySystem
        Private fStructure As SecurityRootGroup

        Public ReadOnly Property [Structure] As SecurityRootGroup
            Get
                If fStructure Is Nothing Then fStructure = New SecurityRootGroup
                Return fStructure
            End Get
        End Property

        Public Function GetInfo(userId As Integer, refresh As Boolean) As UserSecurityInfo
            Using s = DataModule.CreateSession("Security")
                Return New UserSecurityInfo(UserSessionInfo.Get(s, userId, refresh))
            End Using
        End Function

        ''' <summary>The ids of the user's role and the roles it inherits, nearest first.</summary>
        Public Function GetUserRoleIds(userId As Integer) As IEnumerable(Of Integer)
            Using s = DataModule.CreateSession("Security")
                Dim u = s.GetObjectByKey(Of User)(userId)
                Return If(u Is Nothing, New List(Of Integer), u.Roles.Select(Function(r) r.ID).ToList)
            End Using
        End Function

        Public Function IsSuperUser(userId As Integer) As Boolean
            Using s = DataModule.CreateSession("Security")
                Dim u = s.GetObjectByKey(Of User)(userId)
                Return u IsNot Nothing AndAlso u.IsSuperUser
            End Using
        End Function

        ''' <summary>What each of the roles gives the permission with this code key, and the value in force.</summary>
        Public Function GetPermissionValue(codeKey As String, roleIds As IEnumerable(Of Integer)) As PermissionValueResult
            Dim result As New PermissionValueResult
            If roleIds Is Nothing Then Return result
            Using s = DataModule.CreateSession("Security")
                For Each id In roleIds
                    Dim role = s.GetObjectByKey(Of UserRole)(id)
                    If role Is Nothing Then Continue For
                    Dim p = role.Permissions.FirstOrDefault(Function(x) String.Equals(x.ItemKey, codeKey, StringComparison.OrdinalIgnoreCase))
                    result.Results.Add(New RolePermissionValue With {.RoleId = id, .RoleTitle = role.Title, .Value = If(p Is Nothing, -1, p.Value)})
                Next
            End Using
            Return result
        End Function

        ''' <summary>The value in force for the user (-1 when no role of theirs defines it).</summary>
        Public Function GetValue(item As SecurityItem, userId As Integer) As Integer
            Return GetPermissionValue(item.CodeKey, GetUserRoleIds(userId)).Value
        End Function

        Public Function IsAllowed(item As SecurityItem, userId As Integer) As Boolean
            If item Is Nothing OrElse IsSuperUser(userId) Then Return True
            If TypeOf item Is SecurityItemDateValue Then Return GetValue(item, userId) >= 0
            Return GetValue(item, userId) > 0
        End Function

        ''' <summary>Sets a role's own value for a permission (-1 removes it) and saves it.</summary>
        Public Sub SetRoleValue(roleId As Integer, codeKey As String, value As Integer)
            Using s = DataModule.CreateSession("Security")
                Dim role = s.GetObjectByKey(Of UserRole)(roleId)
                If role Is Nothing Then Return
                Dim p = role.Permissions.FirstOrDefault(Function(x) String.Equals(x.ItemKey, codeKey, StringComparison.OrdinalIgnoreCase))
                If value < 0 Then
                    If p IsNot Nothing Then p.Delete()
                Else
                    If p Is Nothing Then
                        p = New UserRolePermission(s) With {.ItemKey = codeKey}
                        role.Permissions.Add(p)
                    End If
                    p.Value = value
                    If TypeOf [Structure].FindByKey(codeKey) Is SecurityItemDateValue Then p.DateValue = SecurityItemDateValue.ToDate(value)
                End If
                s.CommitChanges()
            End Using
        End Sub
    End Module
End Namespace
