' Renders expression nodes to SQL text as a visitor, using SqlLiteralFormatter for tokens,
' literals and names. Unary and binary results are each wrapped in parentheses, so nested
' expressions keep their grouping without precedence rules. Operands render themselves through
' ToString(False).
Imports System.Text

Friend Class SqlTextRenderer
    Implements IExpressionVisitor

    Public Function RenderUnary(ByVal expr As IUnaryPredicate) As String Implements IExpressionVisitor.RenderUnary
        Dim sb As New StringBuilder
        ' IsNull and IsNotNull go after the operand and the other operators before it; no space is
        ' inserted between the operator text and the operand text here.
        Select Case expr.Operator
            Case UnaryOperator.IsNull, UnaryOperator.IsNotNull
                sb.Append(expr.Operand.ToString(False))
                sb.Append(GetOperatorText(expr.Operator))

            Case Else
                sb.Append(GetOperatorText(expr.Operator))
                sb.Append(expr.Operand.ToString(False))
        End Select

        Return WrapInParentheses(sb.ToString, False)
    End Function

    Public Function RenderBinary(ByVal expr As BinaryBinaryValueExpression) As String Implements IExpressionVisitor.RenderBinary
        Dim sb As New StringBuilder
        ' For example, operand texts x and y with IfEqual give (x=y).
        sb.Append(expr.OperandA.ToString(False))
        sb.Append(GetKindText(expr.Operator))
        sb.Append(expr.OperandB.ToString(False))

        Return WrapInParentheses(sb.ToString, False)
    End Function

    Public Function RenderConstant(ByVal expr As ConstValueExpression) As String Implements IExpressionVisitor.RenderConstant
        Dim result = FormatConstant(expr.ConstValue, expr.DataType)

        If result Is Nothing Then
            Throw New InvalidOperationException(String.Format("Provided const value has type {0}, which is not supported.", DataTypeHelper.ShortName(expr.DataType)))
        Else
            Return result
        End If
    End Function

    Public Function RenderColumnName(ByVal column As IColumn) As String Implements IExpressionVisitor.RenderColumnName
        Return BracketName(column.Name)
    End Function

End Class
