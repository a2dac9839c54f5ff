''' <summary>
''' A single integer aggregate that adds other SumChange sums into itself; a sum of zero means it is
''' empty.
''' </summary>
Friend Class SumChange
    Implements IAggregate

    Protected _sum As Integer

    Public ReadOnly Property AllDescendantsSum As Integer
        Get
            Return _sum
        End Get
    End Property

    Public ReadOnly Property IsEmpty As Boolean Implements IAggregate.IsEmpty
        Get
            Return _sum = 0
        End Get
    End Property

    Public Sub New(Optional sum As Integer = 0)
        _sum = sum
    End Sub

    Public Sub New(other As SumChange)
        ArgumentGuard.c(other, StringTable.a(83813))
        ' The field starts at zero, so adding other gives an instance with the same sum.
        Me.Accumulate(other)
    End Sub

    Public Sub Reset()
        _sum = 0
    End Sub

    ''' <summary>
    ''' Does nothing; Value.Apply calls it on the forward path.
    ''' </summary>
    Public Sub Commit()
    End Sub

    Public Function Accumulate(other As IAggregate) As IAggregate Implements IAggregate.Add
        If other IsNot Nothing Then
            _sum += DirectCast(other, SumChange)._sum
        End If
        Return Me
    End Function
End Class
