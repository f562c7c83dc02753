Imports Belnorex.Data.Objects

''' <summary>The jobs monitor.</summary>
Public Class frmJobMonitor
    Inherits RecordMonitor

    ''' <summary>
    ''' Each job is filtered through its client's dealer (Client.Dealer.ID) and dated by its call
    ''' date. The text filter searches the title.
    ''' </summary>
    Public Sub New()
        Name = "frmJobMonitor"
        Text = "Jobs"
        AddColumns("ID", "Title", "CallDate", "Client.TradingName")
        SetDateField(Job.Fields.CallDate)
        SetListFilter(GetType(Dealer), Job.Fields.Client.Dealer.ID)
        FilterDetail.AddFilter("Title", Job.Fields.Title, BelnorexFilterDetail.FieldFilter.ValueTypeEnum.Textual, BelnorexFilterDetail.FieldFilter.CriteriaOperatorTypeEnum.Binary)
        FilterControl.SetType(Of Job)()
    End Sub

    Public Overrides Function MonitorType() As Type
        Return GetType(Job)
    End Function

End Class
