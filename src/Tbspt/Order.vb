Namespace Tbspt
    ''' <summary>An order of a pricing-tool client.</summary>
    Public Class Order
        ''' <summary>
        ''' These are plain settable properties with no checks. SalePrice is a Decimal, so amounts
        ''' keep exact decimal cents.
        ''' </summary>
        Public Property ID As Integer
        Public Property ClientID As Integer
        Public Property OrderTitle As String
        Public Property Vendor As String
        Public Property FinanceType As String
        Public Property LeaseType As String
        Public Property SalePrice As Decimal
    End Class
End Namespace
