''' <summary>
''' Records an integer before and after a change, and counts as empty when the two are equal.
''' </summary>
Friend Class IntDelta
    Implements IChangeDelta

    Private _before As Integer
    Private _after As Integer

    Public ReadOnly Property Before As Integer
        Get
            Return _before
        End Get
    End Property

    Public ReadOnly Property After As Integer
        Get
            Return _after
        End Get
    End Property

    Public ReadOnly Property IsEmpty As Boolean Implements IChangeDelta.IsEmpty
        Get
            Return _before = _after
        End Get
    End Property

    Public Sub New(beforeValue As Integer, afterValue As Integer)
        _before = beforeValue
        _after = afterValue
    End Sub

    ''' <summary>
    ''' Keeps its own before value and takes other's after value, so 3→5 combined with 5→9 gives 3→9
    ''' on this same object. A Nothing argument leaves it unchanged.
    ''' </summary>
    Public Function Accumulate(other As IChangeDelta) As IChangeDelta Implements IChangeDelta.Combine
        If other IsNot Nothing Then
            _after = DirectCast(other, IntDelta)._after
        End If
        Return Me
    End Function
End Class
