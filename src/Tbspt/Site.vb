Namespace Tbspt
    ''' <summary>A site of a pricing-tool order.</summary>
    Public Class Site
        Public Property ID As Integer
        Public Property OrderID As Integer
        Public Property SiteName As String
        Public Property GoodsDescription As String
    End Class
End Namespace
