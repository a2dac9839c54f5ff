''' <summary>
''' Bundles one projection: apply reads a T from a ChangeSet, compare decides whether two values
''' count as unchanged, and the flags with a position add per-index zero checks.
''' </summary>
Friend Structure ChangeStep(Of T)
    Public _apply As Func(Of ChangeSet, T)
    Public _compare As Func(Of T, T, Boolean)
    Public _flags As ExpressionFlags
    Public _position As Integer?

    Public Sub New(apply As Func(Of ChangeSet, T), compare As Func(Of T, T, Boolean), flags As ExpressionFlags, position As Integer?)
        _apply = apply
        _compare = compare
        _flags = flags
        _position = position
    End Sub
End Structure
