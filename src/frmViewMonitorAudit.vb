Imports Belnorex.Data.Objects

Public Class frmViewMonitorAudit
    ''' <summary>
    ''' MonitorType must not be Nothing; its Name builds the heading.
    ''' </summary>
    Public Sub New(ByVal MonitorType As Type)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        LabelControl1.Text = String.Format("{0} Monitor Audit History", MonitorType.Name)
        ' Grid columns bind by field name, so audit rows must expose ExportedOn, ExportedBy and
        ' the other bound fields.
        GridControl1.DataSource = BaseObject.GetAuditTrail(Session, MonitorType)
    End Sub
End Class
