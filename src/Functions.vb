#Region "GroupCountView(Of TPrimaryKey, TRow, TKey)"

''' <summary>
''' Counts the rows of a source for each key.
''' </summary>
Friend Class GroupCountView(Of TPrimaryKey As Structure, TRow, TKey)
    Inherits GroupViewBase(Of TPrimaryKey, TRow, TKey)

#Region "Fields"

    ''' <summary>
    ''' Holds the count for each key. A key is removed when its count drops to zero, so Keys lists
    ''' only keys with at least one row.
    ''' </summary>
    Private ReadOnly _counts As IDictionary(Of TKey, Integer)
    ''' <summary>
    ''' Holds the total of all per-key counts, which is the number of rows counted.
    ''' </summary>
    Private _sum As Integer

#End Region

#Region "Properties"

    Default Public Overrides ReadOnly Property Count(ByVal key As TKey) As Integer
        Get
            EnsureNotDisposed()
            EnsureInitialized()
            Dim result As Integer = 0
            ' A missing key leaves result at 0, so unknown keys read as zero instead of throwing.
            _counts.TryGetValue(key, result)
            Return result
        End Get
    End Property

    Public Overrides ReadOnly Property Keys() As ICollection(Of TKey)
        Get
            EnsureNotDisposed()
            EnsureInitialized()
            Return _counts.Keys
        End Get
    End Property

    Public Overrides ReadOnly Property Sum() As Integer
        Get
            EnsureNotDisposed()
            EnsureInitialized()
            Return _sum
        End Get
    End Property

#End Region

#Region "Constructor"

    Public Sub New(ByVal source As IObservableTable(Of TPrimaryKey, TRow), ByVal keySelector As Func(Of TRow, TKey), Optional ByVal keyComparer As IEqualityComparer(Of TKey) = Nothing, Optional ByVal initialize As Boolean = True)
        MyBase.New(source, keySelector, keyComparer)
        ' Uses the comparer kept by the base class, so the dictionary matches keys the same way
        ' the caller asked.
        If KeyEqualityComparer IsNot Nothing Then
            _counts = CollectionUtilities.CreateDictionaryWithComparer(Of TKey, Integer)(KeyEqualityComparer)
        Else
            _counts = CollectionUtilities.CreateDictionary(Of TKey, Integer)(0, Nothing)
        End If
        If initialize Then Me.Initialize()
    End Sub

#End Region

#Region "Impact"

    Protected Overrides Sub AddRow2(ByVal row As TRow)
        ' Each row adds one to the count of its selected key. On removal the key is recomputed
        ' from the removed row, so the old row must yield the same key it was added under.
        AdjustCount(_keySelector.Invoke(row), 1)
    End Sub

    Protected Overrides Sub RemoveRow2(ByVal row As TRow)
        AdjustCount(_keySelector.Invoke(row), -1)
    End Sub

    Protected Sub AdjustCount(ByVal key As TKey, ByVal delta As Integer)
        If delta = 0 Then Return

        _sum += delta
        Dim keyCount As Integer = 0
        _counts.TryGetValue(key, keyCount)
        keyCount += delta
        ' A negative count means a row was removed that had not been added under that key, and
        ' this throws, as does a negative total below.
        If keyCount < 0 Then
            Throw New InvalidOperationException(StringTable.a(296523))
        End If
        If _sum < 0 Then
            Throw New InvalidOperationException(StringTable.a(296593))
        End If
        ' For example, key x at 2 with delta -1 is stored as 1. A further -1 gives 0 and removes
        ' x, while +1 on an absent key stores 1.
        If keyCount = 0 Then
            _counts.Remove(key)
        Else
            _counts(key) = keyCount
        End If
        ' The per-key event is raised before the sum event, each only when a handler exists, and
        ' each carries the new value and the delta.
        If AnyCountChangeHandler Then
            OnCountChanged(New KeyValuePair(Of TKey, CountChangedEventArgs)() {KeyValuePairFactory.Create(Of TKey, CountChangedEventArgs)(key, New CountChangedEventArgs(keyCount, delta))})
        End If
        If AnySumChangeHandler Then OnCountChange(New CountChangedEventArgs(_sum, delta))
    End Sub

#End Region

End Class

#End Region

#Region "GroupViewBase(Of TPrimaryKey, TRow, TKey)"

Friend MustInherit Class GroupViewBase(Of TPrimaryKey As Structure, TRow, TKey)
    Inherits CountTracker(Of TKey)

#Region "Fields"

    Protected ReadOnly _source As IObservableTable(Of TPrimaryKey, TRow)
    Protected ReadOnly _keySelector As Func(Of TRow, TKey)

#End Region

    Protected MustOverride Sub RemoveRow2(ByVal row As TRow)
    Protected MustOverride Sub AddRow2(ByVal row As TRow)

#Region "Constructor/Init."

    Public Sub New(ByVal source As IObservableTable(Of TPrimaryKey, TRow), ByVal keySelector As Func(Of TRow, TKey), Optional ByVal keyComparer As IEqualityComparer(Of TKey) = Nothing)
        MyBase.New(keyComparer)
        ArgumentGuard.c(source, StringTable.a(7647))
        ArgumentGuard.c(keySelector, StringTable.a(128661))
        _source = source
        _keySelector = keySelector
    End Sub

    Protected Overrides Sub OnInitialized()
        ' Subscribes before loading the existing rows; both the initial load and later change
        ' batches run inside a Suspend scope.
        AddHandler _source.s, AddressOf HandleSourceRowsChanged
        Track(_source)
        ' The existing rows are fed through AddRow2 one at a time. The Suspend scope is disposed
        ' when the loop ends, even if it throws.
        Using Suspend()
            For Each row As TRow In _source
                AddRow2(row)
            Next
        End Using
    End Sub

#End Region

#Region "Changes"

    ''' <summary>
    ''' By default a replacement is a removal of the old row followed by an addition of the new one.
    ''' Subclasses may override this to handle it in one step.
    ''' </summary>
    Protected Overridable Sub ReplaceRow2(ByVal oldRow As TRow, ByVal newRow As TRow)
        RemoveRow2(oldRow)
        AddRow2(newRow)
    End Sub

    Protected Overridable Sub HandleSourceRowsChanged(ByVal sender As Object, ByVal changes As ChangeSet2(Of TPrimaryKey, TRow))
        Using Suspend()
            ' Every change of the batch goes through ApplyChange inside one Suspend scope.
            CollectionHelper.e(Of RowChange(Of TPrimaryKey, TRow))(changes.b.Values, AddressOf ApplyChange)
        End Using
    End Sub

    Protected Sub ApplyChange(ByVal change As RowChange(Of TPrimaryKey, TRow))
        ' Type b removes RowBefore, type c adds RowAfter, and type a replaces RowBefore with
        ' RowAfter; any other type is ignored.
        Select Case change.Type
            Case RowChangeType.b
                RemoveRow2(change.RowBefore)
            Case RowChangeType.c
                AddRow2(change.RowAfter)
            Case RowChangeType.a
                ReplaceRow2(change.RowBefore, change.RowAfter)
        End Select
    End Sub

#End Region

#Region "Dispose"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The handler is removed only on the first disposing call.
        If Not IsDisposed AndAlso disposing Then
            RemoveHandler _source.s, AddressOf HandleSourceRowsChanged
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class

#End Region
