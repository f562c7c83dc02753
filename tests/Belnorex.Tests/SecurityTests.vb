Imports Belnorex.Data
Imports Belnorex.Data.Objects
Imports Belnorex.Security

''' <summary>The security rules, on the seeded roles: sam is in Sales; mary in Sales Managers (under Sales); admin is a super user.</summary>
Public Class SecurityTests
    Inherits DataTestBase

    Private Shared Function UserId(name As String) As Integer
        Using s = DataModule.CreateSession()
            ' Each lookup opens its own session and disposes it after reading the id.
            Return s.FindObject(Of User)(User.Fields.Username = name).ID
        End Using
    End Function

    ''' <summary>
    ''' The brackets are needed because Structure is a Visual Basic keyword.
    ''' </summary>
    Private Shared ReadOnly Property [Structure] As SecurityRootGroup
        Get
            Return SecuritySystem.Structure
        End Get
    End Property

    <Fact>
    Public Sub ARoleAllowingAPermissionAllowsIt()
        ' sam's only role is Sales, so this result comes from that role's own value.
        Assert.True(SecuritySystem.IsAllowed([Structure].Sale.Access.View, UserId("sam")))
    End Sub

    <Fact>
    Public Sub ARoleDenyingAPermissionDeniesIt()
        ' Sales denies this permission, and the test expects the denial to hold.
        Assert.False(SecuritySystem.IsAllowed([Structure].VendorServiceCommission.Access.Modify, UserId("sam")))
    End Sub

    <Fact>
    Public Sub APermissionNoRoleDefinesIsDenied()
        ' No role sets a value for Dealer delete, so an undefined permission counts as denied.
        Assert.False(SecuritySystem.IsAllowed([Structure].Dealer.Access.Delete, UserId("sam")))
    End Sub

    <Fact>
    Public Sub TheNearestRoleDefiningAPermissionDecides()
        Dim mary = UserId("mary")
        Assert.True(SecuritySystem.IsAllowed([Structure].VendorServiceCommission.Access.Modify, mary))
        Assert.True(SecuritySystem.IsAllowed([Structure].Client.Access.View, mary))
        ' The results come from all of mary's role ids: 1 from Sales Managers and 0 from Sales,
        ' which denies this permission to sam. The overall value is 1, the value of the nearest
        ' role.
        Dim result = SecuritySystem.GetPermissionValue("VendorServiceCommission.Access.Modify", SecuritySystem.GetUserRoleIds(mary))
        Assert.Equal({1, 0}, result.Results.Select(Function(r) r.Value))
        Assert.Equal(1, result.Value)
    End Sub

    <Fact>
    Public Sub ASuperUserPassesEveryPermission()
        Dim admin = UserId("admin")
        Assert.True(SecuritySystem.IsSuperUser(admin))
        ' The same Dealer delete that sam is denied passes for admin.
        Assert.True(SecuritySystem.IsAllowed([Structure].Dealer.Access.Delete, admin))
    End Sub

    <Fact>
    Public Sub AllowedAsksForTheSignedInUser()
        ' Core.Allowed takes no user, so it reads whoever is signed in; changing the sign-in
        ' between the calls flips the answer.
        DataModule.SignIn("sam")
        Assert.False(Core.Allowed([Structure].VendorServiceCommission.Access.Modify))
        DataModule.SignIn("mary")
        Assert.True(Core.Allowed([Structure].VendorServiceCommission.Access.Modify))
    End Sub

    <Fact>
    Public Sub TheGroupOfARecordTypeIsFoundByType()
        Dim group = [Structure].FindForType(Of ISecurityAccess)(GetType(Sale))
        Assert.Equal("Sale.Access.Modify", group.Access.Modify.CodeKey)
        ' A type with no security group gives Nothing rather than throwing.
        Assert.Null([Structure].FindForType(Of ISecurityAccess)(GetType(String)))
    End Sub

    <Fact>
    Public Sub TheRoleEditorSavesARolesValue()
        Dim sales As Integer
        Using s = DataModule.CreateSession()
            sales = s.FindObject(Of UserRole)(UserRole.Fields.Title = "Sales").ID
        End Using
        Dim row As New xUi.SecurityUi(Nothing, [Structure].Dealer.Access.View, sales, Nothing)
        ' A value of -1 means the Sales role sets no value for Dealer view.
        Assert.Equal(-1, row.Value)
        row.Value = 1
        ' The test expects setting Value to store the value right away, because sam is allowed
        ' with no explicit save.
        Assert.True(SecuritySystem.IsAllowed([Structure].Dealer.Access.View, UserId("sam")))
        ' A new editor row reads the stored value back, which shows that the change was persisted
        ' and not just held in the first row.
        Assert.Equal(1, New xUi.SecurityUi(Nothing, [Structure].Dealer.Access.View, sales, Nothing).ActiveValue)
    End Sub
End Class
