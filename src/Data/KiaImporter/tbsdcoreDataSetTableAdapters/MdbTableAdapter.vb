Imports System.Text

Namespace Data.KiaImporter.tbsdcoreDataSetTableAdapters
    ''' <summary>Fills a table of the KIA dataset from the Access file through mdbtools (mdb-export, Debian package mdbtools).</summary>
    Public MustInherit Class MdbTableAdapter
        Implements IDisposable

        ''' <summary>
        ''' Shared by every adapter. A bare command name is looked up on the PATH, so a full path
        ''' must be set here when the tool is installed elsewhere.
        ''' </summary>
        Public Shared MdbExportPath As String = "mdb-export"

        ''' <summary>
        ''' Kept untyped and read late-bound in Fill, which reads its DataSource as the file path,
        ''' so it must be set before Fill runs.
        ''' </summary>
        Protected Sub New(connection As Object)
            Me.Connection = connection
        End Sub

        ''' <summary>The KIA connection (KiaImporter.OleDbConnection here, as OleDb is missing under Mono); only its DataSource is read.</summary>
        Public Property Connection As Object

        ''' <summary>Loads the Access table of the same name, keeps the rows the filter (DataTable.Select syntax) matches, and returns their number.</summary>
        Protected Function Fill(table As DataTable, where As String) As Integer
            ' The -D format writes dates as year-month-day and time, which Convert.ChangeType
            ' parses with the invariant culture; each name is quoted so a space stays inside one
            ' argument.
            Dim psi As New ProcessStartInfo(MdbExportPath, $"-D ""%Y-%m-%d %H:%M:%S"" ""{CStr(Connection.DataSource)}"" ""{table.TableName}""") With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .StandardOutputEncoding = Encoding.UTF8}
            Dim csv As String, errors As String
            Using p = Process.Start(psi)
                ' Standard error drains in the background while standard output is read to its
                ' end; reading one pipe after the other could stall the tool once the unread pipe
                ' fills.
                Dim errTask = p.StandardError.ReadToEndAsync()
                csv = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                errors = errTask.Result
                ' A failed export throws with the tool's error text before the table is touched.
                If p.ExitCode <> 0 Then Throw New InvalidOperationException($"mdb-export failed: {errors}")
            End Using
            Dim records = ParseCsv(csv)
            If records.Count = 0 Then Return 0
            Dim header = records(0)
            For Each name In header
                ' Columns the table lacks are added as String so every exported field has a place;
                ' typed columns already there keep their types.
                If Not table.Columns.Contains(name) Then table.Columns.Add(name, GetType(String))
            Next
            Dim added As New List(Of DataRow)
            table.BeginLoadData()
            For Each rec In records.Skip(1)
                Dim row = table.NewRow()
                ' A short record leaves its trailing columns at their defaults; fields past the
                ' header are dropped.
                For i = 0 To Math.Min(header.Count, rec.Count) - 1
                    Dim col = table.Columns(header(i))
                    ' An empty field becomes DBNull; other text is converted to the column type,
                    ' e.g. "2.5" into a Decimal column gives 2.5 whatever the culture, and text
                    ' that won't convert throws.
                    row(col) = If(rec(i) = "", DBNull.Value, Convert.ChangeType(rec(i), col.DataType, Globalization.CultureInfo.InvariantCulture))
                Next
                table.Rows.Add(row)
                ' Lists only this call's rows, so the filter below removes none of the rows
                ' already in the table.
                added.Add(row)
            Next
            table.EndLoadData()
            If String.IsNullOrEmpty(where) Then Return added.Count
            ' Select runs over the whole table, so earlier rows that match also count in the
            ' number returned.
            Dim keep As New HashSet(Of DataRow)(table.Select(where))
            For Each r In added.Where(Function(x) Not keep.Contains(x))
                table.Rows.Remove(r)
            Next
            ' Makes the removals final and marks kept rows Unchanged, with any other pending
            ' change in the table.
            table.AcceptChanges()
            Return keep.Count
        End Function

        ''' <summary>Splits CSV text into records of fields ("" inside quotes is a quote; quoted fields may span lines).</summary>
        Private Shared Function ParseCsv(text As String) As List(Of List(Of String))
            Dim records As New List(Of List(Of String)), rec As New List(Of String), field As New StringBuilder
            Dim quoted = False, i = 0
            While i < text.Length
                Dim c = text(i)
                If quoted Then
                    ' Inside quotes a doubled quote stands for one: "a""b" gives a"b.
                    If c = """"c AndAlso i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        field.Append(c) : i += 1
                    ElseIf c = """"c Then
                        quoted = False
                    Else
                        field.Append(c)
                    End If
                ElseIf c = """"c Then
                    ' A quote opens a quoted part even mid-field, and the parts join: ab"c,d"e
                    ' gives the single field abc,de.
                    quoted = True
                ElseIf c = ","c Then
                    rec.Add(field.ToString()) : field.Clear()
                ElseIf c = vbLf Then
                    ' The carriage return is trimmed so CRLF and LF text parse alike.
                    rec.Add(field.ToString().TrimEnd(ChrW(13))) : field.Clear()
                    records.Add(rec) : rec = New List(Of String)
                Else
                    field.Append(c)
                End If
                i += 1
            End While
            ' Flushes a last record with no line feed after it; text ending in a line feed adds no
            ' empty record.
            If field.Length > 0 OrElse rec.Count > 0 Then rec.Add(field.ToString()) : records.Add(rec)
            Return records
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
