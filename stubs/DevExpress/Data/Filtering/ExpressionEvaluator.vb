' Stand-in for DevExpress.Data.Filtering.ExpressionEvaluator: evaluates criteria over objects, records and collections.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace DevExpress.Data.Filtering

    ''' <summary>Implemented by objects that resolve their own member names (persistent objects, view records).</summary>
    Friend Interface IEvaluatorSource
        Function TryGetMember(name As String, ByRef value As Object) As Boolean
        Function JoinObjects(typeName As String) As IEnumerable
        Function KeyValue() As Object
    End Interface

    Public Class ExpressionEvaluator

        Private ReadOnly criteria As CriteriaOperator
        Private ReadOnly stack As New List(Of Object)

        ''' <summary>The objects that top-level aggregates (Count(), Max(x) with no collection) run over.</summary>
        Public Property TopLevelObjects As IEnumerable

        Public Sub New(criteria As CriteriaOperator)
            Me.criteria = criteria
        End Sub

        ''' <summary>
        ''' The property descriptors are ignored in this stub. DevExpress resolves property names
        ''' through them, but here every name is looked up on the evaluated object itself by
        ''' GetMemberValue.
        ''' </summary>
        Public Sub New(properties As PropertyDescriptorCollection, criteria As CriteriaOperator)
            Me.New(criteria)
        End Sub

        ''' <summary>
        ''' The descriptors are ignored here as well; only the parsed criteria string is kept.
        ''' </summary>
        Public Sub New(properties As PropertyDescriptorCollection, criteria As String)
            Me.New(CriteriaOperator.Parse(criteria))
        End Sub

        Public Function Evaluate(theObject As Object) As Object
            stack.Clear()
            stack.Add(theObject)
            Return Eval(criteria)
        End Function

        Public Function Fit(theObject As Object) As Boolean
            If criteria Is Nothing Then Return True
            Return IsTrue(Evaluate(theObject))
        End Function

        Public Function Filter(objects As IEnumerable) As IList
            Dim result As New ArrayList
            For Each o In objects
                If Fit(o) Then result.Add(o)
            Next
            Return result
        End Function

        Public Shared Function IsTrue(v As Object) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            If TypeOf v Is Boolean Then Return CBool(v)
            Return Convert.ToBoolean(v, CultureInfo.InvariantCulture)
        End Function

        Private ReadOnly Property Current As Object
            Get
                Return stack(stack.Count - 1)
            End Get
        End Property

        Private Function Eval(op As CriteriaOperator) As Object
            If op Is Nothing Then Return Nothing
            Select Case True
                Case TypeOf op Is OperandValue : Return DirectCast(op, OperandValue).Value
                Case TypeOf op Is OperandProperty : Return EvalProperty(DirectCast(op, OperandProperty).PropertyName)
                Case TypeOf op Is GroupOperator
                    Dim g = DirectCast(op, GroupOperator)
                    If g.OperatorType = GroupOperatorType.And Then
                        For Each o In g.Operands
                            If Not IsTrue(Eval(o)) Then Return False
                        Next
                        Return True
                    End If
                    For Each o In g.Operands
                        If IsTrue(Eval(o)) Then Return True
                    Next
                    Return g.Operands.Count = 0
                Case TypeOf op Is BinaryOperator : Return EvalBinary(DirectCast(op, BinaryOperator))
                Case TypeOf op Is UnaryOperator
                    Dim u = DirectCast(op, UnaryOperator)
                    Dim v = Eval(u.Operand)
                    Select Case u.OperatorType
                        Case UnaryOperatorType.IsNull : Return IsNull(v)
                        Case UnaryOperatorType.Not : Return If(IsNull(v), CObj(Nothing), Not IsTrue(v))
                        Case UnaryOperatorType.Minus : Return If(IsNull(v), Nothing, Arith(0, v, BinaryOperatorType.Minus))
                        Case UnaryOperatorType.BitwiseNot : Return If(IsNull(v), Nothing, CObj(Not Convert.ToInt64(v)))
                        Case Else : Return v
                    End Select
                Case TypeOf op Is InOperator
                    Dim i = DirectCast(op, InOperator)
                    Dim v = Eval(i.LeftOperand)
                    For Each o In i.Operands
                        If Compare(v, Eval(o)) = 0 Then Return True
                    Next
                    Return False
                Case TypeOf op Is BetweenOperator
                    Dim b = DirectCast(op, BetweenOperator)
                    Dim v = Eval(b.TestExpression)
                    If IsNull(v) Then Return False
                    Return Compare(v, Eval(b.BeginExpression)) >= 0 AndAlso Compare(v, Eval(b.EndExpression)) <= 0
                Case TypeOf op Is FunctionOperator : Return EvalFunction(DirectCast(op, FunctionOperator))
                Case TypeOf op Is AggregateOperand
                    Dim a = DirectCast(op, AggregateOperand)
                    Dim source As IEnumerable
                    If a.IsTopLevel Then
                        source = If(TopLevelObjects, New Object() {})
                    Else
                        source = TryCast(EvalProperty(a.CollectionProperty.PropertyName), IEnumerable)
                    End If
                    Return DoAggregate(source, a.Condition, a.AggregateType, a.AggregatedExpression, a.IsTopLevel)
                Case TypeOf op Is JoinOperand
                    Dim j = DirectCast(op, JoinOperand)
                    Dim src As IEnumerable = Nothing
                    For k = stack.Count - 1 To 0 Step -1
                        Dim es = TryCast(stack(k), IEvaluatorSource)
                        If es IsNot Nothing Then src = es.JoinObjects(j.JoinTypeName) : Exit For
                    Next
                    If src Is Nothing Then Throw New InvalidOperationException("No session to join " & j.JoinTypeName)
                    Return DoAggregate(src, j.Condition, j.AggregateType, j.AggregatedExpression, False)
            End Select
            Throw New NotSupportedException(op.GetType().Name)
        End Function

        Private Function DoAggregate(source As IEnumerable, condition As CriteriaOperator, type As Aggregate, expression As CriteriaOperator, topLevel As Boolean) As Object
            Dim values As New List(Of Object)
            Dim count = 0
            If source IsNot Nothing Then
                For Each item In source
                    stack.Add(item)
                    Try
                        If condition Is Nothing OrElse IsTrue(Eval(condition)) Then
                            count += 1
                            If expression IsNot Nothing Then
                                values.Add(Eval(expression))
                            ElseIf type = Aggregate.Single OrElse type = Aggregate.Max OrElse type = Aggregate.Min Then
                                values.Add(item)
                            End If
                            If type = Aggregate.Exists Then Exit For
                        End If
                    Finally
                        stack.RemoveAt(stack.Count - 1)
                    End Try
                Next
            End If
            Select Case type
                Case Aggregate.Exists : Return count > 0
                Case Aggregate.Count : Return count
                Case Aggregate.Single
                    If values.Count > 1 Then Throw New InvalidOperationException("Single found more than one object")
                    Return If(values.Count = 0, Nothing, values(0))
            End Select
            Dim nonNull = values.Where(Function(v) Not IsNull(v)).ToList()
            If nonNull.Count = 0 Then Return Nothing
            Select Case type
                Case Aggregate.Max
                    Dim best = nonNull(0)
                    For Each v In nonNull
                        If Compare(v, best) > 0 Then best = v
                    Next
                    Return best
                Case Aggregate.Min
                    Dim best = nonNull(0)
                    For Each v In nonNull
                        If Compare(v, best) < 0 Then best = v
                    Next
                    Return best
                Case Else
                    Dim sum As Object = nonNull(0)
                    For Each v In nonNull.Skip(1)
                        sum = Arith(sum, v, BinaryOperatorType.Plus)
                    Next
                    If type = Aggregate.Sum Then Return sum
                    If TypeOf sum Is Decimal Then Return CDec(sum) / nonNull.Count
                    Return Convert.ToDouble(sum) / nonNull.Count
            End Select
        End Function

        Private Function EvalProperty(path As String) As Object
            Dim level = 0
            While path.StartsWith("^.")
                level += 1
                path = path.Substring(2)
            End While
            Dim target = If(stack.Count - 1 - level >= 0, stack(stack.Count - 1 - level), Nothing)
            Return GetPathValue(target, path)
        End Function

        ''' <summary>Follows a property path (A.B.C, Prop!Key, Prop!, This) from an object.</summary>
        Public Shared Function GetPathValue(target As Object, path As String) As Object
            If target Is Nothing OrElse String.IsNullOrEmpty(path) Then Return target
            Dim es = TryCast(target, IEvaluatorSource)
            Dim v As Object = Nothing
            If es IsNot Nothing AndAlso es.TryGetMember(path, v) Then Return v
            Dim dot = path.IndexOf("."c)
            Dim head = If(dot < 0, path, path.Substring(0, dot))
            Dim rest = If(dot < 0, Nothing, path.Substring(dot + 1))
            v = GetMemberValue(target, head)
            If rest Is Nothing Then Return v
            Return GetPathValue(v, rest)
        End Function

        Friend Shared Function GetMemberValue(target As Object, name As String) As Object
            If target Is Nothing Then Return Nothing
            If name.EndsWith("!Key") Then
                Dim r = GetMemberValue(target, name.Substring(0, name.Length - 4))
                Dim res = TryCast(r, IEvaluatorSource)
                Return If(res Is Nothing, r, res.KeyValue())
            End If
            If name.EndsWith("!") Then name = name.Substring(0, name.Length - 1)
            If name = "This" Then Return target
            Dim es = TryCast(target, IEvaluatorSource)
            Dim v As Object = Nothing
            If es IsNot Nothing AndAlso es.TryGetMember(name, v) Then Return v
            Dim dict = TryCast(target, IDictionary)
            If dict IsNot Nothing Then Return If(dict.Contains(name), dict(name), Nothing)
            Dim pd = TypeDescriptor.GetProperties(target).Find(name, True)
            If pd IsNot Nothing Then Return pd.GetValue(target)
            Throw New InvalidPropertyPathException(String.Format("The property '{0}' does not exist on {1}", name, target.GetType().Name))
        End Function

        Public Shared Function IsNull(v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function

        Private Shared Function IsNumeric(v As Object) As Boolean
            Return TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte OrElse TypeOf v Is Decimal OrElse
                TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is [Enum] OrElse TypeOf v Is UInteger OrElse TypeOf v Is ULong OrElse TypeOf v Is SByte OrElse TypeOf v Is UShort
        End Function

        ''' <summary>Compares two values the way criteria do: numbers by value, strings without case, objects by key.</summary>
        Public Shared Function Compare(a As Object, b As Object) As Integer
            If IsNull(a) Then Return If(IsNull(b), 0, -1)
            If IsNull(b) Then Return 1
            If TypeOf a Is IEvaluatorSource AndAlso Not TypeOf b Is IEvaluatorSource Then a = DirectCast(a, IEvaluatorSource).KeyValue()
            If TypeOf b Is IEvaluatorSource AndAlso Not TypeOf a Is IEvaluatorSource Then b = DirectCast(b, IEvaluatorSource).KeyValue()
            If a Is b Then Return 0
            If TypeOf a Is IEvaluatorSource Then
                If a.GetType() Is b.GetType() Then Return Compare(DirectCast(a, IEvaluatorSource).KeyValue(), DirectCast(b, IEvaluatorSource).KeyValue())
                Return 1
            End If
            If IsNumeric(a) AndAlso IsNumeric(b) Then
                If TypeOf a Is Double OrElse TypeOf b Is Double OrElse TypeOf a Is Single OrElse TypeOf b Is Single Then Return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b))
                Return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b))
            End If
            If TypeOf a Is Boolean AndAlso TypeOf b Is Boolean Then Return CBool(a).CompareTo(CBool(b))
            If TypeOf a Is Date OrElse TypeOf b Is Date Then
                Try
                    Return Convert.ToDateTime(a, CultureInfo.InvariantCulture).CompareTo(Convert.ToDateTime(b, CultureInfo.InvariantCulture))
                Catch ex As FormatException
                End Try
            End If
            If TypeOf a Is [Enum] AndAlso TypeOf b Is String Then a = a.ToString()
            If TypeOf b Is [Enum] AndAlso TypeOf a Is String Then b = b.ToString()
            If IsNumeric(a) AndAlso TypeOf b Is String Then
                Dim d As Decimal
                If Decimal.TryParse(CStr(b), NumberStyles.Any, CultureInfo.InvariantCulture, d) Then Return Convert.ToDecimal(a).CompareTo(d)
            ElseIf IsNumeric(b) AndAlso TypeOf a Is String Then
                Dim d As Decimal
                If Decimal.TryParse(CStr(a), NumberStyles.Any, CultureInfo.InvariantCulture, d) Then Return d.CompareTo(Convert.ToDecimal(b))
            End If
            If TypeOf a Is String OrElse TypeOf b Is String OrElse TypeOf a Is Char OrElse TypeOf b Is Char Then
                Return String.Compare(Convert.ToString(a, CultureInfo.InvariantCulture), Convert.ToString(b, CultureInfo.InvariantCulture), StringComparison.OrdinalIgnoreCase)
            End If
            Dim ca = TryCast(a, IComparable)
            If ca IsNot Nothing AndAlso a.GetType() Is b.GetType() Then Return ca.CompareTo(b)
            Return If(a.Equals(b), 0, String.CompareOrdinal(a.ToString(), b.ToString()))
        End Function

        Public Shared Function IsLike(value As Object, pattern As Object) As Boolean
            If IsNull(value) OrElse IsNull(pattern) Then Return False
            Dim rx = "^" & Regex.Escape(CStr(pattern)).Replace("%", ".*").Replace("_", ".") & "$"
            Return Regex.IsMatch(Convert.ToString(value, CultureInfo.InvariantCulture), rx, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        End Function

        Private Function EvalBinary(b As BinaryOperator) As Object
            Dim l = Eval(b.LeftOperand)
            Dim r = Eval(b.RightOperand)
            Select Case b.OperatorType
                Case BinaryOperatorType.Equal : Return Compare(l, r) = 0
                Case BinaryOperatorType.NotEqual : Return Compare(l, r) <> 0
                Case BinaryOperatorType.Like : Return IsLike(l, r)
                Case BinaryOperatorType.Greater, BinaryOperatorType.Less, BinaryOperatorType.GreaterOrEqual, BinaryOperatorType.LessOrEqual
                    If IsNull(l) OrElse IsNull(r) Then Return False
                    Dim c = Compare(l, r)
                    Select Case b.OperatorType
                        Case BinaryOperatorType.Greater : Return c > 0
                        Case BinaryOperatorType.Less : Return c < 0
                        Case BinaryOperatorType.GreaterOrEqual : Return c >= 0
                        Case Else : Return c <= 0
                    End Select
                Case Else
                    If IsNull(l) OrElse IsNull(r) Then Return Nothing
                    Return Arith(l, r, b.OperatorType)
            End Select
        End Function

        Private Shared Function Arith(l As Object, r As Object, type As BinaryOperatorType) As Object
            If type = BinaryOperatorType.Plus AndAlso (TypeOf l Is String OrElse TypeOf r Is String) Then Return CStr(l) & CStr(r)
            If TypeOf l Is Date AndAlso TypeOf r Is Date AndAlso type = BinaryOperatorType.Minus Then Return CDate(l) - CDate(r)
            If TypeOf l Is Date AndAlso TypeOf r Is TimeSpan Then Return If(type = BinaryOperatorType.Minus, CDate(l) - CType(r, TimeSpan), CDate(l) + CType(r, TimeSpan))
            Select Case type
                Case BinaryOperatorType.BitwiseAnd : Return Convert.ToInt64(l) And Convert.ToInt64(r)
                Case BinaryOperatorType.BitwiseOr : Return Convert.ToInt64(l) Or Convert.ToInt64(r)
                Case BinaryOperatorType.BitwiseXor : Return Convert.ToInt64(l) Xor Convert.ToInt64(r)
            End Select
            If TypeOf l Is Double OrElse TypeOf r Is Double OrElse TypeOf l Is Single OrElse TypeOf r Is Single Then
                Dim a = Convert.ToDouble(l), b = Convert.ToDouble(r)
                Select Case type
                    Case BinaryOperatorType.Plus : Return a + b
                    Case BinaryOperatorType.Minus : Return a - b
                    Case BinaryOperatorType.Multiply : Return a * b
                    Case BinaryOperatorType.Divide : Return a / b
                    Case Else : Return a Mod b
                End Select
            End If
            Dim x = Convert.ToDecimal(l), y = Convert.ToDecimal(r)
            Dim integral = (TypeOf l Is Integer OrElse TypeOf l Is Long OrElse TypeOf l Is Short) AndAlso (TypeOf r Is Integer OrElse TypeOf r Is Long OrElse TypeOf r Is Short)
            Dim result As Decimal
            Select Case type
                Case BinaryOperatorType.Plus : result = x + y
                Case BinaryOperatorType.Minus : result = x - y
                Case BinaryOperatorType.Multiply : result = x * y
                Case BinaryOperatorType.Divide
                    If integral Then Return CLng(Math.Truncate(x / y))
                    result = x / y
                Case Else : result = x Mod y
            End Select
            If integral Then
                If TypeOf l Is Long OrElse TypeOf r Is Long Then Return CLng(result)
                Return CInt(result)
            End If
            Return result
        End Function

        Private Function EvalFunction(f As FunctionOperator) As Object
            Dim ops = f.Operands
            Select Case f.OperatorType
                Case FunctionOperatorType.Iif
                    For i = 0 To ops.Count - 2 Step 2
                        If IsTrue(Eval(ops(i))) Then Return Eval(ops(i + 1))
                    Next
                    Return If(ops.Count Mod 2 = 1, Eval(ops(ops.Count - 1)), Nothing)
                Case FunctionOperatorType.IsNull
                    Dim v = Eval(ops(0))
                    If ops.Count = 1 Then Return IsNull(v)
                    Return If(IsNull(v), Eval(ops(1)), v)
            End Select
            Dim a = ops.Select(Function(o) Eval(o)).ToArray()
            Dim s = Function(i As Integer) If(IsNull(a(i)), Nothing, Convert.ToString(a(i), CultureInfo.InvariantCulture))
            Dim today = Date.Today
            Select Case f.OperatorType
                Case FunctionOperatorType.IsNullOrEmpty : Return IsNull(a(0)) OrElse s(0) = ""
                Case FunctionOperatorType.Trim : Return s(0)?.Trim()
                Case FunctionOperatorType.Len : Return If(IsNull(a(0)), Nothing, CObj(s(0).Length))
                Case FunctionOperatorType.Upper : Return s(0)?.ToUpperInvariant()
                Case FunctionOperatorType.Lower : Return s(0)?.ToLowerInvariant()
                Case FunctionOperatorType.Concat : Return String.Concat(a.Select(Function(v) If(IsNull(v), "", Convert.ToString(v, CultureInfo.InvariantCulture))))
                Case FunctionOperatorType.ToStr : Return s(0)
                Case FunctionOperatorType.Substring
                    If IsNull(a(0)) Then Return Nothing
                    Dim st = Math.Min(CInt(a(1)), s(0).Length)
                    Return If(a.Length > 2, s(0).Substring(st, Math.Min(CInt(a(2)), s(0).Length - st)), s(0).Substring(st))
                Case FunctionOperatorType.Replace : Return s(0)?.Replace(s(1), s(2))
                Case FunctionOperatorType.Reverse : Return If(IsNull(a(0)), Nothing, New String(s(0).Reverse().ToArray()))
                Case FunctionOperatorType.Insert : Return s(0)?.Insert(CInt(a(1)), s(2))
                Case FunctionOperatorType.Remove : Return If(a.Length > 2, s(0)?.Remove(CInt(a(1)), CInt(a(2))), s(0)?.Remove(CInt(a(1))))
                Case FunctionOperatorType.CharIndex : Return If(IsNull(a(1)), -1, s(1).IndexOf(s(0), If(a.Length > 2, CInt(a(2)), 0), StringComparison.OrdinalIgnoreCase))
                Case FunctionOperatorType.Ascii : Return If(String.IsNullOrEmpty(s(0)), Nothing, CObj(AscW(s(0)(0))))
                Case FunctionOperatorType.Char : Return ChrW(CInt(a(0)))
                Case FunctionOperatorType.StartsWith : Return Not IsNull(a(0)) AndAlso Not IsNull(a(1)) AndAlso s(0).StartsWith(s(1), StringComparison.OrdinalIgnoreCase)
                Case FunctionOperatorType.EndsWith : Return Not IsNull(a(0)) AndAlso Not IsNull(a(1)) AndAlso s(0).EndsWith(s(1), StringComparison.OrdinalIgnoreCase)
                Case FunctionOperatorType.Contains : Return Not IsNull(a(0)) AndAlso Not IsNull(a(1)) AndAlso s(0).IndexOf(s(1), StringComparison.OrdinalIgnoreCase) >= 0
                Case FunctionOperatorType.Abs : Return If(IsNull(a(0)), Nothing, Arith(If(Compare(a(0), 0) < 0, -1, 1), a(0), BinaryOperatorType.Multiply))
                Case FunctionOperatorType.Sqr : Return Math.Sqrt(Convert.ToDouble(a(0)))
                Case FunctionOperatorType.Round : Return If(TypeOf a(0) Is Decimal, CObj(Math.Round(CDec(a(0)), If(a.Length > 1, CInt(a(1)), 0))), Math.Round(Convert.ToDouble(a(0)), If(a.Length > 1, CInt(a(1)), 0)))
                Case FunctionOperatorType.Floor : Return Math.Floor(Convert.ToDouble(a(0)))
                Case FunctionOperatorType.Ceiling : Return Math.Ceiling(Convert.ToDouble(a(0)))
                Case FunctionOperatorType.ToInt : Return Convert.ToInt32(a(0))
                Case FunctionOperatorType.ToLong : Return Convert.ToInt64(a(0))
                Case FunctionOperatorType.ToDecimal : Return Convert.ToDecimal(a(0))
                Case FunctionOperatorType.ToDouble : Return Convert.ToDouble(a(0))
                Case FunctionOperatorType.GetDate : Return If(IsNull(a(0)), Nothing, CObj(CDate(a(0)).Date))
                Case FunctionOperatorType.GetDay : Return CDate(a(0)).Day
                Case FunctionOperatorType.GetMonth : Return CDate(a(0)).Month
                Case FunctionOperatorType.GetYear : Return CDate(a(0)).Year
                Case FunctionOperatorType.GetDayOfWeek : Return CInt(CDate(a(0)).DayOfWeek)
                Case FunctionOperatorType.GetDayOfYear : Return CDate(a(0)).DayOfYear
                Case FunctionOperatorType.GetHour : Return CDate(a(0)).Hour
                Case FunctionOperatorType.GetMinute : Return CDate(a(0)).Minute
                Case FunctionOperatorType.GetSecond : Return CDate(a(0)).Second
                Case FunctionOperatorType.GetTimeOfDay : Return CDate(a(0)).TimeOfDay.Ticks
                Case FunctionOperatorType.AddDays : Return If(IsNull(a(0)), Nothing, CObj(CDate(a(0)).AddDays(Convert.ToDouble(a(1)))))
                Case FunctionOperatorType.AddHours : Return If(IsNull(a(0)), Nothing, CObj(CDate(a(0)).AddHours(Convert.ToDouble(a(1)))))
                Case FunctionOperatorType.AddMinutes : Return If(IsNull(a(0)), Nothing, CObj(CDate(a(0)).AddMinutes(Convert.ToDouble(a(1)))))
                Case FunctionOperatorType.AddSeconds : Return If(IsNull(a(0)), Nothing, CObj(CDate(a(0)).AddSeconds(Convert.ToDouble(a(1)))))
                Case FunctionOperatorType.AddMonths : Return If(IsNull(a(0)), Nothing, CObj(CDate(a(0)).AddMonths(CInt(a(1)))))
                Case FunctionOperatorType.AddYears : Return If(IsNull(a(0)), Nothing, CObj(CDate(a(0)).AddYears(CInt(a(1)))))
                Case FunctionOperatorType.DateDiffDay : Return CInt((CDate(a(1)).Date - CDate(a(0)).Date).TotalDays)
                Case FunctionOperatorType.DateDiffMonth : Return (CDate(a(1)).Year - CDate(a(0)).Year) * 12 + CDate(a(1)).Month - CDate(a(0)).Month
                Case FunctionOperatorType.DateDiffYear : Return CDate(a(1)).Year - CDate(a(0)).Year
                Case FunctionOperatorType.LocalDateTimeToday, FunctionOperatorType.Today : Return today
                Case FunctionOperatorType.LocalDateTimeNow, FunctionOperatorType.Now : Return Date.Now
                Case FunctionOperatorType.UtcNow : Return Date.UtcNow
                Case FunctionOperatorType.LocalDateTimeYesterday : Return today.AddDays(-1)
                Case FunctionOperatorType.LocalDateTimeTomorrow : Return today.AddDays(1)
                Case FunctionOperatorType.LocalDateTimeThisMonth : Return New Date(today.Year, today.Month, 1)
                Case FunctionOperatorType.LocalDateTimeThisYear : Return New Date(today.Year, 1, 1)
                Case FunctionOperatorType.IsOutlookIntervalToday : Return Not IsNull(a(0)) AndAlso CDate(a(0)).Date = today
                Case FunctionOperatorType.IsOutlookIntervalYesterday : Return Not IsNull(a(0)) AndAlso CDate(a(0)).Date = today.AddDays(-1)
                Case FunctionOperatorType.IsThisMonth : Return Not IsNull(a(0)) AndAlso CDate(a(0)).Year = today.Year AndAlso CDate(a(0)).Month = today.Month
                Case FunctionOperatorType.IsThisYear : Return Not IsNull(a(0)) AndAlso CDate(a(0)).Year = today.Year
            End Select
            ' Any function type without a case above throws NotSupportedException. DevExpress also
            ' evaluates custom functions registered through
            ' CriteriaOperator.RegisterCustomFunction, and this stub has no case for them.
            Throw New NotSupportedException("Function " & f.ToString())
        End Function

    End Class

    Public Class InvalidPropertyPathException
        Inherits Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
