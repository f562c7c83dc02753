Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports DevExpress.Data.Filtering

Namespace Extensions
    Public Module ExtensionModule

        ''' <summary>Lets a task run on without waiting for it; a failure is logged, not lost.</summary>
        <Extension>
        Public Sub DoNotAwait(task As Task)
            If task Is Nothing Then Return
            task.ContinueWith(Sub(t) Logging.BmsErrorReport.Report(t.Exception), TaskContinuationOptions.OnlyOnFaulted)
        End Sub

        ''' <summary>The message of the exception and of each inner exception, one a line.</summary>
        <Extension>
        Public Function ToFullMessage(ex As Exception) As String
            Dim sb As New StringBuilder
            Dim e = ex
            While e IsNot Nothing
                If sb.Length > 0 Then sb.AppendLine()
                sb.Append(e.Message)
                e = e.InnerException
            End While
            Return sb.ToString
        End Function

        ''' <summary>The distinct messages of the innermost exceptions, one a line.</summary>
        <Extension>
        Public Function ToSummaryMessage(ex As Exception) As String
            If ex Is Nothing Then Return ""
            Dim inner As IEnumerable(Of Exception)
            If TypeOf ex Is AggregateException Then inner = DirectCast(ex, AggregateException).Flatten.InnerExceptions Else inner = {ex}
            Return String.Join(Environment.NewLine, inner.Select(Function(e) e.GetBaseException.Message).Distinct)
        End Function

        ''' <summary>Joins a condition onto a criteria (which may be Nothing) with And or Or.</summary>
        <Extension>
        Public Function AddWith(criteria As CriteriaOperator, condition As CriteriaOperator, Optional type As GroupOperatorType = GroupOperatorType.And) As CriteriaOperator
            If criteria Is Nothing Then Return condition
            If condition Is Nothing Then Return criteria
            Return New GroupOperator(type, criteria, condition)
        End Function

        <Extension>
        Public Function IsNull(operand As CriteriaOperator) As CriteriaOperator
            Return New UnaryOperator(UnaryOperatorType.IsNull, operand)
        End Function

        <Extension>
        Public Function IsNotNull(operand As CriteriaOperator) As CriteriaOperator
            Return New UnaryOperator(UnaryOperatorType.Not, operand.IsNull())
        End Function

        ''' <summary>Loads the given members of every object of the collection in one go.</summary>
        <Extension>
        Public Sub PreFetch(collection As DevExpress.Xpo.XPBaseCollection, ParamArray propertyPaths As String())
            collection.Session.PreFetch(collection.ObjectClassInfo, collection, propertyPaths)
        End Sub

        <Extension>
        Public Function ToOperandValue(Of T)(value As T) As OperandValue
            Return New OperandValue(value)
        End Function

        ''' <summary>"VendorServiceProduct" gives "Vendor Service Product"; "ABNNumber" gives "ABN Number".</summary>
        <Extension>
        Public Function SplitPascalCaseString(text As String) As String
            If String.IsNullOrEmpty(text) Then Return text
            Return Regex.Replace(Regex.Replace(text.Replace("_", " "), "([a-z0-9])([A-Z])", "$1 $2"), "([A-Z]+)([A-Z][a-z])", "$1 $2").Trim
        End Function

        <Extension>
        Public Function AsStream(text As String) As MemoryStream
            Return New MemoryStream(Encoding.UTF8.GetBytes(If(text, "")))
        End Function

        <Extension>
        Public Function AsString(stream As MemoryStream) As String
            Return Encoding.UTF8.GetString(stream.ToArray)
        End Function

        ''' <summary>The English plural of a word when count is not one ("minute" -> "minutes", "entry" -> "entries").</summary>
        <Extension>
        Public Function ToPlural(word As String, count As Integer) As String
            If count = 1 OrElse String.IsNullOrEmpty(word) Then Return word
            If Regex.IsMatch(word, "[^aeiou]y$", RegexOptions.IgnoreCase) Then Return word.Substring(0, word.Length - 1) & "ies"
            If Regex.IsMatch(word, "(s|x|z|ch|sh)$", RegexOptions.IgnoreCase) Then Return word & "es"
            Return word & "s"
        End Function

        <Extension>
        Public Function ToFileSizeDisplay(bytes As Long) As String
            Dim units = {"bytes", "KB", "MB", "GB", "TB"}
            Dim size As Double = bytes
            Dim i = 0
            While Math.Abs(size) >= 1024 AndAlso i < units.Length - 1
                size /= 1024
                i += 1
            End While
            Return If(i = 0, $"{bytes} bytes", $"{size:0.##} {units(i)}")
        End Function

        <Extension>
        Public Function ToFileSizeDisplay(bytes As Integer) As String
            Return CLng(bytes).ToFileSizeDisplay
        End Function

        ''' <summary>Each item converted, as an array (e.g. ids to OperandValues for an InOperator).</summary>
        <Extension>
        Public Function ConvertTo(Of T, TResult)(items As IEnumerable(Of T), converter As Func(Of T, TResult)) As TResult()
            Return items.Select(converter).ToArray
        End Function

        ''' <summary>
        ''' An Australian phone number grouped for reading: mobiles and 1300/1800 numbers as
        ''' "0412 345 678" / "1300 123 456", landlines as "(02) 9876 5432"; anything else unchanged.
        ''' </summary>
        <Extension>
        Public Function ToPhoneDisplay(phone As String) As String
            If String.IsNullOrWhiteSpace(phone) Then Return phone
            Dim d = New String(phone.Where(Function(c) Char.IsDigit(c)).ToArray)
            If d.Length = 10 AndAlso (d.StartsWith("04") OrElse d.StartsWith("1")) Then Return $"{d.Substring(0, 4)} {d.Substring(4, 3)} {d.Substring(7)}"
            If d.Length = 10 AndAlso d.StartsWith("0") Then Return $"({d.Substring(0, 2)}) {d.Substring(2, 4)} {d.Substring(6)}"
            If d.Length = 8 Then Return $"{d.Substring(0, 4)} {d.Substring(4)}"
            Return phone
        End Function

        ''' <summary>Each word with a capital first letter and the rest small ("ACME PTY LTD" gives "Acme Pty Ltd").</summary>
        <Extension>
        Public Function ToCamelCase(text As String) As String
            If String.IsNullOrEmpty(text) Then Return text
            Return Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(text.ToLower)
        End Function

        ''' <summary>Makes property paths (e.g. CreatedBy.Fullname) columns a grid bound to the collection can show.</summary>
        <Extension>
        Public Sub EnsureDisplayable(collection As DevExpress.Xpo.XPBaseCollection, ParamArray paths As OperandProperty())
            Dim props = If(collection.DisplayableProperties, "").Split({";"c}, StringSplitOptions.RemoveEmptyEntries).ToList
            For Each path In paths
                If Not props.Contains(path.PropertyName) Then props.Add(path.PropertyName)
            Next
            collection.DisplayableProperties = String.Join(";", props)
        End Sub

        ''' <summary>The MD5 hash of the text's UTF-8 bytes as 32 lower-case hex digits.</summary>
        <Extension>
        Public Function ToMD5Hash(text As String) As String
            Using md5 = System.Security.Cryptography.MD5.Create
                Return String.Concat(md5.ComputeHash(Encoding.UTF8.GetBytes(If(text, ""))).Select(Function(b) b.ToString("x2")))
            End Using
        End Function

    End Module
End Namespace
