''' <summary>
''' Fixes the membership expression's value type to the type argument F and passes everything else
''' through unchanged.
''' </summary>
Friend Class TypedEnumerableExpression(Of F)
    Inherits EnumerableValueExpression

    Public Sub New(ByVal context As IQueryContext, ByVal operand As Expression2, ByVal values As IEnumerable, Optional ByVal isConstant As Boolean = False)
        MyBase.New(context, operand, values, GetType(F), isConstant)
    End Sub

End Class
