Imports System.Xml.Linq

Namespace xUi
    ''' <summary>What an export of a monitor's listing recorded: by whom, when, what and with which filter.</summary>
    Public Class AuditMonitorExportItem
        Public Property ExportedBy As String
        Public Property ExportedOn As Date
        Public Property TableExported As String
        Public Property RowsExported As Integer
        Public Property FilterUsed As String
        Public Property ExportType As String

        ''' <summary>The export as an XML record, one element per field (the audit trail's columns).</summary>
        Public Function GetXML() As String
            Return New XElement("MonitorExport",
                New XElement(NameOf(ExportedOn), ExportedOn.ToString("yyyy-MM-dd HH:mm:ss")),
                New XElement(NameOf(ExportedBy), If(ExportedBy, "")),
                New XElement(NameOf(TableExported), If(TableExported, "")),
                New XElement(NameOf(RowsExported), RowsExported),
                New XElement(NameOf(FilterUsed), If(FilterUsed, "")),
                New XElement(NameOf(ExportType), If(ExportType, ""))).ToString
        End Function
    End Class
End Namespace
