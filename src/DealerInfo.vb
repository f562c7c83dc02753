Imports DevExpress.Xpo
Imports Belnorex.Data.Objects

''' <summary>What the filter tree needs of a dealer, read from a row of a dealer view.</summary>
Public Class DealerInfo
    ''' <summary>
    ''' The constructor only calls Update, so a DealerInfo can later be refreshed in place from a
    ''' newer row.
    ''' </summary>
    Public Sub New(row As ViewRecord)
        Update(row)
    End Sub

    Public Property ID As Integer
    Public Property TradingName As String
    Public Property Code As String
    Public Property Category As String
    Public Property Inactive As Boolean
    Public Property AccountManagerID As Integer

    ''' <summary>
    ''' The row must contain every column read here. The ID column must not be null, since CInt of
    ''' Nothing cannot give a real ID.
    ''' </summary>
    Public Sub Update(row As ViewRecord)
        ID = CInt(row(Dealer.Fields.ID))
        TradingName = CStr(row(Dealer.Fields.TradingName))
        Code = CStr(row(Dealer.Fields.Code))
        Category = CStr(row(Dealer.Fields.Category.Title))
        ' A null Inactive counts as active.
        Inactive = CBool(If(row(Dealer.Fields.Inactive), False))
        ' A dealer with no account manager gets 0.
        AccountManagerID = CInt(If(row(Dealer.Fields.AccountManager.ID), 0))
    End Sub
End Class
