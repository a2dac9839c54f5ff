' Turns expression parts into SQL text fragments. Operator enums become keywords or symbols,
' constants become literals wrapped in parentheses, and names are wrapped in square brackets.
' Numbers are printed with the invariant culture, and strings go through SqlStringLiteral.Quote.
' An operator or constant type outside the fixed lists raises ArgumentException naming it.
Imports System.Globalization
Imports System.Text

Friend Module SqlLiteralFormatter

    ' Alphabetical aliases.
    Private Const CharLeftParent = "("c
    Private Const CharRightParent = ")"c
    Private Const CharLeftBracket = "["c
    Private Const CharRightBracket = "]"c

    Private Const StringAnd = "AND"
    Private Const StringOr = "OR"
    Private Const StringXor = "XOR"
    Private Const StringNot = "NOT"

    ' Binary operation.
    Private Const CharEqual = "="c
    Private Const StringNotEqual = "!="
    Private Const CharGreaterThen = ">"c
    Private Const StringGreaterThenOrEqual = ">="
    Private Const CharLessThen = "<"c
    Private Const StringLessThenOrEqual = "<="

    Private Const CharPlus = "+"c
    Private Const CharMinus = "-"c
    Private Const CharMuliply = "*"c
    Private Const CharDivide = "/"c

    ' Common data types.
    Private Const StringConcat = "+"c
    Private Const StringNull = "NULL"
    Private Const StringTrue = "TRUE"
    Private Const StringFalse = "FALSE"

    Private Const CharApostrophe = "'"c

    ' Unary operation.
    Private Const StringIfNull = "IS NULL"
    Private Const StringIfNotNull = "IS NOT NULL"

    ''' <summary>
    ''' Returns bare tokens with no surrounding spaces; Plus and Minus widen their Char constants to
    ''' one-character strings.
    ''' </summary>
    Public Function GetOperatorText(ByVal op As UnaryOperator) As String
        Select Case op
            Case UnaryOperator.Not : Return StringNot
            Case UnaryOperator.Plus : Return CharPlus
            Case UnaryOperator.Minus : Return CharMinus

            Case UnaryOperator.IsNull : Return StringIfNull
            Case UnaryOperator.IsNotNull : Return StringIfNotNull

            Case Else
                Throw New ArgumentException(String.Format("Expression operator {0} is not supported by VistaDB provider.", OperatorFormatter.GetName(op)))
        End Select
    End Function

    ''' <summary>
    ''' Maps binary kinds to infix tokens; Divide and IntegerDivide share "/", so the distinction
    ''' does not survive in the text.
    ''' </summary>
    Public Function GetKindText(ByVal op As OperatorKind) As String
        Select Case op
            Case OperatorKind.IfEqual : Return CharEqual
            Case OperatorKind.IfNotEqual : Return StringNotEqual
            Case OperatorKind.If_GT : Return CharGreaterThen
            Case OperatorKind.If_GT_or_E : Return StringGreaterThenOrEqual
            Case OperatorKind.If_LT : Return CharLessThen
            Case OperatorKind.If_LT_or_E : Return StringLessThenOrEqual

            Case OperatorKind.And : Return StringAnd
            Case OperatorKind.Or : Return StringOr
            Case OperatorKind.XOr : Return StringXor

            Case OperatorKind.Subtract : Return CharMinus
            Case OperatorKind.Add : Return CharPlus
            Case OperatorKind.Multiply : Return CharMuliply
            Case OperatorKind.Divide, OperatorKind.IntegerDivide : Return CharDivide
            Case OperatorKind.Concat : Return StringConcat

            Case Else
                Throw New ArgumentException(String.Format("Expression operator {0} is not supported by VistaDB provider.", OperatorNames.GetName(op)))
        End Select
    End Function

    ''' <summary>
    ''' Parenthesizes every literal, so 42 becomes (42) and Nothing becomes (NULL). The format is
    ''' chosen from the runtime type of value, not from dt.
    ''' </summary>
    Public Function FormatConstant(ByVal value As Object, ByVal dt As Type) As String
        Return WrapInParentheses(FormatValue(value, dt), False)
    End Function

    ''' <summary>
    ''' Puts str between single quotes unchanged; dates and GUIDs use this, while strings use
    ''' SqlStringLiteral.Quote.
    ''' </summary>
    Private Function GetWithinApostrophe(ByVal str As String) As String
        Dim sb = New StringBuilder()
        sb.Append(CharApostrophe)
        sb.Append(str)
        sb.Append(CharApostrophe)
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Types are matched exactly with Is, so types that are not listed, such as Decimal, Double or
    ''' Byte, fall through to the ArgumentException at the end.
    ''' </summary>
    Private Function FormatValue(ByVal value As Object, ByVal dt As Type) As String
        ' Checked first because GetType() cannot be called on Nothing.
        If value Is Nothing Then
            Return StringNull
        End If

        If value.GetType() Is GetType(Integer) Then
            ' Invariant culture keeps the digits and minus sign independent of the current
            ' culture, so -1234 gives -1234.
            Return CInt(value).ToString(CultureInfo.InvariantCulture)
        End If
        If value.GetType() Is GetType(Integer?) Then
            Return CType(value, Integer?).Value.ToString(CultureInfo.InvariantCulture)
        End If

        If value.GetType() Is GetType(Long) Then
            Return CLng(value).ToString(CultureInfo.InvariantCulture)
        End If
        If value.GetType() Is GetType(Long?) Then
            Return CType(value, Long?).Value.ToString(CultureInfo.InvariantCulture)
        End If

        If value.GetType() Is GetType(String) Then
            Return SqlStringLiteral.Quote(CStr(value))
        End If

        If value.GetType() Is GetType(Boolean) Then
            ' Booleans become the TRUE and FALSE keywords rather than 1 or 0.
            Return If(CBool(value), StringTrue, StringFalse)
        End If
        If value.GetType() Is GetType(Boolean?) Then
            Return If(CType(value, Boolean?).Value, StringTrue, StringFalse)
        End If

        If value.GetType() Is GetType(Date) Then
            ' Dates are written as ISO 8601 text from DateCalc inside single quotes.
            Return GetWithinApostrophe(DateCalc.ToISO8601String(CDate(value)))
        End If
        If value.GetType() Is GetType(Date?) Then
            Return GetWithinApostrophe(DateCalc.ToISO8601String(CType(value, Date?).Value))
        End If

        If value.GetType() Is GetType(Guid) Then
            ' Guid.ToString() gives the hyphenated 32-hex-digit form, which is then quoted.
            Return GetWithinApostrophe(CType(value, Guid).ToString())
        End If
        If value.GetType() Is GetType(Guid?) Then
            Return GetWithinApostrophe(CType(value, Guid?).Value.ToString())
        End If

        If value.GetType() Is GetType(Short) Then
            Return CShort(value).ToString(CultureInfo.InvariantCulture)
        End If
        If value.GetType() Is GetType(Short?) Then
            Return CType(value, Short?).Value.ToString(CultureInfo.InvariantCulture)
        End If

        Throw New ArgumentException(String.Format("Constant value of type {0} is not supported by VistaDB provider.", If(value Is Nothing, "Nothing", DataTypeHelper.ShortName(value.GetType()))))
    End Function

    ''' <summary>
    ''' Wraps str in square brackets as given, so Price becomes [Price].
    ''' </summary>
    Public Function BracketName(ByVal str As String) As String
        Dim sb As New StringBuilder
        sb.Append(CharLeftBracket)
        sb.Append(str)
        sb.Append(CharRightBracket)

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Nothing passes through as Nothing. With notParenthesies True the text is returned without
    ''' parentheses; otherwise a=b becomes (a=b).
    ''' </summary>
    Public Function WrapInParentheses(ByVal str As String, Optional ByVal notParenthesies As Boolean = False) As String
        If str Is Nothing Then
            Return Nothing
        Else
            Dim sb As New StringBuilder
            If Not notParenthesies Then
                sb.Append(CharLeftParent)
            End If
            sb.Append(str)
            If Not notParenthesies Then
                sb.Append(CharRightParent)
            End If
            Return sb.ToString
        End If
    End Function

End Module
