' Stand-in for DevExpress.Data.Filtering criteria parsing: reads the text form back into an operator tree.
Imports System.Globalization

Namespace DevExpress.Data.Filtering

    Public Class CriteriaParserException
        Inherits Exception

        ''' <summary>
        ''' Only a message is kept in this stub, whereas the library's CriteriaParserException also
        ''' reports the line and column where parsing failed.
        ''' </summary>
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Friend Class CriteriaParser

        Private Enum Kind
            Value
            Ident
            Prop
            Param
            Sym
            Parent
            [End]
        End Enum

        Private Structure Token
            Public Kind As Kind
            Public Text As String
            Public Value As Object
        End Structure

        Private ReadOnly tokens As New List(Of Token)
        Private pos As Integer
        Private ReadOnly parameters As Object()
        Private paramIndex As Integer

        Private Sub New(text As String, parameters As Object())
            Me.parameters = If(parameters, New Object() {})
            Tokenize(text)
        End Sub

        Public Shared Function Parse(text As String, parameters As Object()) As CriteriaOperator
            If String.IsNullOrWhiteSpace(text) Then Return Nothing
            Dim p As New CriteriaParser(text, parameters)
            Dim result = p.ParseOr()
            If p.Peek.Kind <> Kind.End Then Throw New CriteriaParserException("Unexpected '" & p.Peek.Text & "' in criteria: " & text)
            Return result
        End Function

        Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {"And", "Or", "Not", "Like", "In", "Is", "Between", "Null", "True", "False"}

        Private Sub Tokenize(s As String)
            Dim i = 0
            While i < s.Length
                Dim c = s(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "["c AndAlso tokens.Count > 0 AndAlso (tokens(tokens.Count - 1).Kind = Kind.Prop OrElse (tokens(tokens.Count - 1).Kind = Kind.Ident AndAlso Not Keywords.Contains(tokens(tokens.Count - 1).Text))) Then
                    ' A [ right after a property opens a collection condition.
                    Add(Kind.Sym, "[")
                    i += 1
                ElseIf c = "["c Then
                    Dim j = s.IndexOf("]"c, i + 1)
                    If j < 0 Then Throw New CriteriaParserException("Missing ] in criteria: " & s)
                    Add(Kind.Prop, s.Substring(i + 1, j - i - 1))
                    i = j + 1
                ElseIf c = "'"c Then
                    Dim sb As New System.Text.StringBuilder
                    i += 1
                    Do
                        If i >= s.Length Then Throw New CriteriaParserException("Missing ' in criteria: " & s)
                        If s(i) = "'"c Then
                            If i + 1 < s.Length AndAlso s(i + 1) = "'"c Then
                                sb.Append("'"c) : i += 2
                            Else
                                i += 1 : Exit Do
                            End If
                        Else
                            sb.Append(s(i)) : i += 1
                        End If
                    Loop
                    If i < s.Length AndAlso s(i) = "c"c AndAlso sb.Length = 1 AndAlso (i + 1 >= s.Length OrElse Not Char.IsLetterOrDigit(s(i + 1))) Then
                        Add(Kind.Value, "'", sb(0)) : i += 1
                    Else
                        Add(Kind.Value, "'", sb.ToString())
                    End If
                ElseIf c = "#"c Then
                    Dim j = s.IndexOf("#"c, i + 1)
                    If j < 0 Then Throw New CriteriaParserException("Missing # in criteria: " & s)
                    Dim d As Date
                    If Not Date.TryParse(s.Substring(i + 1, j - i - 1), CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Throw New CriteriaParserException("Bad date in criteria: " & s)
                    Add(Kind.Value, "#", d)
                    i = j + 1
                ElseIf c = "{"c Then
                    Dim j = s.IndexOf("}"c, i + 1)
                    If j < 0 Then Throw New CriteriaParserException("Missing } in criteria: " & s)
                    Add(Kind.Value, "{", New Guid(s.Substring(i + 1, j - i - 1)))
                    i = j + 1
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < s.Length AndAlso Char.IsDigit(s(i + 1))) Then
                    Dim j = i
                    While j < s.Length AndAlso (Char.IsDigit(s(j)) OrElse (s(j) = "."c AndAlso j + 1 < s.Length AndAlso Char.IsDigit(s(j + 1))) OrElse ((s(j) = "e"c OrElse s(j) = "E"c) AndAlso j + 1 < s.Length AndAlso (Char.IsDigit(s(j + 1)) OrElse s(j + 1) = "-"c OrElse s(j + 1) = "+"c)))
                        If s(j) = "e"c OrElse s(j) = "E"c Then j += 1
                        j += 1
                    End While
                    Dim num = s.Substring(i, j - i)
                    Dim suffix = If(j < s.Length, Char.ToLowerInvariant(s(j)), " "c)
                    Dim v As Object
                    Select Case suffix
                        Case "m"c : v = Decimal.Parse(num, NumberStyles.Float, CultureInfo.InvariantCulture) : j += 1
                        Case "l"c : v = Long.Parse(num, CultureInfo.InvariantCulture) : j += 1
                        Case "f"c : v = Single.Parse(num, NumberStyles.Float, CultureInfo.InvariantCulture) : j += 1
                        Case Else
                            If num.Contains("."c) OrElse num.Contains("e"c) OrElse num.Contains("E"c) Then
                                v = Double.Parse(num, NumberStyles.Float, CultureInfo.InvariantCulture)
                            Else
                                Dim iv As Integer
                                If Integer.TryParse(num, NumberStyles.None, CultureInfo.InvariantCulture, iv) Then v = iv Else v = Long.Parse(num, CultureInfo.InvariantCulture)
                            End If
                    End Select
                    Add(Kind.Value, num, v)
                    i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j = i
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse (s(j) = "."c AndAlso j + 1 < s.Length AndAlso (Char.IsLetter(s(j + 1)) OrElse s(j + 1) = "_"c)) OrElse s(j) = "!"c)
                        j += 1
                    End While
                    Add(Kind.Ident, s.Substring(i, j - i))
                    i = j
                ElseIf c = "^"c AndAlso i + 1 < s.Length AndAlso s(i + 1) = "."c Then
                    Add(Kind.Parent, "^.")
                    i += 2
                ElseIf c = "?"c Then
                    Add(Kind.Param, "?")
                    i += 1
                Else
                    Dim two = If(i + 1 < s.Length, s.Substring(i, 2), "")
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "==" OrElse two = "!=" OrElse two = "&&" OrElse two = "||" Then
                        Add(Kind.Sym, two) : i += 2
                    Else
                        Add(Kind.Sym, c.ToString()) : i += 1
                    End If
                End If
            End While
            Add(Kind.End, "")
        End Sub

        Private Sub Add(k As Kind, text As String, Optional value As Object = Nothing)
            tokens.Add(New Token With {.Kind = k, .Text = text, .Value = value})
        End Sub

        Private ReadOnly Property Peek As Token
            Get
                Return tokens(pos)
            End Get
        End Property

        Private Function PeekAt(offset As Integer) As Token
            Return tokens(Math.Min(pos + offset, tokens.Count - 1))
        End Function

        Private Function IsWord(word As String, Optional offset As Integer = 0) As Boolean
            Dim t = PeekAt(offset)
            Return t.Kind = Kind.Ident AndAlso String.Equals(t.Text, word, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function IsSym(sym As String) As Boolean
            Return Peek.Kind = Kind.Sym AndAlso Peek.Text = sym
        End Function

        Private Sub Expect(sym As String)
            If Not IsSym(sym) Then Throw New CriteriaParserException("Expected '" & sym & "' but found '" & Peek.Text & "'")
            pos += 1
        End Sub

        Private Function ParseOr() As CriteriaOperator
            Dim left = ParseAnd()
            While IsWord("Or") OrElse IsSym("||")
                pos += 1
                left = GroupOperator.Combine(GroupOperatorType.Or, left, ParseAnd())
            End While
            Return left
        End Function

        Private Function ParseAnd() As CriteriaOperator
            Dim left = ParseNot()
            While IsWord("And") OrElse IsSym("&&")
                pos += 1
                left = GroupOperator.Combine(GroupOperatorType.And, left, ParseNot())
            End While
            Return left
        End Function

        Private Function ParseNot() As CriteriaOperator
            If IsWord("Not") OrElse IsSym("!") Then
                pos += 1
                Return New UnaryOperator(UnaryOperatorType.Not, ParseNot())
            End If
            Return ParseComparison()
        End Function

        Private Function ParseComparison() As CriteriaOperator
            Dim left = ParseAdditive()
            Do
                Dim t = Peek
                Dim type As BinaryOperatorType
                If t.Kind = Kind.Sym Then
                    Select Case t.Text
                        Case "=", "==" : type = BinaryOperatorType.Equal
                        Case "<>", "!=" : type = BinaryOperatorType.NotEqual
                        Case "<" : type = BinaryOperatorType.Less
                        Case ">" : type = BinaryOperatorType.Greater
                        Case "<=" : type = BinaryOperatorType.LessOrEqual
                        Case ">=" : type = BinaryOperatorType.GreaterOrEqual
                        Case Else : Return left
                    End Select
                    pos += 1
                    left = New BinaryOperator(left, ParseAdditive(), type)
                ElseIf IsWord("Like") Then
                    pos += 1
                    left = New BinaryOperator(left, ParseAdditive(), BinaryOperatorType.Like)
                ElseIf IsWord("Between") Then
                    pos += 1
                    Expect("(")
                    Dim b = ParseOr()
                    Expect(",")
                    Dim e = ParseOr()
                    Expect(")")
                    left = New BetweenOperator(left, b, e)
                ElseIf IsWord("In") Then
                    pos += 1
                    Expect("(")
                    Dim list As New List(Of CriteriaOperator)
                    If Not IsSym(")") Then
                        Do
                            list.Add(ParseOr())
                            If IsSym(",") Then pos += 1 Else Exit Do
                        Loop
                    End If
                    Expect(")")
                    left = New InOperator(left, list.ToArray())
                ElseIf IsWord("Is") Then
                    pos += 1
                    Dim negate = False
                    If IsWord("Not") Then negate = True : pos += 1
                    If Not IsWord("Null") Then Throw New CriteriaParserException("Expected Null after Is")
                    pos += 1
                    left = New UnaryOperator(UnaryOperatorType.IsNull, left)
                    If negate Then left = New UnaryOperator(UnaryOperatorType.Not, left)
                ElseIf IsWord("Not") AndAlso (IsWord("Like", 1) OrElse IsWord("In", 1) OrElse IsWord("Between", 1)) Then
                    pos += 1
                    Dim inner = ParseComparisonTail(left)
                    left = New UnaryOperator(UnaryOperatorType.Not, inner)
                Else
                    Return left
                End If
            Loop
        End Function

        Private Function ParseComparisonTail(left As CriteriaOperator) As CriteriaOperator
            If IsWord("Like") Then
                pos += 1
                Return New BinaryOperator(left, ParseAdditive(), BinaryOperatorType.Like)
            ElseIf IsWord("Between") Then
                pos += 1
                Expect("(")
                Dim b = ParseOr()
                Expect(",")
                Dim e = ParseOr()
                Expect(")")
                Return New BetweenOperator(left, b, e)
            Else
                pos += 1
                Expect("(")
                Dim list As New List(Of CriteriaOperator)
                Do
                    list.Add(ParseOr())
                    If IsSym(",") Then pos += 1 Else Exit Do
                Loop
                Expect(")")
                Return New InOperator(left, list.ToArray())
            End If
        End Function

        Private Function ParseAdditive() As CriteriaOperator
            Dim left = ParseMultiplicative()
            Do
                If IsSym("+") Then
                    pos += 1 : left = New BinaryOperator(left, ParseMultiplicative(), BinaryOperatorType.Plus)
                ElseIf IsSym("-") Then
                    pos += 1 : left = New BinaryOperator(left, ParseMultiplicative(), BinaryOperatorType.Minus)
                ElseIf IsSym("&") Then
                    pos += 1 : left = New BinaryOperator(left, ParseMultiplicative(), BinaryOperatorType.BitwiseAnd)
                ElseIf IsSym("|") Then
                    pos += 1 : left = New BinaryOperator(left, ParseMultiplicative(), BinaryOperatorType.BitwiseOr)
                Else
                    Return left
                End If
            Loop
        End Function

        Private Function ParseMultiplicative() As CriteriaOperator
            Dim left = ParseUnary()
            Do
                If IsSym("*") Then
                    pos += 1 : left = New BinaryOperator(left, ParseUnary(), BinaryOperatorType.Multiply)
                ElseIf IsSym("/") Then
                    pos += 1 : left = New BinaryOperator(left, ParseUnary(), BinaryOperatorType.Divide)
                ElseIf IsSym("%") Then
                    pos += 1 : left = New BinaryOperator(left, ParseUnary(), BinaryOperatorType.Modulo)
                Else
                    Return left
                End If
            Loop
        End Function

        Private Function ParseUnary() As CriteriaOperator
            If IsSym("-") Then
                pos += 1
                Dim operand = ParseUnary()
                Dim v = TryCast(operand, OperandValue)
                If v IsNot Nothing AndAlso Not TypeOf v Is OperandParameter AndAlso v.Value IsNot Nothing AndAlso IsNumber(v.Value) Then
                    Return New OperandValue(Negate(v.Value))
                End If
                Return New UnaryOperator(UnaryOperatorType.Minus, operand)
            ElseIf IsSym("+") Then
                pos += 1
                Return ParseUnary()
            ElseIf IsSym("~") Then
                pos += 1
                Return New UnaryOperator(UnaryOperatorType.BitwiseNot, ParseUnary())
            End If
            Return ParsePrimary()
        End Function

        Private Shared Function IsNumber(v As Object) As Boolean
            Return TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single
        End Function

        Private Shared Function Negate(v As Object) As Object
            Select Case True
                Case TypeOf v Is Integer : Return -CInt(v)
                Case TypeOf v Is Long : Return -CLng(v)
                Case TypeOf v Is Double : Return -CDbl(v)
                Case TypeOf v Is Single : Return -CSng(v)
                Case Else : Return -CDec(v)
            End Select
        End Function

        Private Shared Function AggregateOf(name As String, ByRef result As Aggregate) As Boolean
            Select Case name.ToLowerInvariant()
                Case "count" : result = Aggregate.Count
                Case "exists" : result = Aggregate.Exists
                Case "max" : result = Aggregate.Max
                Case "min" : result = Aggregate.Min
                Case "sum" : result = Aggregate.Sum
                Case "avg" : result = Aggregate.Avg
                Case "single" : result = Aggregate.Single
                Case Else : Return False
            End Select
            Return True
        End Function

        Private Function ParsePrimary() As CriteriaOperator
            Dim t = Peek
            Select Case t.Kind
                Case Kind.Value
                    pos += 1
                    Return New OperandValue(t.Value)
                Case Kind.Param
                    pos += 1
                    If paramIndex >= parameters.Length Then Throw New CriteriaParserException("Not enough parameters for ?")
                    Dim p = parameters(paramIndex)
                    paramIndex += 1
                    If TypeOf p Is CriteriaOperator Then Return DirectCast(p, CriteriaOperator)
                    Return New OperandValue(p)
                Case Kind.Sym
                    If t.Text = "(" Then
                        pos += 1
                        Dim inner = ParseOr()
                        Expect(")")
                        Return inner
                    End If
                    Throw New CriteriaParserException("Unexpected '" & t.Text & "'")
                Case Kind.Parent
                    Dim prefix = ""
                    While Peek.Kind = Kind.Parent
                        prefix &= "^."
                        pos += 1
                    End While
                    If Peek.Kind <> Kind.Prop AndAlso Peek.Kind <> Kind.Ident Then Throw New CriteriaParserException("Expected a property after ^.")
                    Dim name = Peek.Text
                    pos += 1
                    Return ParseCollectionSuffix(New OperandProperty(prefix & name))
                Case Kind.Prop
                    pos += 1
                    If t.Text.StartsWith("<") AndAlso t.Text.EndsWith(">") Then
                        Dim typeName = t.Text.Substring(1, t.Text.Length - 2)
                        Dim cond As CriteriaOperator = Nothing
                        If IsSym("[") Then cond = ParseCondition()
                        Dim agg = Aggregate.Exists
                        Dim expr As CriteriaOperator = Nothing
                        ParseAggregateCall(agg, expr)
                        Return New JoinOperand(typeName, cond, agg, expr)
                    End If
                    Return ParseCollectionSuffix(New OperandProperty(t.Text))
                Case Kind.Ident
                    pos += 1
                    Select Case t.Text.ToLowerInvariant()
                        Case "true" : Return New OperandValue(True)
                        Case "false" : Return New OperandValue(False)
                        Case "null" : Return New OperandValue(Nothing)
                    End Select
                    Dim lastDot = t.Text.LastIndexOf("."c)
                    Dim agg As Aggregate
                    If lastDot > 0 AndAlso AggregateOf(t.Text.Substring(lastDot + 1), agg) AndAlso IsSym("(") Then
                        Dim expr As CriteriaOperator = Nothing
                        ParseAggregateArgs(agg, expr)
                        Return New AggregateOperand(New OperandProperty(t.Text.Substring(0, lastDot)), expr, agg, Nothing)
                    End If
                    If IsSym("(") Then Return ParseFunction(t.Text)
                    Return ParseCollectionSuffix(New OperandProperty(t.Text))
            End Select
            Throw New CriteriaParserException("Unexpected end of criteria")
        End Function

        Private Function ParseCondition() As CriteriaOperator
            Expect("[")
            Dim cond As CriteriaOperator = Nothing
            If Not IsSym("]") Then cond = ParseOr()
            Expect("]")
            Return cond
        End Function

        ''' <summary>After a property: [condition].Aggregate(expr) or .Aggregate(expr) makes a collection aggregate.</summary>
        Private Function ParseCollectionSuffix(prop As OperandProperty) As CriteriaOperator
            If IsSym("[") Then
                Dim cond = ParseCondition()
                Dim agg = Aggregate.Exists
                Dim expr As CriteriaOperator = Nothing
                ParseAggregateCall(agg, expr)
                Return New AggregateOperand(prop, expr, agg, cond)
            End If
            Dim a As Aggregate
            If IsSym(".") AndAlso PeekAt(1).Kind = Kind.Ident AndAlso AggregateOf(PeekAt(1).Text, a) AndAlso PeekAt(2).Text = "(" Then
                Dim expr As CriteriaOperator = Nothing
                ParseAggregateCall(a, expr)
                Return New AggregateOperand(prop, expr, a, Nothing)
            End If
            Return prop
        End Function

        Private Sub ParseAggregateCall(ByRef agg As Aggregate, ByRef expr As CriteriaOperator)
            If Not IsSym(".") Then Return
            pos += 1
            If Peek.Kind <> Kind.Ident OrElse Not AggregateOf(Peek.Text, agg) Then Throw New CriteriaParserException("Expected an aggregate after '.'")
            pos += 1
            ParseAggregateArgs(agg, expr)
        End Sub

        Private Sub ParseAggregateArgs(agg As Aggregate, ByRef expr As CriteriaOperator)
            Expect("(")
            If Not IsSym(")") Then expr = ParseOr()
            Expect(")")
        End Sub

        Private Function ParseFunction(name As String) As CriteriaOperator
            Dim agg As Aggregate
            If AggregateOf(name, agg) Then
                Dim expr As CriteriaOperator = Nothing
                ParseAggregateArgs(agg, expr)
                Return New AggregateOperand(CType(Nothing, OperandProperty), expr, agg, Nothing)
            End If
            Expect("(")
            Dim args As New List(Of CriteriaOperator)
            If Not IsSym(")") Then
                Do
                    args.Add(ParseOr())
                    If IsSym(",") Then pos += 1 Else Exit Do
                Loop
            End If
            Expect(")")
            Dim type As FunctionOperatorType
            If [Enum].TryParse(name, True, type) AndAlso type <> FunctionOperatorType.Custom AndAlso type <> FunctionOperatorType.None Then
                Return New FunctionOperator(type, args.ToArray())
            End If
            Return New FunctionOperator(name, args.ToArray())
        End Function

    End Class

End Namespace
