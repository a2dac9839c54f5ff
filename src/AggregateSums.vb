''' <summary>
''' Keeps four parallel integer lists of one fixed length, for descendants, direct children,
''' ancestors and direct parent, each paired with a scalar total, and lets one instance be summed
''' into another. Both constructors size every list from the same length. AccumulateFrom adds
''' another instance slot by slot and total by total; the IAggregate Add uses it, and so does the
''' copy constructor, to fill freshly zeroed lists. Read-only views of the lists are made on first
''' request and cached. The list objects are changed in place and never replaced, so those views
''' show later accumulations and resets.
''' </summary>
Friend Class AggregateSums : Implements IAggregate
    ''' <summary>
    ''' Holds the size argument rather than a separate identifier, and the copy constructor reuses
    ''' it as the length of its new lists.
    ''' </summary>
    Public ReadOnly Id As Integer
    Private _allDescendantsReadOnly As IList(Of Integer)
    Protected _allDescendantValues As List(Of Integer)
    Private _directChildrenReadOnly As IList(Of Integer)
    Protected _directChildrenValues As List(Of Integer)
    Private _allAncestorsReadOnly As IList(Of Integer)
    Protected _allAncestorValues As List(Of Integer)
    Private _directParentReadOnly As IList(Of Integer)
    Protected _directParentValues As List(Of Integer)
    ''' <summary>
    ''' The totals are set and summed separately from the lists, and nothing here checks that a
    ''' total equals the sum of its list.
    ''' </summary>
    Protected _allDescendantsTotal As Integer
    Protected _directChildrenTotal As Integer
    Protected _allAncestorsTotal As Integer
    Protected _directParentTotal As Integer

    Public ReadOnly Property AllDescendantsSum As IList(Of Integer)
        Get
            If _allDescendantsReadOnly Is Nothing Then
                _allDescendantsReadOnly = _allDescendantValues.AsReadOnly()
            End If
            Return _allDescendantsReadOnly
        End Get
    End Property

    Public ReadOnly Property DirectChildrenSum As IList(Of Integer)
        Get
            If _directChildrenReadOnly Is Nothing Then
                _directChildrenReadOnly = _directChildrenValues.AsReadOnly()
            End If
            Return _directChildrenReadOnly
        End Get
    End Property

    Public ReadOnly Property AllAncestorsSum As IList(Of Integer)
        Get
            If _allAncestorsReadOnly Is Nothing Then
                _allAncestorsReadOnly = _allAncestorValues.AsReadOnly()
            End If
            Return _allAncestorsReadOnly
        End Get
    End Property

    Public ReadOnly Property DirectParentSum As IList(Of Integer)
        Get
            If _directParentReadOnly Is Nothing Then
                _directParentReadOnly = _directParentValues.AsReadOnly()
            End If
            Return _directParentReadOnly
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored total, not the number of elements in the list.
    ''' </summary>
    Public ReadOnly Property AllDescendantsCount As Integer
        Get
            Return _allDescendantsTotal
        End Get
    End Property

    Public ReadOnly Property DirectChildrenCount As Integer
        Get
            Return _directChildrenTotal
        End Get
    End Property

    Public ReadOnly Property AllAncestorsCount As Integer
        Get
            Return _allAncestorsTotal
        End Get
    End Property

    Public ReadOnly Property DirectParentCount As Integer
        Get
            Return _directParentTotal
        End Get
    End Property

    Public ReadOnly Property IsEmpty As Boolean Implements IAggregate.IsEmpty
        Get
            ' Every slot of every list and every total must be zero. With size 0 the All checks
            ' pass on the empty lists, so only the totals decide.
            If _allDescendantValues.All(AddressOf IsZero) AndAlso
               _directChildrenValues.All(AddressOf IsZero) AndAlso
               _allAncestorValues.All(AddressOf IsZero) AndAlso
               _directParentValues.All(AddressOf IsZero) AndAlso
               _allDescendantsTotal = 0 AndAlso
               _directChildrenTotal = 0 AndAlso
               _allAncestorsTotal = 0 AndAlso
               _directParentTotal = 0 Then
                Return True
            End If
            Return False
        End Get
    End Property

    Public Sub New(size As Integer,
                   Optional descendantValues As IEnumerable(Of Integer) = Nothing,
                   Optional childrenValues As IEnumerable(Of Integer) = Nothing,
                   Optional ancestorValues As IEnumerable(Of Integer) = Nothing,
                   Optional parentValues As IEnumerable(Of Integer) = Nothing,
                   Optional descendantsTotal As Integer = 0,
                   Optional childrenTotal As Integer = 0,
                   Optional ancestorsTotal As Integer = 0,
                   Optional parentTotal As Integer = 0)
        Id = size
        ' A supplied sequence must hold exactly size items or ToFixedList throws. An omitted one
        ' becomes size zeros.
        _allDescendantValues = ToFixedList(descendantValues, size)
        _directChildrenValues = ToFixedList(childrenValues, size)
        _allAncestorValues = ToFixedList(ancestorValues, size)
        _directParentValues = ToFixedList(parentValues, size)
        _allDescendantsTotal = descendantsTotal
        _directChildrenTotal = childrenTotal
        _allAncestorsTotal = ancestorsTotal
        _directParentTotal = parentTotal
    End Sub

    Public Sub New(other As AggregateSums)
        ArgumentGuard.NotNull(other, StringTable.Get(83813))
        Id = other.Id
        ' Fresh zero-filled lists of other's length are made first, so the accumulation below
        ' copies other's values without sharing its lists.
        _allDescendantValues = ToFixedList(Of Integer)(Nothing, Id)
        _directChildrenValues = ToFixedList(Of Integer)(Nothing, Id)
        _allAncestorValues = ToFixedList(Of Integer)(Nothing, Id)
        _directParentValues = ToFixedList(Of Integer)(Nothing, Id)
        AccumulateFrom(other)
    End Sub

    ''' <summary>
    ''' Zeroes only the direct-parent slots and total, and leaves the ancestor sums as they are.
    ''' </summary>
    Public Sub ResetDirectParentSums()
        For index = 0 To _directParentValues.Count - 1
            _directParentValues(index) = 0
        Next
        _directParentTotal = 0
    End Sub

    Public Sub ResetDirectChildrenSums()
        For index = 0 To _directChildrenValues.Count - 1
            _directChildrenValues(index) = 0
        Next
        _directChildrenTotal = 0
    End Sub

    ''' <summary>
    ''' Adds other into this instance in place. The constructors give every list Id elements, so a
    ''' size mismatch is caught by the first AddElementwise before anything is added. For example,
    ''' size 3 plus size 2 throws and leaves every value unchanged.
    ''' </summary>
    Public Sub AccumulateFrom(other As AggregateSums)
        AddElementwise(_allDescendantValues, other._allDescendantValues)
        AddElementwise(_directChildrenValues, other._directChildrenValues)
        AddElementwise(_allAncestorValues, other._allAncestorValues)
        AddElementwise(_directParentValues, other._directParentValues)
        _allDescendantsTotal += other._allDescendantsTotal
        _directChildrenTotal += other._directChildrenTotal
        _allAncestorsTotal += other._allAncestorsTotal
        _directParentTotal += other._directParentTotal
    End Sub

    ''' <summary>
    ''' DirectCast throws InvalidCastException for any other IAggregate implementation. The result
    ''' is this same mutated instance, not a new one.
    ''' </summary>
    Private Function Accumulate(other As IAggregate) As IAggregate Implements IAggregate.Add
        AccumulateFrom(DirectCast(other, AggregateSums))
        Return Me
    End Function

    Protected Shared Function IsZero(value As Integer) As Boolean
        Return value = 0
    End Function

    Protected Shared Sub AddElementwise(target As IList(Of Integer), source As IList(Of Integer))
        ArgumentGuard.NotNull(target, StringTable.Get(322077))
        ArgumentGuard.NotNull(source, StringTable.Get(52021))
        ' Lengths are checked before the loop, so a mismatch throws without changing target. For
        ' example, target {1,2,3} plus source {10,20,30} becomes {11,22,33}.
        If target.Count <> source.Count Then
            Throw New ArgumentException(StringTable.Get(322057))
        End If
        For index = 0 To target.Count - 1
            target(index) += source(index)
        Next
    End Sub

    ''' <summary>
    ''' Copies source when one is given and requires exactly count items, so count 3 with {5,6}
    ''' throws. With no source it returns count default values, which are zeros for Integer, and an
    ''' empty list when count is 0 or less.
    ''' </summary>
    Protected Shared Function ToFixedList(Of T)(source As IEnumerable(Of T), count As Integer) As List(Of T)
        Dim result As New List(Of T)
        If source IsNot Nothing Then
            For Each item As T In source
                result.Add(item)
            Next
            If result.Count <> count Then
                Throw New ArgumentException(StringTable.Get(322095))
            End If
            Return result
        End If
        For index = 0 To count - 1
            result.Add(Nothing)
        Next
        Return result
    End Function

End Class
