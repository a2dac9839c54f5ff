' Keeps a dictionary of the decorated table's rows keyed by primary key. The dictionary is filled
' lazily on the first read through Data and answers key lookups, unfiltered counts and unfiltered
' queries. Returned rows pass through RowManipulator.de with CopyOptions.b. Child RowsChanged
' notifications and rows passed to AddRangeCore patch the dictionary before anything is forwarded.
' Invalidate empties it so the next Data access reloads everything.
Partial Friend Class CachedRowTable(Of I As Structure, J)
    Inherits TableBase(Of I, J)

    Protected ReadOnly EventsEnabled As Boolean
    Protected _isPopulated As Boolean
    Protected _queryTarget As IQueryTarget(Of I, J)
    ''' <summary>
    ''' Filled by LoadAll and kept in step by OnChildRowsChanged and OnDecoratedRowModified; its
    ''' contents count only while _isPopulated is True.
    ''' </summary>
    Protected RowStore As IDictionary(Of I, J)

    Default Public Overrides ReadOnly Property [Get](ByVal pk As I) As J
        Get
            EnsureInitialized()
            Return _decorated.RowManipulator.de(Data(pk), CopyOptions.b)
        End Get
    End Property

    Default Public Overrides ReadOnly Property [Get](ByVal pks As IEnumerable(Of I)) As IEnumerable(Of J)
        Get
            EnsureInitialized()
            ' Rows come back in the order of pks, and a key given twice yields its row twice.
            Return CollectionHelper.AsReadOnlyView(pks.Select(Function(pk) _decorated.RowManipulator.de(Data(pk), CopyOptions.b)))
        End Get
    End Property

    Public Overrides Function QueryRows(ByVal query As Expression2) As IConditionResult(Of J)
        EnsureInitialized()
        If query Is Nothing Then
            ' With no query every cached row is returned, sorted by Comparer; with a query,
            ' SelectKeys picks the keys and the key indexer maps them back to rows.
            Return LogicalOperators.m(CollectionHelper.Ordered(Data.Values.Select(Function(row) _decorated.RowManipulator.de(row, CopyOptions.b)), True, True, Comparer))
        End If
        Return LogicalOperators.m(CollectionHelper.Ordered(Me(SelectKeys(query)), True, True, Comparer))
    End Function

    Protected ReadOnly Property Data As IDictionary(Of I, J)
        Get
            ' The first access after construction or Invalidate fills RowStore from the decorated
            ' table.
            If Not _isPopulated Then
                LoadAll()
            End If
            Return RowStore
        End Get
    End Property

    Public Sub Invalidate()
        ' Clearing before resetting the flag means rows dropped from the source meanwhile cannot
        ' survive the reload.
        RowStore.Clear()
        _isPopulated = False
    End Sub

    Public Overrides Function CountRows(Optional ByVal query As Expression2 = Nothing) As Integer
        EnsureInitialized()
        If query Is Nothing Then
            Return Data.Count
        End If
        ' Filtered counts go through SelectKeys, which evaluates the query against _queryTarget,
        ' not the cached dictionary.
        Return Enumerable.Count(SelectKeys(query))
    End Function

    Public Overrides Function SelectKeys(Optional ByVal query As Expression2 = Nothing) As IConditionResult(Of I)
        EnsureInitialized()
        If query Is Nothing Then
            Return LogicalOperators.m(CollectionHelper.Ordered(Data.Keys, True, True, Nothing))
        End If
        ' The query must be an ExecutableExpression, or DirectCast throws InvalidCastException; it
        ' runs against _queryTarget with RowManipulator.
        Return LogicalOperators.m(TriStateLogic.a(DirectCast(query, ExecutableExpression).qs(Of I, J)(_queryTarget, RowManipulator, True)))
    End Function

    Public Overrides Function ContainsKey(ByVal pk As I) As Boolean
        EnsureInitialized()
        Return Data.ContainsKey(pk)
    End Function

    Protected Overrides Sub AddRangeCore(ByVal rows As IEnumerable(Of J))
        ' Without events the rows go straight to the decorated table and the cache is not patched
        ' here.
        If EventsEnabled Then
            EnsureInitialized()
            Dim changes As ChangeSet2(Of I, J) = Nothing
            ' The change set is built only when some RowsChanged handler exists, and before the
            ' rows reach the decorated table.
            If AnyRowsChangedHandler AndAlso EventsEnabled Then
                changes = ReadOnlyTableFactory.m(Me, rows)
            End If
            ' Each incoming row is applied to the cache, if it is loaded, before the decorated add
            ' runs.
            CollectionHelper.e(rows, AddressOf OnDecoratedRowModified)
            Dim resubscribe As Boolean = False
            ' OnChildRowsChanged is detached during the decorated add so the same rows are not
            ' applied and raised a second time. Finally reattaches it even if AddRange throws.
            If AnyRowsChangedHandler AndAlso EventsEnabled Then
                resubscribe = True
                UnsubscribeRowsChanged(AddressOf OnChildRowsChanged)
            End If
            Try
                _decorated.AddRange(rows)
            Finally
                If resubscribe Then
                    SubscribeRowsChanged(AddressOf OnChildRowsChanged)
                End If
            End Try
            ' One aggregated notification covers the whole batch.
            If changes IsNot Nothing Then
                NotifyRowsChanged(changes)
            End If
        Else
            _decorated.AddRange(rows)
        End If
    End Sub

    Protected Sub LoadAll()
        For Each row As J In _decorated
            ' Rows are stored under the key dc derives, so a repeated key keeps the last row seen.
            RowStore(_decorated.RowManipulator.dc(row)) = row
        Next
        ' Set only after the loop, so a failing enumeration leaves the cache marked unloaded.
        _isPopulated = True
    End Sub

    Protected Overrides Sub OnChildRowsChanged(ByVal sender As Object, ByVal changes As ChangeSet2(Of I, J))
        ' A delete removes the key, and every other change type stores RowAfter, inserting or
        ' replacing. Reading Data here may first trigger a full load.
        For Each change In changes.b
            If change.Value.Type = RowChangeType.Delete Then
                Data.Remove(change.Key)
            Else
                Data(change.Key) = change.Value.RowAfter
            End If
        Next
        MyBase.OnChildRowsChanged(sender, changes)
    End Sub

    Private Sub OnDecoratedRowModified(ByVal obj As J)
        ' An unloaded cache is left alone; it picks the row up on its next full load.
        If _isPopulated Then
            Dim pk = RowManipulator.dc(obj)
            ' Rows for which dj is True leave the cache; others are merged column by column into
            ' the cached row, or added as a converted copy.
            If RowManipulator.dj(obj) Then
                Data.Remove(pk)
            Else
                Dim row As J = Nothing
                If Data.TryGetValue(pk, row) Then
                    RowHelpers.SetAllColumnValues(RowManipulator, row, obj)
                Else
                    row = RowManipulator.de(obj, CopyOptions.b)
                    ' Add cannot meet a duplicate here because TryGetValue has just found no entry
                    ' for pk.
                    Data.Add(pk, row)
                End If
                RowManipulator.dm(row, New IColumn() {})
            End If
        End If
    End Sub
End Class
