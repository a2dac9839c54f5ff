''' <summary>
''' Sums and counts of a node's descendants, children, ancestors and parent
''' </summary>
Friend Class CountSummary
    Implements IAggregate

    ''' <summary>
    ''' The eight counters form four sum and count pairs. They are Protected so IntTreeNode can add
    ''' to them in place. ClearParent and ClearChildren reset only the Direct pairs.
    ''' </summary>
    Protected _allDescendantsSum As Integer
    Protected _directChildrenSum As Integer
    Protected _allAncestorsSum As Integer
    Protected _directParentSum As Integer
    Protected _allDescendantsCount As Integer
    Protected _directChildrenCount As Integer
    Protected _allAncestorsCount As Integer
    Protected _directParentCount As Integer

    Public ReadOnly Property AllDescendantsSum As Integer
        Get
            Return _allDescendantsSum
        End Get
    End Property

    Public ReadOnly Property DirectChildrenSum As Integer
        Get
            Return _directChildrenSum
        End Get
    End Property

    Public ReadOnly Property AllAncestorsSum As Integer
        Get
            Return _allAncestorsSum
        End Get
    End Property

    Public ReadOnly Property DirectParentSum As Integer
        Get
            Return _directParentSum
        End Get
    End Property

    Public ReadOnly Property AllDescendantsCount As Integer
        Get
            Return _allDescendantsCount
        End Get
    End Property

    Public ReadOnly Property DirectChildrenCount As Integer
        Get
            Return _directChildrenCount
        End Get
    End Property

    Public ReadOnly Property AllAncestorsCount As Integer
        Get
            Return _allAncestorsCount
        End Get
    End Property

    Public ReadOnly Property DirectParentCount As Integer
        Get
            Return _directParentCount
        End Get
    End Property

    Public ReadOnly Property IsEmpty As Boolean Implements IAggregate.IsEmpty
        Get
            ' True only when all eight counters are zero. A summary whose sums cancel to 0 but
            ' whose count is 2 is therefore not empty.
            Return _allDescendantsSum = 0 AndAlso _directChildrenSum = 0 AndAlso _allAncestorsSum = 0 AndAlso _directParentSum = 0 AndAlso _allDescendantsCount = 0 AndAlso _directChildrenCount = 0 AndAlso _allAncestorsCount = 0 AndAlso _directParentCount = 0
        End Get
    End Property

    ''' <summary>
    ''' Every argument defaults to zero, so New() gives an empty summary and callers name only the
    ''' counters they set.
    ''' </summary>
    Public Sub New(Optional allDescendantsSum As Integer = 0, Optional directChildrenSum As Integer = 0, Optional allAncestorsSum As Integer = 0, Optional directParentSum As Integer = 0, Optional allDescendantsCount As Integer = 0, Optional directChildrenCount As Integer = 0, Optional allAncestorsCount As Integer = 0, Optional directParentCount As Integer = 0)
        _allDescendantsSum = allDescendantsSum
        _directChildrenSum = directChildrenSum
        _allAncestorsSum = allAncestorsSum
        _directParentSum = directParentSum
        _allDescendantsCount = allDescendantsCount
        _directChildrenCount = directChildrenCount
        _allAncestorsCount = allAncestorsCount
        _directParentCount = directParentCount
    End Sub

    Public Sub New(other As CountSummary)
        ArgumentGuard.c(other, StringTable.a(83813))
        ' All fields still hold zero at this point, so Add turns this instance into an exact copy
        ' of other. Later changes to either instance leave the other untouched.
        Me.Add(other)
    End Sub

    ''' <summary>
    ''' Resets only the direct-parent sum and count; the all-ancestors totals are kept.
    ''' </summary>
    Public Sub ClearParent()
        _directParentSum = 0
        _directParentCount = 0
    End Sub

    ''' <summary>
    ''' Resets only the direct-children sum and count; the all-descendants totals are kept.
    ''' </summary>
    Public Sub ClearChildren()
        _directChildrenSum = 0
        _directChildrenCount = 0
    End Sub

    Public Function Add(other As IAggregate) As IAggregate Implements IAggregate.Add
        ' DirectCast throws InvalidCastException when other is not a CountSummary, so summaries of
        ' another IAggregate type cannot be added here.
        Dim summary As CountSummary = DirectCast(other, CountSummary)
        ' Each counter is added pairwise. For example, sum 3 and count 1 plus sum 4 and count 2
        ' gives sum 7 and count 3.
        _allDescendantsSum = _allDescendantsSum + summary._allDescendantsSum
        _directChildrenSum = _directChildrenSum + summary._directChildrenSum
        _allAncestorsSum = _allAncestorsSum + summary._allAncestorsSum
        _directParentSum = _directParentSum + summary._directParentSum
        _allDescendantsCount = _allDescendantsCount + summary._allDescendantsCount
        _directChildrenCount = _directChildrenCount + summary._directChildrenCount
        _allAncestorsCount = _allAncestorsCount + summary._allAncestorsCount
        _directParentCount = _directParentCount + summary._directParentCount
        ' This instance is changed in place and returned; no new object is made. A caller that
        ' needs the old values must copy first with the CountSummary constructor.
        Return Me
    End Function

End Class

''' <summary>
''' A change summary that carries no information
''' </summary>
Friend Class EmptySummary
    Implements IChangeDelta

    Public Sub New()
    End Sub

    Public ReadOnly Property IsEmpty As Boolean Implements IChangeDelta.IsEmpty
        Get
            ' Always True, whatever has been combined into it.
            Return True
        End Get
    End Property

    Public Function Combine(other As IChangeDelta) As IChangeDelta Implements IChangeDelta.Combine
        ' Returns this instance and ignores other, so combining any delta into an EmptySummary
        ' yields that same EmptySummary.
        Return Me
    End Function

    Public Function Merge(other As EmptySummary) As EmptySummary
        ' Same as Combine, but typed to EmptySummary.
        Return Me
    End Function

End Class
