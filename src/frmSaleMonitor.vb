Imports Belnorex.Data.Objects

''' <summary>The sales monitor.</summary>
Public Class frmSaleMonitor
    Inherits RecordMonitor

    ''' <summary>
    ''' Sales are filtered by status rather than dealer, while the dealer shows as a column. The
    ''' date filter uses the sale date and the text filter searches the client reference.
    ''' </summary>
    Public Sub New()
        Name = "frmSaleMonitor"
        Text = "Sales"
        AddColumns("ID", "Client.TradingName", "SaleDate", "Status.Title", "ClientReference", "Dealer.TradingName")
        SetDateField(Sale.Fields.SaleDate)
        SetListFilter(GetType(SaleStatus), Sale.Fields.Status.ID)
        FilterDetail.AddFilter("Client Reference", Sale.Fields.ClientReference, BelnorexFilterDetail.FieldFilter.ValueTypeEnum.Textual, BelnorexFilterDetail.FieldFilter.CriteriaOperatorTypeEnum.Binary)
        FilterControl.SetType(Of Sale)()
    End Sub

    ''' <summary>
    ''' Gives the record type this monitor lists.
    ''' </summary>
    Public Overrides Function MonitorType() As Type
        Return GetType(Sale)
    End Function

End Class
