' Counts rows per node key, weighting each row by the count that a change notifier holds for its source key.
Friend Class WeightedGroupCountView(Of TIndex As Structure, TRow, T2)
    Inherits GroupCountView(Of TIndex, TRow, T2)

    ' data stored in each node
    Private ReadOnly _nodeData As ChangeNotifier(Of T2)
    Private ReadOnly _sourceKeySelector As Func(Of TRow, T2)

    Private ReadOnly _referenceCounts As IDictionary(Of T2, Integer)
    Private ReadOnly _nodeKeys As IDictionary(Of T2, T2)

    ' node data changes received while suspended, by source key
    Private ReadOnly _suspendedChanges As Dictionary(Of T2, CountChangedEventArgs)

    ' rows added while suspended: maps the source key to the node key
    ' the relationship is recorded when suspension ends
    Private ReadOnly _pendingMoves As Dictionary(Of T2, T2)

    ' number of rows added while suspended, by source key
    Private ReadOnly _pendingAddCounts As Dictionary(Of T2, Integer)

    ' number of rows removed while suspended, by source key
    Private ReadOnly _pendingReleaseCounts As Dictionary(Of T2, Integer)

    Public Sub New( _
            ByVal source As IObservableTable(Of TIndex, TRow), _
            ByVal keySelector As Func(Of TRow, T2), _
            ByVal nodeData As ChangeNotifier(Of T2), _
            Optional ByVal sourceKeySelector As Func(Of TRow, T2) = Nothing, _
            Optional ByVal comparer As IEqualityComparer(Of T2) = Nothing, _
            Optional ByVal activate As Boolean = True)

        ' Passes False so the base does not activate yet; activation happens at the end of this
        ' constructor, after _nodeData and the maps that OnInitialized and the row handlers use
        ' are assigned.
        MyBase.New(source, keySelector, comparer, False)

        ArgumentGuard.c(nodeData, StringTable.a(296665))
        _nodeData = nodeData

        ' Without a separate selector, each row is weighted by the node data of its own node key.
        If sourceKeySelector Is Nothing Then
            _sourceKeySelector = keySelector
        Else
            _sourceKeySelector = sourceKeySelector
        End If

        If KeyEqualityComparer Is Nothing Then
            _referenceCounts = CollectionUtilities.CreateDictionary(Of T2, Integer)(0, Nothing)
            _nodeKeys = CollectionUtilities.CreateDictionary(Of T2, T2)(0, Nothing)

            _suspendedChanges = New Dictionary(Of T2, CountChangedEventArgs)
            _pendingMoves = New Dictionary(Of T2, T2)
            _pendingAddCounts = New Dictionary(Of T2, Integer)
            _pendingReleaseCounts = New Dictionary(Of T2, Integer)
        Else
            ' All the maps share one comparer, so a source key matches the same entry in each of
            ' them.
            _referenceCounts = CollectionUtilities.CreateDictionaryWithComparer(Of T2, Integer)(KeyEqualityComparer)
            _nodeKeys = CollectionUtilities.CreateDictionaryWithComparer(Of T2, T2)(KeyEqualityComparer)

            _suspendedChanges = New Dictionary(Of T2, CountChangedEventArgs)(KeyEqualityComparer)
            _pendingMoves = New Dictionary(Of T2, T2)(KeyEqualityComparer)
            _pendingAddCounts = New Dictionary(Of T2, Integer)(KeyEqualityComparer)
            _pendingReleaseCounts = New Dictionary(Of T2, Integer)(KeyEqualityComparer)
        End If

        If activate Then Me.Initialize()
    End Sub

    ' performs further initialization when the instance is made active
    Protected Overrides Sub OnInitialized()
        ' Node data is initialized and subscribed before the base initializes, so weights read or
        ' changes raised during base initialization find it ready.
        _nodeData.Initialize()
        Track(_nodeData)
        AddHandler _nodeData.b, AddressOf OnNodeDataChanged
        MyBase.OnInitialized()
    End Sub

    Protected Overrides Sub AddRow2(ByVal row As TRow)
        Dim sourceKey As T2 = _sourceKeySelector(row)
        Dim nodeKey As T2 = KeySelector(row)

        If IsSuspended Then
            ' Rows with the same source key added while suspended share this entry; their number
            ' is kept so resuming adds one reference per row.
            _pendingMoves(sourceKey) = nodeKey
            Dim addCount As Integer
            _pendingAddCounts.TryGetValue(sourceKey, addCount)
            _pendingAddCounts(sourceKey) = addCount + 1

        Else
            Me.AddReference(nodeKey, sourceKey)

        End If

    End Sub

    Protected Overrides Sub RemoveRow2(ByVal row As TRow)
        Dim nodeKey As T2 = KeySelector(row)
        Dim sourceKey As T2 = _sourceKeySelector(row)

        If IsSuspended Then
            ' Nothing means the weight is read when suspension ends; an entry that already holds a
            ' node data change is kept.
            Dim addCount As Integer
            If _pendingAddCounts.TryGetValue(sourceKey, addCount) AndAlso KeyEqualityComparer.Equals(_pendingMoves(sourceKey), nodeKey) Then
                ' A row added to the same node while suspended is taken back instead of released.
                If addCount > 1 Then
                    _pendingAddCounts(sourceKey) = addCount - 1
                Else
                    _pendingAddCounts.Remove(sourceKey)
                    _pendingMoves.Remove(sourceKey)
                End If
            Else
                If Not _suspendedChanges.ContainsKey(sourceKey) Then _suspendedChanges.Add(sourceKey, Nothing)
                Dim releaseCount As Integer
                _pendingReleaseCounts.TryGetValue(sourceKey, releaseCount)
                _pendingReleaseCounts(sourceKey) = releaseCount + 1
            End If

        Else
            Me.ReleaseReference(sourceKey, Me.GetWeight(sourceKey))

        End If

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not IsDisposed AndAlso disposing Then
            RemoveHandler _nodeData.b, AddressOf Me.OnNodeDataChanged
        End If

        MyBase.Dispose(disposing)
    End Sub

    Protected Overrides Sub HandleSumChanged(ByVal sender As Object, ByVal e As SuspendStateEventArgs)
        ' apply the changes recorded while suspended
        If e._isResuming Then
            ' Snapshots are taken and the maps cleared first, so the replay below enumerates fixed
            ' lists.
            Dim suspendedChanges As List(Of KeyValuePair(Of T2, CountChangedEventArgs)) = CollectionHelper.q(_suspendedChanges)
            _suspendedChanges.Clear()

            Dim pendingMoves As List(Of KeyValuePair(Of T2, T2)) = CollectionHelper.q(_pendingMoves)
            _pendingMoves.Clear()

            Dim addCounts As New Dictionary(Of T2, Integer)(_pendingAddCounts, _pendingAddCounts.Comparer)
            _pendingAddCounts.Clear()

            Dim releaseCounts As New Dictionary(Of T2, Integer)(_pendingReleaseCounts, _pendingReleaseCounts.Comparer)
            _pendingReleaseCounts.Clear()

            ' Releases run before adds, so a source key removed and re-added under another node
            ' while suspended has dropped its old reference before AddReference checks it.
            For Each change As KeyValuePair(Of T2, CountChangedEventArgs) In suspendedChanges
                ' While a key waits here, node data changes are stored instead of applied, so its
                ' node still holds the old weight, which CountBefore gives back. Example: weight 3
                ' counted, row removed, data then goes from 3 to 5: 3 is subtracted.
                Dim weight As Integer = If(change.Value Is Nothing, Me.GetWeight(change.Key), change.Value.CountBefore)
                Dim releaseCount As Integer
                releaseCounts.TryGetValue(change.Key, releaseCount)
                For releaseIndex As Integer = 1 To releaseCount
                    Me.ReleaseReference(change.Key, weight)
                Next
            Next

            For Each move As KeyValuePair(Of T2, T2) In pendingMoves
                Dim addCount As Integer = addCounts(move.Key)
                For addIndex As Integer = 1 To addCount
                    Me.AddReference(move.Value, move.Key)
                Next
            Next
        End If

        MyBase.HandleSumChanged(sender, e)
    End Sub

    ' removes one reference of a source key and subtracts its weight from its node
    Private Sub ReleaseReference(ByVal sourceKey As T2, ByVal weight As Integer)
        ArgumentGuard.d(weight, StringTable.a(296650))

        ' Read before the mapping can be removed below, since the count adjustment still needs
        ' this node.
        Dim nodeKey As T2 = _nodeKeys(sourceKey)
        DictionaryCounter.SubtractCount(_referenceCounts, sourceKey, 1)

        If Not DictionaryCounter.CountAbove(_referenceCounts, sourceKey, 0) Then
            _nodeKeys.Remove(sourceKey)
        End If

        If DictionaryCounter.CountBelow(_referenceCounts, sourceKey, 0) Then
            Throw New InvalidOperationException(StringTable.a(296652))
        Else
            AdjustCount(nodeKey, -weight)
        End If
    End Sub

    ' adds one reference of a source key to a node and adds its weight to the node
    Private Sub AddReference(ByVal nodeKey As T2, ByVal sourceKey As T2)
        If DictionaryCounter.CountAbove(_referenceCounts, sourceKey, 0) Then
            Dim existingNodeKey As T2

            ' a source key already referenced must belong to the same node
            If Not _nodeKeys.TryGetValue(sourceKey, existingNodeKey) OrElse Not KeyEqualityComparer.Equals(nodeKey, existingNodeKey) Then
                Throw New InvalidOperationException(StringTable.a(296682))
            End If
        End If

        DictionaryCounter.AddCount(_referenceCounts, sourceKey, 1)

        ' remember the node of the source key
        _nodeKeys(sourceKey) = nodeKey

        AdjustCount(nodeKey, Me.GetWeight(sourceKey))
    End Sub

    Private Function GetRowWeight(ByVal row As TRow) As Integer
        Return Me.GetWeight(_sourceKeySelector(row))
    End Function

    Private Function GetWeight(ByVal sourceKey As T2) As Integer
        If _nodeData Is Nothing Then Return 1
        Return _nodeData(sourceKey)
    End Function

    Private Sub OnNodeDataChanged(ByVal sender As Object, ByVal e As DictionaryEventArgs(Of T2))
        Using Suspend()
            For Each change As KeyValuePair(Of T2, CountChangedEventArgs) In e._entries
                If DictionaryCounter.CountAbove(_referenceCounts, change.Key, 0) Then
                    ' A key removed while suspended keeps the change for the replay on resume
                    ' rather than shifting its node now.
                    If _suspendedChanges.ContainsKey(change.Key) Then
                        _suspendedChanges(change.Key) = change.Value
                    Else
                        AdjustCount(_nodeKeys(change.Key), change.Value.Delta)
                    End If
                End If
            Next
        End Using
    End Sub

End Class
