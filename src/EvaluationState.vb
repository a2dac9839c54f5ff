''' <summary>
''' Captures an expression's condition, flags, kind, mode, column and null setting as read-only
''' fields, and derives two answers from them: whether evaluation is active, and whether any flag in
''' a fixed mask is set. A null condition is allowed, but a non-executable one is rejected.
''' </summary>
Friend Class EvaluationState

    Public ReadOnly _condition As Expression2
    Public ReadOnly _flags As ExpressionFlags
    Public ReadOnly _kind As ExpressionKind
    Public ReadOnly _mode As ExpressionMode
    Public ReadOnly _context As IColumn
    Public ReadOnly _isNullActive As Boolean

    Public ReadOnly Property Active() As Boolean
        Get
            If _flags = ExpressionFlags.None Then
                Return False
            End If
            If _kind = ExpressionKind.None Then
                Return False
            End If
            If _mode = ExpressionMode.Immediate Then
                Return False
            End If
            ' This is reached only when flags, kind and mode all qualify; a non-constant condition
            ' then wins, while a constant or missing condition defers to the null setting.
            If _condition IsNot Nothing AndAlso Not _condition.IsConst Then
                Return True
            End If
            If Not _isNullActive Then
                Return False
            End If
            Return True
        End Get
    End Property

    Public ReadOnly Property Recursive() As Boolean
        Get
            Return (27 And CInt(_flags)) <> 0
        End Get
    End Property

    Public Sub New(ByVal condition As Expression2, ByVal flags As ExpressionFlags, ByVal kind As ExpressionKind, ByVal mode As ExpressionMode, ByVal context As IColumn, ByVal isNullActive As Boolean)
        If condition IsNot Nothing Then
            ' DirectCast requires the condition to be an ExecutableExpression before its
            ' IsExecutable check can run.
            If Not DirectCast(condition, ExecutableExpression).IsExecutable Then
                Throw New ArgumentException(StringTable.Get(295122), StringTable.Get(90632))
            End If
        End If
        _condition = condition
        _flags = flags
        _kind = kind
        _mode = mode
        _context = context
        _isNullActive = isNullActive
    End Sub

End Class
