' Stand-in for DevExpress.Data.Filtering criteria operators: the operator tree, VB operators, conversions and text form.
Imports System.Globalization
Imports System.Text

Namespace DevExpress.Data.Filtering

    Public Enum BinaryOperatorType
        Equal
        NotEqual
        Greater
        Less
        LessOrEqual
        GreaterOrEqual
        [Like]
        BitwiseAnd
        BitwiseOr
        BitwiseXor
        Divide
        Modulo
        Multiply
        Plus
        Minus
    End Enum

    Public Enum GroupOperatorType
        [And]
        [Or]
    End Enum

    Public Enum UnaryOperatorType
        BitwiseNot
        Plus
        Minus
        [Not]
        IsNull
    End Enum

    Public Enum Aggregate
        Exists
        Count
        Max
        Min
        Avg
        Sum
        [Single]
    End Enum

    Public Enum FunctionOperatorType
        None
        Custom
        Iif
        IsNull
        IsNullOrEmpty
        Trim
        Len
        Substring
        Upper
        Lower
        Concat
        Ascii
        [Char]
        ToStr
        Replace
        Reverse
        Insert
        CharIndex
        Remove
        Abs
        Sqr
        Round
        Floor
        Ceiling
        ToInt
        ToLong
        ToDecimal
        ToDouble
        StartsWith
        EndsWith
        Contains
        GetDate
        GetDay
        GetMonth
        GetYear
        GetDayOfWeek
        GetDayOfYear
        GetHour
        GetMinute
        GetSecond
        GetTimeOfDay
        AddDays
        AddHours
        AddMinutes
        AddMonths
        AddYears
        AddSeconds
        DateDiffDay
        DateDiffMonth
        DateDiffYear
        LocalDateTimeToday
        LocalDateTimeNow
        LocalDateTimeYesterday
        LocalDateTimeTomorrow
        LocalDateTimeThisMonth
        LocalDateTimeThisYear
        Now
        Today
        UtcNow
        IsOutlookIntervalToday
        IsOutlookIntervalYesterday
        IsThisMonth
        IsThisYear
    End Enum

    ''' <summary>Base of every criteria node. Its text form parses back with Parse.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public MustInherit Class CriteriaOperator

        Public Shared Function Parse(criteria As String, ParamArray parameters As Object()) As CriteriaOperator
            Return CriteriaParser.Parse(criteria, parameters)
        End Function

        Public Shared Function TryParse(criteria As String, ParamArray parameters As Object()) As CriteriaOperator
            Try
                Return CriteriaParser.Parse(criteria, parameters)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Overloads Shared Function ToString(criteria As CriteriaOperator) As String
            Return If(criteria Is Nothing, String.Empty, criteria.ToString())
        End Function

        Public Shared Function [And](ParamArray operands As CriteriaOperator()) As CriteriaOperator
            Return GroupOperator.Combine(GroupOperatorType.And, operands)
        End Function

        Public Shared Function [And](operands As IEnumerable(Of CriteriaOperator)) As CriteriaOperator
            Return GroupOperator.Combine(GroupOperatorType.And, operands.ToArray())
        End Function

        Public Shared Function [Or](ParamArray operands As CriteriaOperator()) As CriteriaOperator
            Return GroupOperator.Combine(GroupOperatorType.Or, operands)
        End Function

        Public Shared Function [Or](operands As IEnumerable(Of CriteriaOperator)) As CriteriaOperator
            Return GroupOperator.Combine(GroupOperatorType.Or, operands.ToArray())
        End Function

        Public Overloads Shared Function Equals(left As CriteriaOperator, right As CriteriaOperator) As Boolean
            If left Is Nothing OrElse right Is Nothing Then Return left Is right
            Return left.ToString() = right.ToString()
        End Function

        Public Overloads Overrides Function Equals(obj As Object) As Boolean
            Dim c = TryCast(obj, CriteriaOperator)
            Return c IsNot Nothing AndAlso c.GetType() Is Me.GetType() AndAlso c.ToString() = Me.ToString()
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Me.ToString().GetHashCode()
        End Function

        Public MustOverride Overloads Overrides Function ToString() As String

        ' VB operators build the tree.
        Public Shared Operator =(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return New BinaryOperator(left, right, BinaryOperatorType.Equal)
        End Operator
        Public Shared Operator <>(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return New BinaryOperator(left, right, BinaryOperatorType.NotEqual)
        End Operator
        Public Shared Operator <(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return New BinaryOperator(left, right, BinaryOperatorType.Less)
        End Operator
        Public Shared Operator >(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return New BinaryOperator(left, right, BinaryOperatorType.Greater)
        End Operator
        Public Shared Operator <=(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return New BinaryOperator(left, right, BinaryOperatorType.LessOrEqual)
        End Operator
        Public Shared Operator >=(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return New BinaryOperator(left, right, BinaryOperatorType.GreaterOrEqual)
        End Operator
        Public Shared Operator =(left As CriteriaOperator, right As Object) As CriteriaOperator
            Return New BinaryOperator(left, BinaryOperator.AsOperand(right), BinaryOperatorType.Equal)
        End Operator
        Public Shared Operator <>(left As CriteriaOperator, right As Object) As CriteriaOperator
            Return New BinaryOperator(left, BinaryOperator.AsOperand(right), BinaryOperatorType.NotEqual)
        End Operator
        Public Shared Operator <(left As CriteriaOperator, right As Object) As CriteriaOperator
            Return New BinaryOperator(left, BinaryOperator.AsOperand(right), BinaryOperatorType.Less)
        End Operator
        Public Shared Operator >(left As CriteriaOperator, right As Object) As CriteriaOperator
            Return New BinaryOperator(left, BinaryOperator.AsOperand(right), BinaryOperatorType.Greater)
        End Operator
        Public Shared Operator <=(left As CriteriaOperator, right As Object) As CriteriaOperator
            Return New BinaryOperator(left, BinaryOperator.AsOperand(right), BinaryOperatorType.LessOrEqual)
        End Operator
        Public Shared Operator >=(left As CriteriaOperator, right As Object) As CriteriaOperator
            Return New BinaryOperator(left, BinaryOperator.AsOperand(right), BinaryOperatorType.GreaterOrEqual)
        End Operator
        Public Shared Operator +(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return New BinaryOperator(left, right, BinaryOperatorType.Plus)
        End Operator
        Public Shared Operator -(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return New BinaryOperator(left, right, BinaryOperatorType.Minus)
        End Operator
        Public Shared Operator *(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return New BinaryOperator(left, right, BinaryOperatorType.Multiply)
        End Operator
        Public Shared Operator /(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return New BinaryOperator(left, right, BinaryOperatorType.Divide)
        End Operator
        Public Shared Operator And(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return GroupOperator.Combine(GroupOperatorType.And, {left, right})
        End Operator
        Public Shared Operator Or(left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return GroupOperator.Combine(GroupOperatorType.Or, {left, right})
        End Operator
        Public Shared Operator Not(operand As CriteriaOperator) As CriteriaOperator
            Return New UnaryOperator(UnaryOperatorType.Not, operand)
        End Operator

        Public Shared Widening Operator CType(value As Integer) As CriteriaOperator
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Long) As CriteriaOperator
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Boolean) As CriteriaOperator
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Date) As CriteriaOperator
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Decimal) As CriteriaOperator
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Double) As CriteriaOperator
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Guid) As CriteriaOperator
            Return New OperandValue(value)
        End Operator

        Friend Shared Function Text(op As CriteriaOperator) As String
            Return If(op Is Nothing, "Null", op.ToString())
        End Function

        ''' <summary>Binding strength of an operator in the text form (Or lowest).</summary>
        Friend Shared Function Precedence(op As CriteriaOperator) As Integer
            Select Case True
                Case TypeOf op Is GroupOperator
                    Return If(DirectCast(op, GroupOperator).OperatorType = GroupOperatorType.Or, 1, 2)
                Case TypeOf op Is UnaryOperator
                    Dim u = DirectCast(op, UnaryOperator)
                    Select Case u.OperatorType
                        Case UnaryOperatorType.Not : Return If(TypeOf u.Operand Is UnaryOperator AndAlso DirectCast(u.Operand, UnaryOperator).OperatorType = UnaryOperatorType.IsNull, 4, 3)
                        Case UnaryOperatorType.IsNull : Return 4
                        Case Else : Return 7
                    End Select
                Case TypeOf op Is InOperator, TypeOf op Is BetweenOperator : Return 4
                Case TypeOf op Is BinaryOperator
                    Select Case DirectCast(op, BinaryOperator).OperatorType
                        Case BinaryOperatorType.Plus, BinaryOperatorType.Minus, BinaryOperatorType.BitwiseAnd, BinaryOperatorType.BitwiseOr, BinaryOperatorType.BitwiseXor : Return 5
                        Case BinaryOperatorType.Multiply, BinaryOperatorType.Divide, BinaryOperatorType.Modulo : Return 6
                        Case Else : Return 4
                    End Select
                Case Else : Return 8
            End Select
        End Function

        ''' <summary>Text of an operand, in parentheses when it binds more loosely than its place needs.</summary>
        Friend Shared Function Inner(op As CriteriaOperator, minPrecedence As Integer) As String
            If op IsNot Nothing AndAlso Precedence(op) < minPrecedence Then Return "(" & op.ToString() & ")"
            Return Text(op)
        End Function
    End Class

    Public Class OperandProperty
        Inherits CriteriaOperator

        Public Sub New()
        End Sub

        Public Sub New(propertyName As String)
            Me.PropertyName = propertyName
        End Sub

        Public Property PropertyName As String

        Public Overrides Function ToString() As String
            Dim p = If(PropertyName, String.Empty)
            Dim prefix = ""
            While p.StartsWith("^.")
                prefix &= "^."
                p = p.Substring(2)
            End While
            Return prefix & "[" & p & "]"
        End Function
    End Class

    Public Class OperandValue
        Inherits CriteriaOperator

        Public Sub New()
        End Sub

        Public Sub New(value As Object)
            Me.Value = value
        End Sub

        Public Overridable Property Value As Object

        Public Overrides Function ToString() As String
            Return FormatValue(Value)
        End Function

        Friend Shared Function FormatValue(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return "Null"
            If TypeOf v Is IEvaluatorSource Then Return FormatValue(DirectCast(v, IEvaluatorSource).KeyValue())
            Select Case True
                Case TypeOf v Is String : Return "'" & CStr(v).Replace("'", "''") & "'"
                Case TypeOf v Is Char : Return "'" & CStr(v).Replace("'", "''") & "'c"
                Case TypeOf v Is Boolean : Return If(CBool(v), "True", "False")
                Case TypeOf v Is Date
                    Dim d = CDate(v)
                    Return "#" & d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss.fffffff"), CultureInfo.InvariantCulture) & "#"
                Case TypeOf v Is Guid : Return "{" & v.ToString() & "}"
                Case TypeOf v Is [Enum] : Return Convert.ToInt64(v).ToString(CultureInfo.InvariantCulture)
                Case TypeOf v Is Decimal : Return CDec(v).ToString(CultureInfo.InvariantCulture) & "m"
                Case TypeOf v Is Double : Return CDbl(v).ToString("R", CultureInfo.InvariantCulture) & If(CDbl(v) = Math.Floor(CDbl(v)), ".0", "")
                Case TypeOf v Is Single : Return CSng(v).ToString("R", CultureInfo.InvariantCulture) & "f"
                Case TypeOf v Is Long : Return CLng(v).ToString(CultureInfo.InvariantCulture) & "L"
                Case TypeOf v Is IConvertible : Return Convert.ToString(v, CultureInfo.InvariantCulture)
                Case Else : Return "'" & v.ToString().Replace("'", "''") & "'"
            End Select
        End Function

        Public Shared Widening Operator CType(value As Integer) As OperandValue
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Long) As OperandValue
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As String) As OperandValue
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Boolean) As OperandValue
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Date) As OperandValue
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Decimal) As OperandValue
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Double) As OperandValue
            Return New OperandValue(value)
        End Operator
        Public Shared Widening Operator CType(value As Guid) As OperandValue
            Return New OperandValue(value)
        End Operator
    End Class

    Public Class ConstantValue
        Inherits OperandValue

        Public Sub New()
        End Sub

        Public Sub New(value As Object)
            MyBase.New(value)
        End Sub
    End Class

    ''' <summary>A positional ? parameter; it holds its value once given.</summary>
    Public Class OperandParameter
        Inherits OperandValue

        Public Sub New()
        End Sub

        Public Sub New(parameterName As String, Optional value As Object = Nothing)
            MyBase.New(value)
            Me.ParameterName = parameterName
        End Sub

        Public Property ParameterName As String
    End Class

    Public Class BinaryOperator
        Inherits CriteriaOperator

        Public Sub New()
        End Sub

        Public Sub New(leftOperand As CriteriaOperator, rightOperand As CriteriaOperator, type As BinaryOperatorType)
            Me.LeftOperand = leftOperand
            Me.RightOperand = rightOperand
            Me.OperatorType = type
        End Sub

        Public Sub New(leftOperand As CriteriaOperator, rightOperand As CriteriaOperator)
            Me.New(leftOperand, rightOperand, BinaryOperatorType.Equal)
        End Sub

        Public Sub New(leftOperand As CriteriaOperator, value As Object, type As BinaryOperatorType)
            Me.New(leftOperand, AsOperand(value), type)
        End Sub

        Public Sub New(leftOperand As CriteriaOperator, value As Object)
            Me.New(leftOperand, AsOperand(value), BinaryOperatorType.Equal)
        End Sub

        Public Sub New(propertyName As String, value As Object, type As BinaryOperatorType)
            Me.New(New OperandProperty(propertyName), AsOperand(value), type)
        End Sub

        Public Sub New(propertyName As String, value As Object)
            Me.New(propertyName, value, BinaryOperatorType.Equal)
        End Sub

        Friend Shared Function AsOperand(value As Object) As CriteriaOperator
            Return If(TypeOf value Is CriteriaOperator, DirectCast(value, CriteriaOperator), New OperandValue(value))
        End Function

        Public Property LeftOperand As CriteriaOperator
        Public Property RightOperand As CriteriaOperator
        Public Property OperatorType As BinaryOperatorType

        Friend Shared Function Symbol(t As BinaryOperatorType) As String
            Select Case t
                Case BinaryOperatorType.Equal : Return "="
                Case BinaryOperatorType.NotEqual : Return "<>"
                Case BinaryOperatorType.Greater : Return ">"
                Case BinaryOperatorType.Less : Return "<"
                Case BinaryOperatorType.LessOrEqual : Return "<="
                Case BinaryOperatorType.GreaterOrEqual : Return ">="
                Case BinaryOperatorType.Like : Return "Like"
                Case BinaryOperatorType.BitwiseAnd : Return "&"
                Case BinaryOperatorType.BitwiseOr : Return "|"
                Case BinaryOperatorType.BitwiseXor : Return "^"
                Case BinaryOperatorType.Divide : Return "/"
                Case BinaryOperatorType.Modulo : Return "%"
                Case BinaryOperatorType.Multiply : Return "*"
                Case BinaryOperatorType.Plus : Return "+"
                Case Else : Return "-"
            End Select
        End Function

        Public Overrides Function ToString() As String
            Dim p = Precedence(Me)
            Return Inner(LeftOperand, If(p = 4, 5, p)) & " " & Symbol(OperatorType) & " " & Inner(RightOperand, If(p = 4, 5, p + 1))
        End Function
    End Class

    Public Class GroupOperator
        Inherits CriteriaOperator

        Public Sub New()
        End Sub

        Public Sub New(type As GroupOperatorType, ParamArray operands As CriteriaOperator())
            OperatorType = type
            For Each o In operands
                If o IsNot Nothing Then Me.Operands.Add(o)
            Next
        End Sub

        Public Sub New(ParamArray operands As CriteriaOperator())
            Me.New(GroupOperatorType.And, operands)
        End Sub

        Public Sub New(type As GroupOperatorType, operands As IEnumerable(Of CriteriaOperator))
            Me.New(type, operands.ToArray())
        End Sub

        Public Property OperatorType As GroupOperatorType
        Public ReadOnly Property Operands As New CriteriaOperatorCollection()

        ''' <summary>Joins operands, leaving out Nothing; one operand is returned as it is.</summary>
        Public Shared Function Combine(type As GroupOperatorType, ParamArray operands As CriteriaOperator()) As CriteriaOperator
            Dim list As New List(Of CriteriaOperator)
            For Each o In operands
                If o Is Nothing Then Continue For
                Dim g = TryCast(o, GroupOperator)
                If g IsNot Nothing AndAlso g.OperatorType = type Then list.AddRange(g.Operands) Else list.Add(o)
            Next
            If list.Count = 0 Then Return Nothing
            If list.Count = 1 Then Return list(0)
            Return New GroupOperator(type, list.ToArray())
        End Function

        Public Shared Function Combine(type As GroupOperatorType, left As CriteriaOperator, right As CriteriaOperator) As CriteriaOperator
            Return Combine(type, New CriteriaOperator() {left, right})
        End Function

        Public Overrides Function ToString() As String
            If Operands.Count = 0 Then Return "True"
            Return String.Join(If(OperatorType = GroupOperatorType.And, " And ", " Or "), Operands.Select(Function(o) Inner(o, If(OperatorType = GroupOperatorType.And, 3, 2))))
        End Function
    End Class

    Public Class CriteriaOperatorCollection
        Inherits List(Of CriteriaOperator)
    End Class

    Public Class UnaryOperator
        Inherits CriteriaOperator

        Public Sub New()
        End Sub

        Public Sub New(operatorType As UnaryOperatorType, operand As CriteriaOperator)
            Me.OperatorType = operatorType
            Me.Operand = operand
        End Sub

        Public Sub New(operatorType As UnaryOperatorType, propertyName As String)
            Me.New(operatorType, New OperandProperty(propertyName))
        End Sub

        Public Property OperatorType As UnaryOperatorType
        Public Property Operand As CriteriaOperator

        Public Overrides Function ToString() As String
            Select Case OperatorType
                Case UnaryOperatorType.IsNull : Return Inner(Operand, 5) & " Is Null"
                Case UnaryOperatorType.Not
                    If TypeOf Operand Is UnaryOperator AndAlso DirectCast(Operand, UnaryOperator).OperatorType = UnaryOperatorType.IsNull Then
                        Return Inner(DirectCast(Operand, UnaryOperator).Operand, 5) & " Is Not Null"
                    End If
                    Return "Not " & Inner(Operand, 3)
                Case UnaryOperatorType.Minus : Return "-" & Inner(Operand, 7)
                Case UnaryOperatorType.Plus : Return "+" & Inner(Operand, 7)
                Case Else : Return "~" & Inner(Operand, 7)
            End Select
        End Function
    End Class

    Public Class InOperator
        Inherits CriteriaOperator

        Public Sub New()
        End Sub

        Public Sub New(leftOperand As CriteriaOperator, ParamArray operands As CriteriaOperator())
            Me.LeftOperand = leftOperand
            Me.Operands.AddRange(operands)
        End Sub

        Public Sub New(leftOperand As CriteriaOperator, values As IEnumerable)
            Me.LeftOperand = leftOperand
            For Each v In values
                Operands.Add(BinaryOperator.AsOperand(v))
            Next
        End Sub

        Public Sub New(propertyName As String, values As IEnumerable)
            Me.New(New OperandProperty(propertyName), values)
        End Sub

        Public Property LeftOperand As CriteriaOperator
        Public ReadOnly Property Operands As New CriteriaOperatorCollection()

        Public Overrides Function ToString() As String
            Return Inner(LeftOperand, 5) & " In (" & String.Join(", ", Operands.Select(Function(o) Text(o))) & ")"
        End Function
    End Class

    Public Class BetweenOperator
        Inherits CriteriaOperator

        Public Sub New()
        End Sub

        Public Sub New(testExpression As CriteriaOperator, beginExpression As CriteriaOperator, endExpression As CriteriaOperator)
            Me.TestExpression = testExpression
            Me.BeginExpression = beginExpression
            Me.EndExpression = endExpression
        End Sub

        Public Sub New(propertyName As String, beginValue As Object, endValue As Object)
            Me.New(New OperandProperty(propertyName), BinaryOperator.AsOperand(beginValue), BinaryOperator.AsOperand(endValue))
        End Sub

        Public Property TestExpression As CriteriaOperator
        Public Property BeginExpression As CriteriaOperator
        Public Property EndExpression As CriteriaOperator

        Public Overrides Function ToString() As String
            Return Inner(TestExpression, 5) & " Between(" & Text(BeginExpression) & ", " & Text(EndExpression) & ")"
        End Function
    End Class

    Public Class FunctionOperator
        Inherits CriteriaOperator

        Public Sub New()
        End Sub

        Public Sub New(operatorType As FunctionOperatorType, ParamArray operands As CriteriaOperator())
            Me.OperatorType = operatorType
            Me.Operands.AddRange(operands)
        End Sub

        Public Sub New(operatorType As FunctionOperatorType, operands As IEnumerable(Of CriteriaOperator))
            Me.New(operatorType, operands.ToArray())
        End Sub

        Public Sub New(customFunctionName As String, ParamArray operands As CriteriaOperator())
            Me.OperatorType = FunctionOperatorType.Custom
            Me.Operands.Add(New OperandValue(customFunctionName))
            Me.Operands.AddRange(operands)
        End Sub

        Public Property OperatorType As FunctionOperatorType
        Public ReadOnly Property Operands As New CriteriaOperatorCollection()

        Public Overrides Function ToString() As String
            Dim args = Operands.AsEnumerable()
            Dim name = OperatorType.ToString()
            If OperatorType = FunctionOperatorType.Custom AndAlso Operands.Count > 0 Then
                name = CStr(DirectCast(Operands(0), OperandValue).Value)
                args = Operands.Skip(1)
            End If
            Return name & "(" & String.Join(", ", args.Select(Function(o) Text(o))) & ")"
        End Function
    End Class

    Public Class AggregateOperand
        Inherits CriteriaOperator

        Public Sub New()
        End Sub

        Public Sub New(collectionProperty As OperandProperty, aggregatedExpression As CriteriaOperator, type As Aggregate, condition As CriteriaOperator)
            Me.CollectionProperty = collectionProperty
            Me.AggregatedExpression = aggregatedExpression
            Me.AggregateType = type
            Me.Condition = condition
        End Sub

        Public Sub New(collectionProperty As String, aggregatedExpression As String, type As Aggregate, condition As CriteriaOperator)
            Me.New(If(String.IsNullOrEmpty(collectionProperty), Nothing, New OperandProperty(collectionProperty)), aggregatedExpression, type, condition)
        End Sub

        ''' <summary>The expression is given as text; an empty text means none (as for Count and Exists).</summary>
        Public Sub New(collectionProperty As OperandProperty, aggregatedExpression As String, type As Aggregate, condition As CriteriaOperator)
            Me.New(collectionProperty, If(String.IsNullOrEmpty(aggregatedExpression), CType(Nothing, CriteriaOperator), CriteriaOperator.Parse(aggregatedExpression)), type, condition)
        End Sub

        Public Sub New(collectionProperty As OperandProperty, type As Aggregate, condition As CriteriaOperator)
            Me.New(collectionProperty, CType(Nothing, CriteriaOperator), type, condition)
        End Sub

        Public Sub New(collectionProperty As String, type As Aggregate)
            Me.New(New OperandProperty(collectionProperty), CType(Nothing, CriteriaOperator), type, Nothing)
        End Sub

        Public Property CollectionProperty As OperandProperty
        Public Property AggregatedExpression As CriteriaOperator
        Public Property AggregateType As Aggregate
        Public Property Condition As CriteriaOperator

        Public ReadOnly Property IsTopLevel As Boolean
            Get
                Return CollectionProperty Is Nothing OrElse String.IsNullOrEmpty(CollectionProperty.PropertyName)
            End Get
        End Property

        Protected Function AggregateText() As String
            Dim expr = If(AggregatedExpression Is Nothing, "", AggregatedExpression.ToString())
            Return AggregateType.ToString() & "(" & expr & ")"
        End Function

        Public Overrides Function ToString() As String
            If IsTopLevel Then Return AggregateText()
            Return CollectionProperty.ToString() & "[" & If(Condition Is Nothing, "", Condition.ToString()) & "]." & AggregateText()
        End Function
    End Class

    Public Class ContainsOperator
        Inherits AggregateOperand

        Public Sub New()
            AggregateType = Aggregate.Exists
        End Sub

        Public Sub New(collectionProperty As OperandProperty, condition As CriteriaOperator)
            MyBase.New(collectionProperty, CType(Nothing, CriteriaOperator), Aggregate.Exists, condition)
        End Sub

        Public Sub New(collectionProperty As String, condition As CriteriaOperator)
            Me.New(New OperandProperty(collectionProperty), condition)
        End Sub
    End Class

    ''' <summary>An aggregate over every object of another class, with ^. pointing back to the current object.</summary>
    Public Class JoinOperand
        Inherits CriteriaOperator

        Public Sub New()
        End Sub

        Public Sub New(joinTypeName As String, condition As CriteriaOperator, type As Aggregate, aggregatedExpression As CriteriaOperator)
            Me.JoinTypeName = joinTypeName
            Me.Condition = condition
            Me.AggregateType = type
            Me.AggregatedExpression = aggregatedExpression
        End Sub

        Public Sub New(joinTypeName As String, condition As CriteriaOperator)
            Me.New(joinTypeName, condition, Aggregate.Exists, Nothing)
        End Sub

        Public Property JoinTypeName As String
        Public Property Condition As CriteriaOperator
        Public Property AggregateType As Aggregate
        Public Property AggregatedExpression As CriteriaOperator

        Public Overrides Function ToString() As String
            Return "[<" & JoinTypeName & ">][" & If(Condition Is Nothing, "", Condition.ToString()) & "]." & AggregateType.ToString() & "(" & If(AggregatedExpression Is Nothing, "", AggregatedExpression.ToString()) & ")"
        End Function
    End Class

End Namespace
