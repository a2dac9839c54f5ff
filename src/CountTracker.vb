' Keeps per-key and total counts on top of ObservableBase and holds change notifications back
' while suspended. Per-key changes come into OnCountChanged and total changes into OnCountChange.
' While suspended, each records only the value from before its first change: per key in
' _pendingCounts, and for the total in _sumBefore with _sumPending. When HandleSumChanged sees a
' resume, it rebuilds events from the current counts minus those saved values and raises them.
' Only then does it pass the suspend-state event on to the base class.
Partial Friend MustInherit Class CountTracker(Of TKey)
    Inherits ObservableBase
    Implements IKeyedObservable(Of TKey)

    ''' <summary>
    ''' Used both for the pending buffer and for building event args, so a key's buffered entry and
    ''' its notification agree on key equality.
    ''' </summary>
    Protected ReadOnly _keyComparer As IEqualityComparer(Of TKey)
    ''' <summary>
    ''' Maps each changed key to its count before its first change in the current suspension.
    ''' </summary>
    Private ReadOnly _pendingCounts As IDictionary(Of TKey, Integer)
    Private ReadOnly _keyHandlers As New List(Of ChangeHandler(Of TKey))()
    Private _sumBefore As Integer
    ''' <summary>
    ''' Set when a total change is held back; _sumBefore only has meaning while this is True.
    ''' </summary>
    Private _sumPending As Boolean = False
    Private _isSuspended As Boolean

    ''' <summary>
    ''' OnKeyHandlersChanged runs when the list goes from empty to one handler and when the last one
    ''' is removed. Nothing handlers are ignored, and handlers run over a copy of the list so they
    ''' may unsubscribe while being called.
    ''' </summary>
    Public Custom Event b As ChangeHandler(Of TKey) Implements IKeyedObservable(Of TKey).b
        AddHandler(ByVal value As ChangeHandler(Of TKey))
            If value IsNot Nothing Then
                _keyHandlers.Add(value)
                If _keyHandlers.Count = 1 Then
                    OnKeyHandlersChanged()
                End If
            End If
        End AddHandler
        RemoveHandler(ByVal value As ChangeHandler(Of TKey))
            If value IsNot Nothing Then
                If _keyHandlers.Remove(value) AndAlso _keyHandlers.Count <= 0 Then
                    OnKeyHandlersChanged()
                End If
            End If
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DictionaryEventArgs(Of TKey))
            For Each handler As ChangeHandler(Of TKey) In _keyHandlers.ToList()
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    Protected ReadOnly Property AnyCountChangeHandler As Boolean
        Get
            Return 0 < _keyHandlers.Count
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base flag with one set from suspend-state events in HandleSumChanged, so it
    ''' follows the last such event this object received.
    ''' </summary>
    Protected Shadows ReadOnly Property IsSuspended As Boolean
        Get
            Return _isSuspended
        End Get
    End Property

    Public Sub New(Optional ByVal comparer As IEqualityComparer(Of TKey) = Nothing)
        _keyComparer = comparer
        If _keyComparer Is Nothing Then
            _keyComparer = EqualityComparer(Of TKey).Default
        End If
        _pendingCounts = CollectionUtilities.CreateDictionaryWithComparer(Of TKey, Integer)(_keyComparer)
    End Sub

    ''' <summary>
    ''' Nothing is buffered or raised when no key handler is attached. While suspended, a key
    ''' already buffered keeps its older count, so a key that goes 3, then 4, then 6 stays stored as
    ''' 3.
    ''' </summary>
    Protected Overridable Sub OnCountChanged(ByVal e As IEnumerable(Of KeyValuePair(Of TKey, CountChangedEventArgs)))
        If AnyCountChangeHandler Then
            If IsSuspended Then
                For Each pair As KeyValuePair(Of TKey, CountChangedEventArgs) In e
                    If Not _pendingCounts.ContainsKey(pair.Key) Then
                        _pendingCounts.Add(pair.Key, pair.Value.CountBefore)
                    End If
                Next
            Else
                NotifyCountChanges(e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A change set that yields no entries after conversion raises nothing.
    ''' </summary>
    Protected Sub NotifyCountChanges(ByVal changes As IEnumerable(Of KeyValuePair(Of TKey, CountChangedEventArgs)))
        Dim args As DictionaryEventArgs(Of TKey) = DictionaryEventArgsFactory.Create(Of TKey)(changes, _keyComparer)
        If 0 < args._entries.Count Then
            OnKeyCountChanged(args)
        End If
    End Sub

    Protected Overridable Sub OnKeyCountChanged(ByVal e As DictionaryEventArgs(Of TKey))
        RaiseEvent b(Me, e)
    End Sub

    Protected Overrides Sub HandleSumChanged(ByVal sender As Object, ByVal e As SuspendStateEventArgs)
        _isSuspended = e._isSuspending
        If e._isResuming Then
            ' Each pass clears the buffer before raising, so entries added by handlers during a
            ' pass are taken up on the next pass. The loop ends once both the buffer and the total
            ' flag are empty.
            While 0 < _pendingCounts.Count OrElse _sumPending
                If AnyCountChangeHandler AndAlso 0 < _pendingCounts.Count Then
                    Dim changes As List(Of KeyValuePair(Of TKey, CountChangedEventArgs)) = _pendingCounts.Select(
                        Function(kvp As KeyValuePair(Of TKey, Integer))
                            Dim current As Integer = Me(kvp.Key)
                            ' The delta is the current indexed count minus the saved count: saved
                            ' 3 and current 6 give CountChangedEventArgs(6, 3).
                            Dim delta As Integer = current - kvp.Value
                            Return KeyValuePairFactory.Create(Of TKey, CountChangedEventArgs)(kvp.Key, New CountChangedEventArgs(current, delta))
                        End Function).ToList()
                    _pendingCounts.Clear()
                    OnCountChanged(changes)
                Else
                    ' Without key handlers the buffered entries are dropped, not raised.
                    _pendingCounts.Clear()
                End If

                If AnySumChangeHandler AndAlso _sumPending Then
                    ' The flag is cleared before raising. With _sumBefore 10 and Sum 7, the event
                    ' carries 7 and -3.
                    _sumPending = False
                    Dim currentSum As Integer = Sum
                    OnCountChange(New CountChangedEventArgs(currentSum, currentSum - _sumBefore))
                Else
                    _sumPending = False
                End If
            End While
        End If
        ' Runs after the flush, so listeners of the suspend-state event see counts that have
        ' already been notified.
        MyBase.HandleSumChanged(sender, e)
    End Sub

    ''' <summary>
    ''' While suspended, only the first held change records its CountBefore, keeping the baseline
    ''' for the whole suspension. When not suspended, the base class drops zero deltas.
    ''' </summary>
    Protected Overrides Sub OnCountChange(ByVal e As CountChangedEventArgs)
        If AnySumChangeHandler Then
            If IsSuspended Then
                If Not _sumPending Then
                    _sumPending = True
                    _sumBefore = e.CountBefore
                End If
            Else
                MyBase.OnCountChange(e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records the current Sum as the baseline ahead of a change. Passing force allows this outside
    ''' a suspension; the flag then waits for the next resume to be flushed.
    ''' </summary>
    Protected Sub CaptureSum(Optional ByVal force As Boolean = False)
        If AnySumChangeHandler Then
            If force OrElse IsSuspended Then
                If Not _sumPending Then
                    _sumPending = True
                    _sumBefore = Sum
                End If
            End If
        End If
    End Sub

    Protected Overridable Sub OnKeyHandlersChanged()
    End Sub
End Class
