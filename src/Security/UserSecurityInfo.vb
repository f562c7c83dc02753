Namespace Security
    ''' <summary>Who a user is for security: name, dealer, dealers and users they reach, roles, super user.</summary>
    Public Class UserSecurityInfo
        ''' <summary>
        ''' Each id sequence is turned into a new List with ToList, so this object holds its own
        ''' lists. A Nothing sequence makes ToList throw.
        ''' </summary>
        Public Sub New(info As Data.UserSessionInfo)
            UserId = info.UserId
            Username = info.Username
            Fullname = info.Fullname
            DealerId = info.DealerId
            IsSuperUser = info.IsSuperUser
            DealerGroupIds = info.DealerGroupIds.ToList
            DealersManagedIds = info.DealersManagedIds.ToList
            SupervisesUserIds = info.SupervisesUserIds.ToList
            DealerVendorIds = info.DealerVendorIds.ToList
            RoleIds = info.RoleIds.ToList
        End Sub

        ''' <summary>
        ''' The properties are read-only, but the lists they return can still be changed by callers.
        ''' </summary>
        Public ReadOnly Property UserId As Integer
        Public ReadOnly Property Username As String
        Public ReadOnly Property Fullname As String
        Public ReadOnly Property DealerId As Integer
        Public ReadOnly Property IsSuperUser As Boolean
        Public ReadOnly Property DealerGroupIds As List(Of Integer)
        Public ReadOnly Property DealersManagedIds As List(Of Integer)
        Public ReadOnly Property SupervisesUserIds As List(Of Integer)
        Public ReadOnly Property DealerVendorIds As List(Of Integer)
        Public ReadOnly Property RoleIds As List(Of Integer)
    End Class
End Namespace
