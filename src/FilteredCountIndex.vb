' T0 is the record index type
' T1 is the type used to represent records
' T2 is the node key type
Partial Friend NotInheritable Class FilteredCountIndex(Of T0 As Structure, T1, T2)
    Inherits GroupViewBase(Of T0, T1, T2)
    Implements ICountIndex(Of T2)

    ' data stored in each node
    Private ReadOnly _nodeData As ChangeNotifier(Of T2)

    ''' <summary>
    ''' When set, the Query getter reads its query from this table and the setter passes each new
    ''' query on to it.
    ''' </summary>
    Private ReadOnly _filterTable As FilterTable(Of T0, T1)

    ' evaluates the current query for a record
    Private _rowFilter As Func(Of T1, Boolean?)

    ''' <summary>
    ''' Number of rows per node key that pass _rowFilter. When Nothing, filtering is off: every row
    ''' keeps its node data as its count, RemoveRow2 drops the node at once, and NodeCount and Keys
    ''' show every node.
    ''' </summary>
    Private ReadOnly _dependentCounts As IDictionary(Of T2, Integer)

    ''' <summary>
    ''' Gives the second key that is passed with each row when the node is written to _nodeCounts.
    ''' </summary>
    Private ReadOnly _dependencyKeySelector As Func(Of T1, T2)
    Private ReadOnly _nodeCounts As IMapping(Of T2, Integer, Integer)
    ''' <summary>
    ''' Read by Count, NodeCount, Keys and Sum; its l event feeds OnTotalChanged, which is attached
    ''' only while count-change handlers exist.
    ''' </summary>
    Private ReadOnly _totals As IMapping(Of T2, Integer, Integer)
    ''' <summary>
    ''' Total changes held while suspended, one merged entry per node key, reported together and
    ''' cleared when suspension ends.
    ''' </summary>
    Private ReadOnly _pendingChanges As IDictionary(Of T2, MappingEntry(Of T2, Integer))

    ' cached node key collections
    Private _keys As ICollection(Of T2)
    Private _sums As IEnumerable(Of Integer)

    ''' <summary>
    ''' Query last assigned through the Query setter; Nothing means every row passes.
    ''' </summary>
    Private _query As Expression2
    ''' <summary>
    ''' Set from the suspend-state events in HandleSumChanged; OnTotalChanged reads it to choose
    ''' between deferring a change and raising it.
    ''' </summary>
    Private _isSuspended As Boolean

#Region "Constructor Methods"

    ''' <summary>
    ''' Delegates to the fuller constructor, passing Nothing as the second argument and 0 as the
    ''' last.
    ''' </summary>
    Public Sub New( _
            ByVal source As DataTable(Of T0, T1), _
            ByVal keySelector As Func(Of T1, T2), _
            ByVal dependencyKeySelector As Func(Of T1, T2), _
            Optional ByVal initialQuery As Expression2 = Nothing, _
            Optional ByVal queryOption As QueryOption(Of T2) = Nothing, _
            Optional ByVal comparer As IEqualityComparer(Of T2) = Nothing, _
            Optional ByVal activate As Boolean = True)

        Me.New(source, _
            Nothing, _
            keySelector, _
            dependencyKeySelector, _
            initialQuery, _
            queryOption, _
            comparer, _
            activate, _
            0)
    End Sub

#End Region

    ''' <summary>
    ''' Shadows the base flag so callers here see the state recorded by HandleSumChanged.
    ''' </summary>
    Protected Shadows ReadOnly Property IsSuspended As Boolean
        Get
            Return _isSuspended
        End Get
    End Property

    Private ReadOnly Property table As DataTable(Of T0, T1)
        Get
            ' DirectCast throws InvalidCastException when Source has another type.
            Return DirectCast(Source, DataTable(Of T0, T1))
        End Get
    End Property

    Private ReadOnly Property tableFilter As FilterTable(Of T0, T1)
        Get
            ' Throws InvalidCastException unless Source is a FilterTable; RecursiveQuery turns
            ' that into NotSupportedException.
            Return DirectCast(Source, FilterTable(Of T0, T1))
        End Get
    End Property

    ' performs further initialization when the instance is made active
    Protected Overrides Sub OnInitialized()
        _nodeData.Initialize()
        AddHandler _nodeData.b, AddressOf OnNodeDataChanged
        Track(_nodeData)
        MyBase.OnInitialized()
    End Sub

    ''' <summary>
    ''' With an unchanged key, the node is updated in place. With filtering on, an old row that
    ''' passed adds -1 to changes and a new row that passes adds +1; a failing new row writes the
    ''' node with 0. Example: the old row passes and the new one fails, so changes is {k: -1}, the
    ''' node is written with 0, and k's passing count drops by one. The changes are folded into
    ''' _dependentCounts only after the node is written.
    ''' </summary>
    Protected Overrides Sub ReplaceRow2(ByVal oldRow As T1, ByVal newRow As T1)
        Dim oldKey As T2 = KeySelector(oldRow)
        Dim newKey As T2 = KeySelector(newRow)

        If KeyEqualityComparer.Equals(oldKey, newKey) Then
            Dim count As Integer = _nodeData(newKey)
            Dim changes As New Dictionary(Of T2, Integer)(KeyEqualityComparer)

            If _dependentCounts IsNot Nothing Then
                If _rowFilter(oldRow).GetValueOrDefault() Then
                    DictionaryCounter.SubtractCount(changes, oldKey, 1)
                    If DictionaryCounter.CountBelow(_dependentCounts, oldKey, 1) Then
                        Throw New InvalidOperationException
                    End If
                End If

                If _rowFilter(newRow).GetValueOrDefault() Then
                    DictionaryCounter.AddCount(changes, newKey, 1)
                Else
                    count = 0
                End If
            End If

            _nodeCounts.pe(newKey, _dependencyKeySelector(newRow), count)
            DictionaryCounter.AddCounts(_dependentCounts, changes)

        Else
            ' the row moved to another node
            AddRow2(newRow)
            RemoveRow2(oldRow)

        End If
    End Sub

    ''' <summary>
    ''' With filtering on, a row that fails the filter still creates its node, but with count 0, and
    ''' leaves the passing count alone. Example: _nodeData(k) = 5 and the row passes, so the node is
    ''' written with 5 and k's passing count rises by one.
    ''' </summary>
    Protected Overrides Sub AddRow2(ByVal row As T1)
        Dim key As T2 = KeySelector(row)
        Dim dependencyKey As T2 = _dependencyKeySelector(row)

        Dim count As Integer = _nodeData(key)
        Dim changes As New Dictionary(Of T2, Integer)(KeyEqualityComparer)

        If _dependentCounts IsNot Nothing Then
            If _rowFilter(row).GetValueOrDefault() Then
                DictionaryCounter.AddCount(changes, key, 1)
            Else
                count = 0
            End If
        End If

        _nodeCounts.pe(key, dependencyKey, count)
        DictionaryCounter.AddCounts(_dependentCounts, changes)
    End Sub

    ''' <summary>
    ''' With filtering on, the node entry is dropped only when the passing count for its key is
    ''' exactly 0 after this row. Example: a passing row takes k from 2 to 1, so the node stays; the
    ''' next passing row takes it to 0, so the node is removed. A failing row leaves the count as it
    ''' is.
    ''' </summary>
    Protected Overrides Sub RemoveRow2(ByVal row As T1)
        Dim key As T2 = KeySelector(row)
        Dim counts As IDictionary(Of T2, Integer) = _dependentCounts

        ' With filtering off, the row counts as not included, so nothing is subtracted and the
        ' node is removed at once.
        Dim isIncluded As Boolean? = If(counts Is Nothing, False, _rowFilter(row))

        If isIncluded.GetValueOrDefault() Then
            DictionaryCounter.SubtractCount(_dependentCounts, key, 1)
            If DictionaryCounter.CountBelow(_dependentCounts, key, 0) Then
                Throw New InvalidOperationException
            End If
        End If

        If _dependentCounts Is Nothing OrElse DictionaryCounter.CountEquals(_dependentCounts, key, 0) Then
            _nodeCounts.Remove(key)
        End If

    End Sub

