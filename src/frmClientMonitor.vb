Imports Belnorex.Data.Objects

''' <summary>The clients monitor.</summary>
Public Class frmClientMonitor
    Inherits RecordMonitor

    ''' <summary>
    ''' Sets up the client list: one column reads through each client's dealer, the date filter uses
    ''' the creation date, the list filter picks dealers by the client's dealer ID, and one text
    ''' filter searches the trading name.
    ''' </summary>
    Public Sub New()
        Name = "frmClientMonitor"
        Text = "Clients"
        AddColumns("ID", "TradingName", "Suburb", "State", "MainPhone", "Dealer.TradingName")
        SetDateField(Entity.Fields.CreatedOn)
        SetListFilter(GetType(Dealer), Entity.Fields.Dealer.ID)
        FilterDetail.AddFilter("Trading Name", Entity.Fields.TradingName, BelnorexFilterDetail.FieldFilter.ValueTypeEnum.Textual, BelnorexFilterDetail.FieldFilter.CriteriaOperatorTypeEnum.Binary)
        FilterControl.SetType(Of Entity)()
    End Sub

    ''' <summary>
    ''' Gives the record type this monitor lists.
    ''' </summary>
    Public Overrides Function MonitorType() As Type
        Return GetType(Entity)
    End Function

End Class
