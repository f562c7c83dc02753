' Stands in for Spire.XLS's Workbook: reads a workbook (.xlsb, .xlsx, .xls) with ExcelDataReader and writes it as .xlsx with ClosedXML.
Imports System.IO
Imports ClosedXML.Excel
Imports ExcelDataReader

Namespace Spire.Xls
    Public Enum ExcelVersion
        Version2007
        Xlsb2010
    End Enum

    Public Enum FileFormat
        Version2007
    End Enum

    Public Class Workbook
        Implements IDisposable
        Private ReadOnly Sheets As New List(Of KeyValuePair(Of String, List(Of Object())))

        ''' <summary>Reads every sheet's cell values; the file kind is found from its content.</summary>
        Public Sub LoadFromStream(stream As Stream, version As ExcelVersion)
            ' The version argument is ignored, and only cell values are kept, so styles and
            ' formulas are lost on save, unlike Spire.XLS.
            Sheets.Clear()
            Using reader = ExcelReaderFactory.CreateReader(stream, New ExcelReaderConfiguration With {.LeaveOpen = True})
                Do
                    Dim rows As New List(Of Object())
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        reader.GetValues(row)
                        rows.Add(row)
                    End While
                    Sheets.Add(New KeyValuePair(Of String, List(Of Object()))(reader.Name, rows))
                Loop While reader.NextResult()
            End Using
        End Sub

        Public Sub SaveToStream(stream As Stream, format As FileFormat)
            Using book As New XLWorkbook()
                For Each s In Sheets
                    Dim ws = book.Worksheets.Add(s.Key)
                    For r = 0 To s.Value.Count - 1
                        For c = 0 To s.Value(r).Length - 1
                            Dim v = s.Value(r)(c)
                            If v IsNot Nothing AndAlso Not TypeOf v Is DBNull Then ws.Cell(r + 1, c + 1).Value = XLCellValue.FromObject(v)
                        Next
                    Next
                Next
                book.SaveAs(stream)
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sheets.Clear()
        End Sub
    End Class
End Namespace
