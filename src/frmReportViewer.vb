Imports Belnorex.Data.Objects

''' <summary>
''' Stands in for the report viewer: a plain window that shows the report and the criteria it was handed.
''' </summary>
Public Class frmReportViewer
    Inherits DevExpress.XtraEditors.XtraForm

    Public ReadOnly Property Report As ReportInfo
    Public ReadOnly Property Criteria As DevExpress.Data.Filtering.CriteriaOperator

    Public Sub New(Report As ReportInfo, Criteria As DevExpress.Data.Filtering.CriteriaOperator)
        Me.Report = Report
        Me.Criteria = Criteria
        Text = $"Report - {Report?.Title}"
        Size = New Size(600, 400)
        Controls.Add(New TextBox With {.Name = "txtReport", .Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Both,
            .Text = String.Join(Environment.NewLine, {$"Report: {Report?.Title}", $"File: {Report?.ReportFile}", $"Data type: {Report?.DataType}",
                                                       $"Criteria: {If(Criteria Is Nothing, "(none)", Criteria.ToString)}"})})
    End Sub
End Class
