' Keeps a single integer aggregate over an observable table up to date and reports its changes.
' AggregateViewBase attaches the subclass's ApplyChanges to the source's s event when initialized
' and detaches it on dispose. While the view is suspended, it folds all count events into one
' event that is raised on resume. SumView keeps the number of rows by adding or subtracting one
' per row change. DistinctSumView adds up, for each row, the count that a separate ChangeNotifier
' holds for that row's key, and also follows changes to those counts. Both subclasses compute
' their starting value in OnInitialized before calling the base, so the source is read before the
' change handler is attached.
#Region "AggregateViewBase(Of TPrimaryKey, TRow)"

Friend MustInherit Class AggregateViewBase(Of TPrimaryKey As Structure, TRow)
    Inherits ObservableBase

#Region "Fields"

    Protected ReadOnly _source As IObservableTable(Of TPrimaryKey, TRow)
    ''' <summary>
    ''' Holds the sum as it was before the first count change of a suspension. It stays Nothing
    ''' while no change is pending, so only the earliest CountBefore of each suspension is kept.
    ''' </summary>
    Private _sumBeforeSuspend As Integer? = Nothing

#End Region

#Region "Constructor/Init."

    Protected MustOverride Sub ApplyChanges(ByVal sender As Object, ByVal changes As ChangeSet2(Of TPrimaryKey, TRow))

    Public Sub New(ByVal source As IObservableTable(Of TPrimaryKey, TRow))
        MyBase.New()
        ArgumentGuard.c(source, StringTable.a(7647))
        _source = source
    End Sub

    Protected Overrides Sub OnInitialized()
        ' The handler is attached here and not in the constructor, so no change reaches
        ' ApplyChanges before the subclass has set its starting value.
        AddHandler _source.s, AddressOf ApplyChanges
        Track(_source)
    End Sub

#End Region

#Region "Dispose"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The IsDisposed check means the handler is removed only once, even if Dispose runs again.
        If Not IsDisposed AndAlso disposing Then RemoveHandler _source.s, AddressOf ApplyChanges
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Count changes"

    Protected Overrides Sub OnCountChange(ByVal e As CountChangedEventArgs)
        ' While suspended, the event is swallowed and only the starting value is noted. For
        ' example, a sum going from 5 to 7 and then to 6 stores 5 from the first event and ignores
        ' the second.
        If IsSuspended Then
            If Not _sumBeforeSuspend.HasValue Then _sumBeforeSuspend = e.CountBefore
        Else
            MyBase.OnCountChange(e)
        End If
    End Sub

    Protected Overrides Sub HandleSumChanged(ByVal sender As Object, ByVal e As SuspendStateEventArgs)
        ' On resume, a pending start value produces one combined change. Continuing the example,
        ' Sum is 6, so the args carry 6 and a delta of 6 - 5 = 1. Clearing the field afterwards
        ' readies it for the next suspension.
        If e._isResuming AndAlso _sumBeforeSuspend.HasValue Then
            Dim newSum As Integer = Sum
            OnCountChange(New CountChangedEventArgs(newSum, newSum - _sumBeforeSuspend.Value))
            _sumBeforeSuspend = Nothing
        End If
        MyBase.HandleSumChanged(sender, e)
    End Sub

#End Region

End Class

#End Region

#Region "SumView(Of TPrimaryKey, TRow)"

''' <summary>
''' Counts the rows of a source.
''' </summary>
Friend NotInheritable Class SumView(Of TPrimaryKey As Structure, TRow)
    Inherits AggregateViewBase(Of TPrimaryKey, TRow)

#Region "Fields"

    ''' <summary>
    ''' Holds the current row count. It starts at 0, so the first SetSum in OnInitialized reports
    ''' the full count as the difference.
    ''' </summary>
    Private _sum As Integer

#End Region

#Region "Constructor"

    Public Sub New(ByVal source As IObservableTable(Of TPrimaryKey, TRow), Optional ByVal initialize As Boolean = True)
        MyBase.New(source)
        _sum = 0
        If initialize Then Me.Initialize()
    End Sub

#End Region

#Region "Impact"

    Public Overrides ReadOnly Property Sum() As Integer
        Get
            EnsureNotDisposed()
            EnsureInitialized()
            Return _sum
        End Get
    End Property

    Protected Overrides Sub OnInitialized()
        ' Enumerates the whole source once to get the starting count, before the base attaches the
        ' change handler.
        SetSum(DirectCast(_source, IEnumerable(Of TRow)).Count())
        MyBase.OnInitialized()
    End Sub

    Private Sub SetSum(ByVal withValue As Integer)
        ' Equal values raise nothing, so a batch whose additions and removals cancel out stays
        ' silent.
        If withValue = _sum Then Exit Sub

        Dim difference As Integer = withValue - _sum
        _sum = withValue
        ' Event args are built only when some handler listens to sum changes.
        If AnySumChangeHandler Then OnCountChange(New CountChangedEventArgs(_sum, difference))
    End Sub

    Protected Overrides Sub ApplyChanges(ByVal sender As Object, ByVal changes As ChangeSet2(Of TPrimaryKey, TRow))
        Dim difference As Integer

        ' Nets the whole batch first: each change of type c adds one, each of type b subtracts
        ' one, and any other type leaves the count alone. For example, two c changes and one b
        ' change give +1 and a single event.
        For Each change As RowChange(Of TPrimaryKey, TRow) In changes.b.Values
            Select Case change.Type
                Case RowChangeType.b : difference -= 1
                Case RowChangeType.c : difference += 1
            End Select
        Next

        SetSum(_sum + difference)
    End Sub

#End Region

End Class

#End Region

#Region "DistinctSumView(Of TPrimaryKey, TRow, TKey)"

''' <summary>
''' Sums the counts of all keys found in the rows of a source.
''' </summary>
Friend NotInheritable Class DistinctSumView(Of TPrimaryKey As Structure, TRow, TKey)
    Inherits AggregateViewBase(Of TPrimaryKey, TRow)

