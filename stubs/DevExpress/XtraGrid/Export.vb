' Stand-in for the grid's export: text/CSV, HTML, Excel 2003 XML (.xls) and .xlsx (through ClosedXML) of the shown columns and rows.
Imports System.IO
Imports System.Net
Imports System.Text
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Native

Namespace DevExpress.XtraGrid.Export

    Friend Module GridExporter

        Private Function ExportColumns(view As GridView) As GridColumn()
            Return view.GetDisplayColumns()
        End Function

        ''' <summary>The data rows in the order shown (all groups expanded).</summary>
        Private Function ExportRows(view As GridView) As IEnumerable(Of Integer)
            Return Enumerable.Range(0, view.DataRowCount)
        End Function

        Private Function CellText(view As GridView, h As Integer, c As GridColumn, valueMode As Boolean) As String
            If valueMode AndAlso c.ColumnEdit Is Nothing Then
                Dim v = view.GetRowCellValue(h, c)
                If v Is Nothing Then Return ""
                If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd HH:mm:ss")
                If TypeOf v Is IFormattable AndAlso (PSNativeMethods.IsFloatType(v.GetType()) OrElse PSNativeMethods.IsIntegerType(v.GetType())) Then Return CType(v, IFormattable).ToString(Nothing, Globalization.CultureInfo.CurrentCulture)
            End If
            Return view.GetRowCellDisplayText(h, c)
        End Function

        Public Sub ExportText(view As GridView, path As String, options As ExportOptionsBase)
            Dim o = If(TryCast(options, TextExportOptions), New TextExportOptions)
            Dim sep = If(String.IsNullOrEmpty(o.Separator), vbTab, o.Separator)
            Dim cols = ExportColumns(view)
            Dim quote = Function(s As String) As String
                            If o.QuoteStringsWithSeparators AndAlso (s.Contains(sep) OrElse s.Contains("""") OrElse s.Contains(vbLf)) Then Return """" & s.Replace("""", """""") & """"
                            Return s
                        End Function
            Using w As New StreamWriter(path, False, If(o.Encoding, Encoding.UTF8))
                w.WriteLine(String.Join(sep, cols.Select(Function(c) quote(c.GetCaption()))))
                For Each h In ExportRows(view)
                    w.WriteLine(String.Join(sep, cols.Select(Function(c) quote(CellText(view, h, c, o.TextExportMode = TextExportMode.Value)))))
                Next
            End Using
        End Sub

        Public Sub ExportHtml(view As GridView, stream As Stream, options As ExportOptionsBase)
            Dim o = If(TryCast(options, HtmlExportOptions), New HtmlExportOptions)
            Dim cols = ExportColumns(view)
            Dim sb As New StringBuilder
            sb.AppendLine("<!DOCTYPE html>")
            ' Only the title is taken from the options, and cells get one fixed table style,
            ' unlike DevExpress HTML export, which carries over the grid's cell appearance.
            sb.AppendLine("<html><head><meta charset=""utf-8""><title>" & WebUtility.HtmlEncode(If(view.ViewCaption <> "", view.ViewCaption, o.Title)) & "</title>")
            sb.AppendLine("<style>table{border-collapse:collapse;font-family:Segoe UI,Arial,sans-serif;font-size:9pt}th,td{border:1px solid #bbb;padding:2px 6px}th{background:#eee}</style></head><body>")
            sb.AppendLine("<table><tr>" & String.Concat(cols.Select(Function(c) "<th>" & WebUtility.HtmlEncode(c.GetCaption()) & "</th>")) & "</tr>")
            For Each h In ExportRows(view)
                sb.AppendLine("<tr>" & String.Concat(cols.Select(Function(c) "<td>" & WebUtility.HtmlEncode(view.GetRowCellDisplayText(h, c)) & "</td>")) & "</tr>")
            Next
            sb.AppendLine("</table></body></html>")
            Dim bytes = Encoding.UTF8.GetBytes(sb.ToString())
            stream.Write(bytes, 0, bytes.Length)
        End Sub

        Private Function CellValue(view As GridView, h As Integer, c As GridColumn, valueMode As Boolean) As Object
            If Not valueMode OrElse c.ColumnEdit IsNot Nothing Then Return view.GetRowCellDisplayText(h, c)
            Dim v = view.GetRowCellValue(h, c)
            If v Is Nothing Then Return Nothing
            If TypeOf v Is Date OrElse TypeOf v Is Boolean OrElse PSNativeMethods.IsFloatType(v.GetType()) OrElse PSNativeMethods.IsIntegerType(v.GetType()) Then Return v
            Return view.GetRowCellDisplayText(h, c)
        End Function

        ''' <summary>Excel 2003 XML spreadsheet, which Excel opens as .xls.</summary>
        Public Sub ExportXls(view As GridView, path As String, options As ExportOptionsBase)
            ' The file written is XML text, unlike DevExpress XLS export, which writes a binary
            ' workbook.
            Dim o = If(TryCast(options, XlsExportOptionsBase), New XlsExportOptions)
            Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim cols = ExportColumns(view)
            Dim table As New XElement(ss + "Table")
            Dim makeRow = Function(values As IEnumerable(Of Object)) As XElement
                              Dim row As New XElement(ss + "Row")
                              For Each v In values
                                  Dim type = "String"
                                  Dim text = If(v Is Nothing, "", v.ToString())
                                  If TypeOf v Is Date Then type = "DateTime" : text = CDate(v).ToString("yyyy-MM-ddTHH:mm:ss")
                                  If TypeOf v Is Boolean Then type = "Boolean" : text = If(CBool(v), "1", "0")
                                  If v IsNot Nothing AndAlso (PSNativeMethods.IsFloatType(v.GetType()) OrElse PSNativeMethods.IsIntegerType(v.GetType())) Then type = "Number" : text = Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
                                  row.Add(New XElement(ss + "Cell", If(type = "DateTime", New XAttribute(ss + "StyleID", "d"), Nothing), New XElement(ss + "Data", New XAttribute(ss + "Type", type), text)))
                              Next
                              Return row
                          End Function
            table.Add(makeRow(cols.Select(Function(c) CObj(c.GetCaption()))))
            For Each h In ExportRows(view)
                table.Add(makeRow(cols.Select(Function(c) CellValue(view, h, c, o.TextExportMode = TextExportMode.Value))))
            Next
            Dim doc As New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
                New XProcessingInstruction("mso-application", "progid=""Excel.Sheet"""),
                New XElement(ss + "Workbook", New XAttribute(XNamespace.Xmlns + "ss", ss.NamespaceName),
                    New XElement(ss + "Styles", New XElement(ss + "Style", New XAttribute(ss + "ID", "d"), New XElement(ss + "NumberFormat", New XAttribute(ss + "Format", "General Date")))),
                    New XElement(ss + "Worksheet", New XAttribute(ss + "Name", o.SheetName), table)))
            doc.Save(path)
        End Sub

        Public Sub ExportXlsx(view As GridView, path As String, options As ExportOptionsBase)
            Dim o = If(TryCast(options, XlsExportOptionsBase), New XlsxExportOptions)
            Dim cols = ExportColumns(view)
            Using wb As New ClosedXML.Excel.XLWorkbook()
                Dim ws = wb.Worksheets.Add(If(String.IsNullOrEmpty(o.SheetName), "Sheet", o.SheetName))
                For i = 0 To cols.Length - 1
                    ws.Cell(1, i + 1).Value = cols(i).GetCaption()
                    ws.Cell(1, i + 1).Style.Font.Bold = True
                Next
                Dim r = 2
                For Each h In ExportRows(view)
                    For i = 0 To cols.Length - 1
                        Dim v = CellValue(view, h, cols(i), o.TextExportMode = TextExportMode.Value)
                        Dim cell = ws.Cell(r, i + 1)
                        If v Is Nothing Then Continue For
                        If TypeOf v Is Date Then
                            cell.Value = CDate(v)
                        ElseIf TypeOf v Is Boolean Then
                            cell.Value = CBool(v)
                        ElseIf PSNativeMethods.IsFloatType(v.GetType()) OrElse PSNativeMethods.IsIntegerType(v.GetType()) Then
                            cell.Value = Convert.ToDouble(v)
                            If Not String.IsNullOrEmpty(cols(i).DisplayFormat.FormatString) AndAlso Not cols(i).DisplayFormat.FormatString.Contains("{") Then cell.Style.NumberFormat.Format = ExcelFormat(cols(i).DisplayFormat.FormatString)
                        Else
                            cell.Value = v.ToString()
                        End If
                    Next
                    r += 1
                Next
                ws.Columns().AdjustToContents()
                wb.SaveAs(path)
            End Using
        End Sub

        Private Function ExcelFormat(fs As String) As String
            Select Case fs.ToLowerInvariant()
                Case "c", "c2" : Return "$#,##0.00"
                Case "c0" : Return "$#,##0"
                Case "n", "n2" : Return "#,##0.00"
                Case "n0" : Return "#,##0"
                Case "p", "p1" : Return "0.0%"
                Case "p0" : Return "0%"
                Case "p2" : Return "0.00%"
            End Select
            Return "General"
        End Function

    End Module

End Namespace
