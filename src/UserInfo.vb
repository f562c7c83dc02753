Imports DevExpress.Xpo
Imports Belnorex.Data.Objects

''' <summary>What the filter tree needs of a user, read from a row of a user view.</summary>
Public Class UserInfo
    ''' <summary>
    ''' The constructor fills the object through Update, so a new object and a refreshed one read a
    ''' row the same way.
    ''' </summary>
    Public Sub New(row As ViewRecord)
        Update(row)
    End Sub

    Public Property ID As Integer
    Public Property Fullname As String
    Public Property IsSalesPerson As Boolean
    Public Property IsTechnician As Boolean
    Public Property IsAccountsOfficer As Boolean
    Public Property IsSalesCoordinator As Boolean
    Public Property IsDealerPrincipal As Boolean
    Public Property AllowLogin As Boolean
    Public Property DealerID As Integer
    Public Property Inactive As Boolean

    ''' <summary>
    ''' ID and Fullname are read with no fallback. Every other column goes through If(value,
    ''' default), so a null column gives False, or 0 for the dealer, before conversion.
    ''' </summary>
    Public Sub Update(row As ViewRecord)
        ID = CInt(row(User.Fields.ID))
        Fullname = CStr(row(User.Fields.Fullname))
        IsSalesPerson = CBool(If(row(User.Fields.IsSalesPerson), False))
        IsTechnician = CBool(If(row(User.Fields.IsTechnician), False))
        IsAccountsOfficer = CBool(If(row(User.Fields.IsAccountsOfficer), False))
        IsSalesCoordinator = CBool(If(row(User.Fields.IsSalesCoordinator), False))
        IsDealerPrincipal = CBool(If(row(User.Fields.IsDealerPrincipal), False))
        AllowLogin = CBool(If(row(User.Fields.AllowLogin), False))
        ' The dealer id is read through the user's Dealer reference. It is 0 when the user has no
        ' dealer.
        DealerID = CInt(If(row(User.Fields.Dealer.ID), 0))
        Inactive = CBool(If(row(User.Fields.Inactive), False))
    End Sub
End Class
