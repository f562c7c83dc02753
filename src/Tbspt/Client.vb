Namespace Tbspt
    ''' <summary>A client (customer) record of the TBS pricing tool.</summary>
    Public Class Client
        Public Property ID As Integer
        Public Property TradingName As String
        Public Property LegalName As String
        Public Property ABN As String
        Public Property ACN As String
        Public Property BusinessAddress As String
        Public Property Suburb As String
        Public Property State As String
        Public Property PostCode As String
        Public Property Phone As String
        Public Property Email As String
        Public Property ContactName As String
        Public Property Archived As Boolean

        ''' <summary>The pricing-tool client for a link: the linked BMS client's details (the head client's for a site link) under the link's customer ID.</summary>
        Public Shared Function FromEntityLink(link As Data.Objects.EntityTBSPTLink) As Client
            Dim e = If(link.IsSite AndAlso link.HeadEntity IsNot Nothing, link.HeadEntity, link.Entity)
            Dim c As New Client With {.ID = link.CustomerId}
            ClientFieldCollection.CopyFromEntity(e, c)
            Return c
        End Function
    End Class
End Namespace