#Region "Fields"

    ''' <summary>
    ''' Supplies the count for each key; once the view is initialized, its changes are followed
    ''' through HandleCountsChanged.
    ''' </summary>
    Private ReadOnly _counts As ChangeNotifier(Of TKey)
    Private ReadOnly _keySelector As Func(Of TRow, TKey)

    ''' <summary>
    ''' All keys that were found.
    ''' </summary>
    Private ReadOnly _keys As HashSet(Of TKey)
    ''' <summary>
    ''' Holds the sum of _counts over the key of every row, kept in step by ApplyChanges and
    ''' HandleCountsChanged.
    ''' </summary>
    Private _sum As Integer

#End Region

    Public Overrides ReadOnly Property Sum() As Integer
        Get
            EnsureNotDisposed()
            EnsureInitialized()
            Return _sum
        End Get
    End Property

#Region "Constructors"

    Public Sub New(ByVal source As IObservableTable(Of TPrimaryKey, TRow), ByVal counts As ChangeNotifier(Of TKey), ByVal keySelector As Func(Of TRow, TKey), Optional ByVal keyComparer As IEqualityComparer(Of TKey) = Nothing, Optional ByVal initialize As Boolean = True)
        MyBase.New(source)
        ArgumentGuard.c(counts, StringTable.a(296665))
        ArgumentGuard.c(keySelector, StringTable.a(128661))
        _counts = counts
        _keySelector = keySelector
        ' Without a comparer, the set falls back to the default equality comparer of TKey.
        If keyComparer Is Nothing Then
            _keys = New HashSet(Of TKey)()
        Else
            _keys = New HashSet(Of TKey)(keyComparer)
        End If

        If initialize Then Me.Initialize()
    End Sub

#End Region

#Region "Init/Dispose"

    Protected Overrides Sub OnInitialized()
        ' The notifier is initialized and subscribed before the rows are summed, so the reads of
        ' _counts below happen on an initialized notifier.
        _counts.Initialize()
        AddHandler _counts.b, AddressOf HandleCountsChanged
        Track(_counts)
        ' Each row is mapped through AddKey, which records its key and returns that key's count,
        ' and the results are added into one starting value. For example, rows with keys x, x and
        ' y, with counts x=2 and y=3, give 2+2+3 = 7.
        AddToSum(DirectCast(_source, IEnumerable(Of TRow)).AsEnumerable().Select(AddressOf AddKey).Sum())
        MyBase.OnInitialized()
    End Sub

    Protected Overrides Sub ApplyChanges(ByVal sender As Object, ByVal changes As ChangeSet2(Of TPrimaryKey, TRow))
        Dim difference As Integer

        For Each change As RowChange(Of TPrimaryKey, TRow) In changes.b.Values
            Dim oldKey As TKey

            Select Case change.Type
                ' For type c, the new key is added and its count added. For type b, the old key
                ' leaves the set and its count is subtracted. For type a, both happen with the old
                ' key first, so a row whose key stays the same ends with that key still in the
                ' set.
                Case RowChangeType.c
                    difference += AddKey(change.RowAfter)
                Case RowChangeType.b
                    oldKey = _keySelector.Invoke(change.RowBefore)
                    _keys.Remove(oldKey)
                    difference -= _counts(oldKey)
                Case RowChangeType.a
                    Dim oldKey2 As TKey = _keySelector.Invoke(change.RowBefore)
                    _keys.Remove(oldKey2)
                    difference -= _counts(oldKey2)
                    Dim newKey As TKey = _keySelector.Invoke(change.RowAfter)
                    _keys.Add(newKey)
                    difference += _counts(newKey)
            End Select
        Next

        ' AddToSum runs once per batch, so several changes in one set raise at most one event.
        AddToSum(difference)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not IsDisposed AndAlso disposing Then
            RemoveHandler _counts.b, AddressOf HandleCountsChanged
        End If

        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Implementation"

    ''' <summary>
    ''' Adds the key of the row and returns the count of that key.
    ''' </summary>
    Private Function AddKey(ByVal row As TRow) As Integer
        Dim key As TKey = _keySelector.Invoke(row)
        _keys.Add(key)
        Return _counts(key)
    End Function

    ''' <summary>
    ''' Adds the count changes of all known keys to the sum.
    ''' </summary>
    Private Sub HandleCountsChanged(ByVal sender As Object, ByVal e As DictionaryEventArgs(Of TKey))
        Dim difference As Integer

        For Each entry As KeyValuePair(Of TKey, CountChangedEventArgs) In e._entries
            ' Count changes for keys that no row has are ignored. For example, entries x +2 and z
            ' +5 with only x known add 2.
            If Not _keys.Contains(entry.Key) Then Continue For
            difference += entry.Value.Delta
        Next

        AddToSum(difference)
    End Sub

    ''' <summary>
    ''' Adds the given value to the sum and triggers the change.
    ''' </summary>
    ''' <param name="withValue">The difference to add.</param>
    Private Sub AddToSum(ByVal withValue As Integer)
        ' A zero difference raises nothing, which matches SetSum in SumView.
        If withValue = 0 Then Exit Sub

        _sum += withValue
        If AnySumChangeHandler Then OnCountChange(New CountChangedEventArgs(_sum, withValue))
    End Sub

#End Region

End Class

#End Region