#Region "Activation Methods"

    ''' <summary>
    ''' All rounds run inside one Suspend scope. A change that throws ContextException is retried in
    ''' the next round, so a change that depends on a later one in the same set can still apply. A
    ''' round throws once the failures equal the number of changes it tried. Example: 3 changes
    ''' where the first fails; round 1 applies two, and round 2 retries one. If it fails again,
    ''' pending 1 reaches current 1 and the exception is rethrown.
    ''' </summary>
    Protected Overrides Sub HandleSourceRowsChanged( _
                            ByVal sender As Object, _
                            ByVal changeSet As ChangeSet2(Of T0, T1))

        ' changes that fail are retried until no further progress is made
        Dim pending As ICollection(Of RowChange(Of T0, T1))
        Dim current As ICollection(Of RowChange(Of T0, T1))

        Using Suspend()
            pending = changeSet.b.Values
            While 0 < pending.Count
                current = pending
                pending = New List(Of RowChange(Of T0, T1))
                For Each change As RowChange(Of T0, T1) In current
                    Try
                        ApplyChange(change)
                    Catch ex As ContextException
                        pending.Add(change)
                        If current.Count <= pending.Count Then Throw
                    End Try
                Next
            End While
        End Using

    End Sub

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Both handlers are detached; RemoveHandler on a delegate that was never attached does
        ' nothing.
        If Not IsDisposed AndAlso disposing Then
            RemoveHandler Me._nodeData.b, AddressOf OnNodeDataChanged
            RemoveHandler Me._totals.l, AddressOf OnTotalChanged
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Count Properties"

    ''' <summary>
    ''' Unknown keys give 0; unlike NodeCount, the filter is not consulted.
    ''' </summary>
    Default Public Overrides ReadOnly Property Count(ByVal key As T2) As Integer
        Get
            EnsureNotDisposed()
            EnsureInitialized()
            If Me._totals.ContainsKey(key) Then
                Return _totals(key)
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw node data, but only while the key has at least one passing row (or filtering
    ''' is off) and _totals knows the key; otherwise 0.
    ''' </summary>
    Public ReadOnly Property NodeCount(ByVal key As T2) As Integer _
        Implements ICountIndex(Of T2).NodeCount
        Get
            EnsureNotDisposed()
            EnsureInitialized()
            If (_dependentCounts Is Nothing OrElse DictionaryCounter.CountAbove(_dependentCounts, key, 0)) AndAlso Me._totals.ContainsKey(key) Then
                Return _nodeData(key)
            End If
            Return 0
        End Get
    End Property

    ' note that this collection is live and follows the underlying mapping
    Public Overrides ReadOnly Property Keys As ICollection(Of T2)
        Get
            EnsureNotDisposed()
            EnsureInitialized()

            ' Built once and cached. The lambda captures the passing-count dictionary itself, so a
            ' key whose count falls to 0 drops out without a rebuild.
            If _keys Is Nothing Then
                _keys = Me._totals.Keys

                If _dependentCounts IsNot Nothing Then
                    Dim counts As IDictionary(Of T2, Integer) = _dependentCounts
                    _keys = CollectionFilter.Matching(_keys, Function(key) DictionaryCounter.CountAbove(counts, key, 0))
                End If
            End If

            Return _keys
        End Get
    End Property

    Public Overrides ReadOnly Property Sum As Integer
        Get
            EnsureNotDisposed()
            EnsureInitialized()
            ' Only root keys are added up. Select is deferred, so each call reads the current
            ' totals instead of values from the first call.
            If _sums Is Nothing Then _sums = Me._totals.RootKeys.Select(Function(key) _totals(key))
            Return _sums.Sum()
        End Get
    End Property

#End Region

    ' relationship query of the table
    Public Property Query As Expression2
        Get
            If _filterTable IsNot Nothing Then
                Return _filterTable.Query
            End If
            Return _query
        End Get
        Set(ByVal value As Expression2)
            If value IsNot Nothing AndAlso value.IsLambda Then Throw New ArgumentException(StringTable.a(297258))

            ' A Nothing query makes every row pass.
            If value Is Nothing Then
                _rowFilter = Function() True
            Else
                _rowFilter = table.QueryFactory.td(value)
            End If

            If _filterTable IsNot Nothing Then _filterTable.Query = value

            Dim oldQuery As Expression2 = _query
            Dim newQuery As Expression2 = value

            _query = value

            ' Nothing is replaced by the True query, so both calls below always get two
            ' expressions.
            If oldQuery Is Nothing Then oldQuery = table.QueryFactory.True
            If newQuery Is Nothing Then newQuery = table.QueryFactory.True

            Dim removedQuery As Expression2 = ExpressionBuilder.bh(oldQuery, newQuery)
            Dim addedQuery As Expression2 = ExpressionBuilder.bh(newQuery, oldQuery)

            ' Rows leaving the query lose one passing count and their node is given 0. Rows
            ' entering gain one and get their node data back. Example: a node-k row matched the
            ' old query but not the new one, so k's count falls by one and k is written with 0.
            Using Suspend()
                ' rows that no longer match the query
                For Each row As T1 In table.QueryRows(removedQuery)
                    Dim key As T2 = KeySelector(row)
                    If _dependentCounts IsNot Nothing Then DictionaryCounter.SubtractCount(_dependentCounts, key, 1)
                    _nodeCounts.pg(key, 0)
                Next

                ' rows that match the query now
                For Each row As T1 In table.QueryRows(addedQuery)
                    Dim key As T2 = KeySelector(row)
                    If _dependentCounts IsNot Nothing Then DictionaryCounter.AddCount(_dependentCounts, key, 1)
                    _nodeCounts.pg(key, _nodeData(key))
                Next
            End Using
        End Set
    End Property

#Region "Recursive Properties"

    ''' <summary>
    ''' Works only when Source is a FilterTable; otherwise both accessors throw
    ''' NotSupportedException.
    ''' </summary>
    Public Property RecursiveQuery As Expression2
        Get
            Try
                Return tableFilter.Query
            Catch ex As InvalidCastException
                Throw New NotSupportedException(StringTable.a(297290))
            End Try
        End Get
        Set(ByVal value As Expression2)
            Try
                tableFilter.Query = value
            Catch ex As InvalidCastException
                Throw New NotSupportedException(StringTable.a(297290))
            End Try
        End Set
    End Property

    Public ReadOnly Property IsRecursiveQuerySupported As Boolean
        Get
            Return TypeOf table Is FilterTable(Of T0, T1)
        End Get
    End Property

#End Region

#Region "Override Methods"

    Protected Overrides Sub OnKeyHandlersChanged()
        MyBase.OnKeyHandlersChanged()

        ' listen to total changes only while someone listens to count changes
        If AnyCountChangeHandler Then
            AddHandler Me._totals.l, AddressOf OnTotalChanged

        Else
            RemoveHandler Me._totals.l, AddressOf OnTotalChanged

        End If
    End Sub

    Protected Overrides Sub HandleSumChanged(ByVal sender As Object, ByVal e As SuspendStateEventArgs)
        ' The flag is stored before anything else, so OnTotalChanged sees the new state during the
        ' rest of this call.
        Me._isSuspended = e._isSuspending

        If e._isSuspending Then
            CaptureSum(True)
        Else
            ' report the changes deferred while suspended
            NotifyCountChanges(_pendingChanges.Values.Select(Function(change) KeyValuePairFactory.Create(change.a, New CountChangedEventArgs(change.e, change.e - change.d))))
            _pendingChanges.Clear()
        End If

        MyBase.HandleSumChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Nodes with no passing rows are skipped so they stay at 0, and keys missing from _nodeCounts
    ''' are skipped so node-data changes never create nodes.
    ''' </summary>
    Private Sub UpdateNodeCount(ByVal key As T2, ByVal count As Integer)
        If _dependentCounts IsNot Nothing AndAlso Not DictionaryCounter.CountAbove(_dependentCounts, key, 0) Then Return
        If Not Me._nodeCounts.ContainsKey(key) Then Return

        _nodeCounts.pg(key, count)
    End Sub

#End Region

#Region "Private Event Handling Methods"

    Private Sub OnNodeDataChanged(ByVal sender As Object, ByVal e As DictionaryEventArgs(Of T2))
        ' Every entry applies its CountAfter inside one Suspend scope, so total changes raised by
        ' the batch are deferred and merged.
        Using Suspend()
            For Each change As KeyValuePair(Of T2, CountChangedEventArgs) In e._entries
                UpdateNodeCount(change.Key, change.Value.CountAfter)
            Next
        End Using
    End Sub

    ' total change handler
    Private Sub OnTotalChanged(ByVal sender As Object, ByVal change As MappingEntry(Of T2, Integer))
        Dim mergedState As ChangeState = Nothing

        If AnyCountChangeHandler Then
            If IsSuspended Then
                ' defer reporting changes until resume, merging changes of the same node
                Dim existing As MappingEntry(Of T2, Integer) = Nothing
                Dim cancelsOut As Boolean = False

                If Me._pendingChanges.TryGetValue(change.a, existing) Then
                    ' A second change for a key already pending is merged into the pending entry.
                    ' If NodeChangeMerger returns False, the two are treated as cancelling, and
                    ' the key is dropped.
                    If NodeChangeMerger.a(existing.f, change.f, mergedState) Then
                        change = New MappingEntry(Of T2, Integer)(change.a, existing.b, change.c, existing.d, change.e, mergedState)

                    Else
                        cancelsOut = True
                    End If
                End If

                If cancelsOut Then
                    Me._pendingChanges.Remove(change.a)
                Else
                    Me._pendingChanges(change.a) = change
                End If
            Else
                ' When not suspended, the change is raised at once as a one-entry batch.
                OnCountChanged( _
                    { _
                        KeyValuePairFactory.Create(change.a, _
                            New CountChangedEventArgs(change.e, change.e - change.d)) _
                    })
            End If
        End If
    End Sub

#End Region

End Class

''' <summary>
''' Pairs a query expression with a value; both fields are set only by the constructor.
''' </summary>
Friend Class QueryOption(Of TValue)
    Public ReadOnly Query As Expression2
    Public ReadOnly Value As TValue

    Public Sub New(ByVal queryExpression As Expression2, ByVal optionValue As TValue)
        Query = queryExpression
        Value = optionValue
    End Sub
End Class
