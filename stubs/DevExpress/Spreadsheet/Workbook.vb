' Stand-in for DevExpress.Spreadsheet: workbook reading through ExcelDataReader, and a small .xlsx writer for exports.
Imports System.IO
Imports System.IO.Compression
Imports System.Security

Namespace DevExpress.Spreadsheet

    Public Enum DocumentFormat
        Undefined
        Xlsx
        Xlsb
        Xls
        Csv
    End Enum

    Public Class CellValue
        Friend Sub New(value As Object)
            If TypeOf value Is DBNull Then value = Nothing
            Me.Value = value
        End Sub
        Friend ReadOnly Property Value As Object

        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return Value Is Nothing OrElse (TypeOf Value Is String AndAlso CStr(Value).Length = 0)
            End Get
        End Property

        Public ReadOnly Property IsText As Boolean
            Get
                Return TypeOf Value Is String AndAlso Not IsEmpty
            End Get
        End Property

        Public ReadOnly Property IsNumeric As Boolean
            Get
                Return Value IsNot Nothing AndAlso (TypeOf Value Is Double OrElse TypeOf Value Is Integer OrElse TypeOf Value Is Decimal OrElse TypeOf Value Is Long)
            End Get
        End Property

        ''' <summary>The text of a text cell; Nothing for any other cell.</summary>
        Public ReadOnly Property TextValue As String
            Get
                Return If(IsText, CStr(Value), Nothing)
            End Get
        End Property

        ''' <summary>The number of a numeric cell; 0 for any other cell.</summary>
        Public ReadOnly Property NumericValue As Double
            Get
                Return If(IsNumeric, Convert.ToDouble(Value), 0)
            End Get
        End Property

        Public ReadOnly Property BooleanValue As Boolean
            Get
                Return TypeOf Value Is Boolean AndAlso CBool(Value)
            End Get
        End Property

        Public ReadOnly Property DateTimeValue As Date
            Get
                Return If(TypeOf Value Is Date, CDate(Value), Date.MinValue)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return If(Value Is Nothing, String.Empty, Value.ToString())
        End Function
    End Class

    Public Class CellRange
        Friend Sub New(value As Object, rowCount As Integer, columnCount As Integer)
            Me.Value = New CellValue(value)
            Me.RowCount = rowCount
            Me.ColumnCount = columnCount
        End Sub
        Public ReadOnly Property Value As CellValue
        Public ReadOnly Property RowCount As Integer
        Public ReadOnly Property ColumnCount As Integer
    End Class

    Public Class CellCollection
        Private ReadOnly fSheet As Worksheet
        Friend Sub New(sheet As Worksheet)
            fSheet = sheet
        End Sub
        ''' <summary>The cell at a zero-based row and column.</summary>
        Default Public ReadOnly Property Item(row As Integer, column As Integer) As CellRange
            Get
                Return New CellRange(fSheet.GetValue(row, column), 1, 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend ReadOnly Rows As New List(Of Object())

        Friend Sub New(name As String)
            Me.Name = name
            Cells = New CellCollection(Me)
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Cells As CellCollection

        Friend Function GetValue(row As Integer, column As Integer) As Object
            ' A negative row or column gives an empty cell in this stub, whereas DevExpress
            ' rejects indexes that fall outside the sheet.
            If row < 0 OrElse row >= Rows.Count OrElse column < 0 OrElse column >= Rows(row).Length Then Return Nothing
            Return Rows(row)(column)
        End Function

        ''' <summary>The range from A1 to the last row and column holding a value.</summary>
        Public Function GetUsedRange() As CellRange
            ' In this stub the range always starts at A1 and keeps only a row count, a column
            ' count and A1's value, while the DevExpress used range begins at the first row and
            ' column that are actually used.
            Dim last = Rows.FindLastIndex(Function(r) r.Any(Function(v) v IsNot Nothing AndAlso Not TypeOf v Is DBNull AndAlso v.ToString() <> ""))
            Return New CellRange(GetValue(0, 0), last + 1, If(Rows.Count = 0, 0, Rows.Max(Function(r) r.Length)))
        End Function
    End Class

    Public Class WorksheetCollection
        Inherits ObjectModel.Collection(Of Worksheet)

        ''' <summary>The sheet with the given name; throws when there is none.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As Worksheet
            Get
                Dim s = Me.FirstOrDefault(Function(w) String.Equals(w.Name, name, StringComparison.OrdinalIgnoreCase))
                If s Is Nothing Then Throw New ArgumentException($"No worksheet named {name}.")
                Return s
            End Get
        End Property
    End Class

    ''' <summary>A workbook read from an .xlsx (or .xlsb/.xls) stream or file.</summary>
    Public Class Workbook
        Implements IDisposable

        Public ReadOnly Property Worksheets As New WorksheetCollection

        Public ReadOnly Property Sheets As WorksheetCollection
            Get
                Return Worksheets
            End Get
        End Property

        Public Function LoadDocument(stream As Stream, format As DocumentFormat) As Boolean
            Worksheets.Clear()
            ' Every format other than Xlsx goes to ExcelDataReader's auto-detecting reader, which
            ' handles xls, xlsx and xlsb but not CSV text, so DocumentFormat.Csv is not read as
            ' CSV here, unlike DevExpress, which loads CSV documents.
            Using reader = If(format = DocumentFormat.Xlsx, ExcelDataReader.ExcelReaderFactory.CreateOpenXmlReader(stream, New ExcelDataReader.ExcelReaderConfiguration With {.LeaveOpen = True}),
                              ExcelDataReader.ExcelReaderFactory.CreateReader(stream, New ExcelDataReader.ExcelReaderConfiguration With {.LeaveOpen = True}))
                Do
                    Dim sheet As New Worksheet(reader.Name)
                    While reader.Read()
                        Dim values(reader.FieldCount - 1) As Object
                        For i = 0 To reader.FieldCount - 1
                            values(i) = reader.GetValue(i)
                        Next
                        sheet.Rows.Add(values)
                    End While
                    Worksheets.Add(sheet)
                Loop While reader.NextResult()
            End Using
            Return True
        End Function

        Public Function LoadDocument(fileName As String, Optional format As DocumentFormat = DocumentFormat.Undefined) As Boolean
            Using fs = File.OpenRead(fileName)
                If format = DocumentFormat.Undefined AndAlso fileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) Then format = DocumentFormat.Xlsx
                Return LoadDocument(fs, format)
            End Using
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Worksheets.Clear()
        End Sub
    End Class

    ''' <summary>Writes a table to a one-sheet .xlsx file: a header row of column names, numbers as numbers, the rest as text.</summary>
    Friend NotInheritable Class XlsxWriter
        Public Shared Sub Write(path As String, table As DataTable)
            Using zip As New ZipArchive(New FileStream(path, FileMode.Create), ZipArchiveMode.Create)
                Dim put = Sub(name As String, xml As String)
                              Using w As New StreamWriter(zip.CreateEntry(name).Open(), New Text.UTF8Encoding(False))
                                  w.Write("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" & xml)
                              End Using
                          End Sub
                put("[Content_Types].xml", "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>")
                put("_rels/.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
                put("xl/workbook.xml", "<workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Sheet1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>")
                put("xl/_rels/workbook.xml.rels", "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>")
                Dim sb As New Text.StringBuilder("<worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>")
                Dim rowXml = Sub(values As IEnumerable(Of Object))
                                 sb.Append("<row>")
                                 For Each v In values
                                     Dim d As Double
                                     If v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is DBNull AndAlso Double.TryParse(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d) Then
                                         sb.Append("<c><v>").Append(d.ToString(Globalization.CultureInfo.InvariantCulture)).Append("</v></c>")
                                     Else
                                         sb.Append("<c t=""inlineStr""><is><t>").Append(SecurityElement.Escape(Convert.ToString(v))).Append("</t></is></c>")
                                     End If
                                 Next
                                 sb.Append("</row>")
                             End Sub
                If table IsNot Nothing Then
                    rowXml(table.Columns.Cast(Of DataColumn).Select(Function(c) CObj(c.ColumnName)))
                    For Each r As DataRow In table.Rows
                        rowXml(r.ItemArray)
                    Next
                End If
                put("xl/worksheets/sheet1.xml", sb.Append("</sheetData></worksheet>").ToString())
            End Using
        End Sub
    End Class

End Namespace
