#Region "ProjectedTable(Of TPrimaryKey, TRow, TSourceRow)"

''' <summary>
''' Provides a table of <typeparamref name="TSourceRow"/> as a table of <typeparamref name="TRow"/>.
''' </summary>
''' <typeparam name="TPrimaryKey">The primary key of a row.</typeparam>
''' <typeparam name="TRow">The row type this table provides.</typeparam>
''' <typeparam name="TSourceRow">The row type of the wrapped table.</typeparam>
Friend Class ProjectedTable(Of TPrimaryKey As Structure, TRow, TSourceRow As TRow)
    Implements DataTable(Of TPrimaryKey, TRow)

#Region "Fields"

    ''' <summary>
    ''' The wrapped table. Reads, queries and writes are forwarded to it, and Dispose disposes it,
    ''' so this wrapper owns it.
    ''' </summary>
    Protected ReadOnly Table As DataTable(Of TPrimaryKey, TSourceRow)
    ''' <summary>
    ''' Optional; when set, FindRow asks it instead of the wrapped table.
    ''' </summary>
    Private ReadOnly _rowResolver As RowResolver
    ''' <summary>
    ''' Keeps the handlers of RowsChanged. It is built with InvokeHandler to call each handler, a
    ''' factory that obtains the source-side handler from CreateSourceHandler through a
    ''' DeferredInvoker, and RemoveSourceHandler to detach that handler. The source's s event is
    ''' therefore hooked through this registry and not in the constructor.
    ''' </summary>
    Private ReadOnly _rowsChangedHandlers As ChangeEventRegistry(Of RowsChangedHandler(Of TPrimaryKey, TSourceRow), RowsChangedHandler(Of TPrimaryKey, TRow), ChangeSet2(Of TPrimaryKey, TRow)) = ObservableFactory.FromTypedEvent(Of RowsChangedHandler(Of TPrimaryKey, TSourceRow), RowsChangedHandler(Of TPrimaryKey, TRow), ChangeSet2(Of TPrimaryKey, TRow))(AddressOf InvokeHandler, Function(index As Integer) New DeferredInvoker(Of RowsChangedHandler(Of TPrimaryKey, TSourceRow))(AddressOf CreateSourceHandler).Invoke(), AddressOf RemoveSourceHandler)
    Private ReadOnly _queryFactory As QueryFactory(Of TRow)
    Private ReadOnly _rowManipulator As IRowAccessor(Of TPrimaryKey, TRow)
    Private _disposed As Boolean

#End Region

#Region "Access to Data"

    Default Public Overloads ReadOnly Property [Select](ByVal PKs As IEnumerable(Of TPrimaryKey)) As IEnumerable(Of TRow) Implements DataTable(Of TPrimaryKey, TRow).Select
        Get
            ' The rows the wrapped table returns for the keys are cast to TRow and handed out as a
            ' read-only view. The cast always succeeds because TSourceRow is constrained to TRow.
            Return CollectionHelper.AsReadOnlyView(Of TRow)(Table(PKs).Cast(Of TRow)())
        End Get
    End Property

    Default Public Overloads ReadOnly Property [Select](ByVal PK As TPrimaryKey) As TRow Implements DataTable(Of TPrimaryKey, TRow).Select
        Get
            ' A TSourceRow converts to TRow through the type constraint, so no cast is needed.
            Return Table(PK)
        End Get
    End Property

    Public Function Query(ByVal expression As Expression2) As IConditionResult(Of TRow) Implements DataTable(Of TPrimaryKey, TRow).Query
        ' The wrapped table runs the query on its own rows, and the LogicalOperators helpers turn
        ' the result into a result of TRow.
        Return LogicalOperators.m(Of TRow)(LogicalOperators.k(Of TSourceRow, TRow)(Table.Query(expression)))
    End Function

    Public ReadOnly Property Comparer() As IComparer(Of TRow) Implements DataTable(Of TPrimaryKey, TRow).Comparer
        Get
            ' The comparer comes from the projected row manipulator, not directly from the wrapped
            ' table.
            Return RowManipulator.Comparer
        End Get
    End Property

    Public ReadOnly Property IsReadOnly() As Boolean Implements DataTable(Of TPrimaryKey, TRow).IsReadOnly
        Get
            Return Table.IsReadOnly
        End Get
    End Property

    Public ReadOnly Property Columns() As ColumnList Implements DataTable(Of TPrimaryKey, TRow).Columns
        Get
            Return Table.Columns
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements DataTable(Of TPrimaryKey, TRow).Name
        Get
            Return Table.Name
        End Get
    End Property

    Public ReadOnly Property AssertQueries() As IEnumerable(Of AssertQuery) Implements DataTable(Of TPrimaryKey, TRow).AssertQueries
        Get
            Return Table.AssertQueries
        End Get
    End Property

    Public ReadOnly Property QueryFactory() As QueryFactory(Of TRow) Implements DataTable(Of TPrimaryKey, TRow).QueryFactory
        Get
            Return _queryFactory
        End Get
    End Property

    Public ReadOnly Property RowManipulator() As IRowAccessor(Of TPrimaryKey, TRow) Implements DataTable(Of TPrimaryKey, TRow).RowManipulator
        Get
            Return _rowManipulator
        End Get
    End Property

    Public ReadOnly Property DbHandle() As DbConnectionHandle Implements DataTable(Of TPrimaryKey, TRow).DbHandle
        Get
            Return Table.DbHandle
        End Get
    End Property

    Public ReadOnly Property IsSuspended() As Boolean Implements DataTable(Of TPrimaryKey, TRow).IsSuspended
        Get
            Return Table.IsSuspended
        End Get
    End Property

    ''' <summary>
    ''' Implements IDatabaseObject.DbHandle privately, so it is reachable only through that
    ''' interface and does not clash with the public DbHandle.
    ''' </summary>
    Private ReadOnly Property DatabaseObjectDbHandle() As DatabaseHandle Implements IDatabaseObject.DbHandle
        Get
            Return DirectCast(Table, IDatabaseObject).DbHandle
        End Get
    End Property

#End Region

#Region "Events"

    Public Event SourceChanged As ChangeEventHandler Implements DataTable(Of TPrimaryKey, TRow).p
    Public Event Opened As EventHandler Implements DataTable(Of TPrimaryKey, TRow).q
    Public Event Closed As EventHandler Implements DataTable(Of TPrimaryKey, TRow).r

#End Region

#Region "Constructors"

    Public Sub New(ByVal source As DataTable(Of TPrimaryKey, TSourceRow), Optional ByVal resolver As RowResolver = Nothing)
        If source Is Nothing Then
            Throw New ArgumentNullException(StringTable.a(296909))
        End If
        Table = source
        _rowResolver = resolver
        ' The query factory and the row manipulator are each wrapped once here, built from the
        ' source table's own.
        _queryFactory = New ProjectedQueryFactory(Of TRow, TSourceRow)(Table.QueryFactory)
        _rowManipulator = New ProjectedRowManipulator(Of TPrimaryKey, TRow, TSourceRow)(Table.RowManipulator)
        ' Only the p, q and r events are hooked here. They are re-raised with this table as sender
        ' and unhooked in Dispose.
        AddHandler Table.p, AddressOf ForwardSourceChanged
        AddHandler Table.q, AddressOf HandleOpened
        AddHandler Table.r, AddressOf HandleClosed
    End Sub

#End Region

#Region "RowsChanged"

    ''' <summary>
    ''' Handlers are stored in _rowsChangedHandlers rather than in a backing delegate. Adding passes
    ''' 0 and removing passes Nothing as the extra argument.
    ''' </summary>
    Public Custom Event RowsChanged As RowsChangedHandler(Of TPrimaryKey, TRow) Implements DataTable(Of TPrimaryKey, TRow).s
        AddHandler(ByVal value As RowsChangedHandler(Of TPrimaryKey, TRow))
            _rowsChangedHandlers.tl(value, 0)
        End AddHandler
        RemoveHandler(ByVal value As RowsChangedHandler(Of TPrimaryKey, TRow))
            _rowsChangedHandlers.tn(value, Nothing)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ChangeSet2(Of TPrimaryKey, TRow))
            _rowsChangedHandlers.tm(sender, e, Nothing)
        End RaiseEvent
    End Event

    Protected Overridable Sub OnRowsChanged(ByVal changes As ChangeSet2(Of TPrimaryKey, TRow))
        _rowsChangedHandlers.tm(Me, changes, Nothing)
    End Sub

    Protected Overridable Sub HandleSourceRowsChanged(ByVal sender As Object, ByVal sourceChanges As ChangeSet2(Of TPrimaryKey, TSourceRow))
        ' Each source change is rebuilt as a change of TRow with the same before and after rows
        ' and the same d value, but with this table as the table. The batch is raised once, so
        ' even an empty source batch raises an empty set.
        OnRowsChanged(New ChangeSet2(Of TPrimaryKey, TRow)(sourceChanges.b.Values.Select(Function(change As RowChange(Of TPrimaryKey, TSourceRow)) New RowChange(Of TPrimaryKey, TRow)(change.RowBefore, change.RowAfter, Me, change.d))))
    End Sub

    Protected Overridable Sub AddSourceHandler(ByVal handler As RowsChangedHandler(Of TPrimaryKey, TSourceRow))
        AddHandler Table.s, handler
    End Sub

    Protected Overridable Sub RemoveSourceHandler(ByVal handler As RowsChangedHandler(Of TPrimaryKey, TSourceRow))
        RemoveHandler Table.s, handler
    End Sub

#End Region

#Region "Actions"

    Public Function ContainsKey(ByVal PK As TPrimaryKey) As Boolean Implements DataTable(Of TPrimaryKey, TRow).ContainsKey
        Return Table.ContainsKey(PK)
    End Function

    Public Sub AddRange(ByVal rows As IEnumerable(Of TRow)) Implements DataTable(Of TPrimaryKey, TRow).AddRange
        ' Cast is lazy, so a row that is not a TSourceRow throws InvalidCastException only when
        ' the wrapped table enumerates it.
        Table.AddRange(rows.Cast(Of TSourceRow)())
    End Sub

    Public Function CountRows(Optional ByVal expression As Expression2 = Nothing) As Integer Implements DataTable(Of TPrimaryKey, TRow).CountRows
        Return Table.CountRows(expression)
    End Function

    Public Function SelectKeys(Optional ByVal expression As Expression2 = Nothing) As IConditionResult(Of TPrimaryKey) Implements DataTable(Of TPrimaryKey, TRow).SelectKeys
        ' Keys need no projection; only the result type is converted.
        Return LogicalOperators.m(Of TPrimaryKey)(Table.SelectKeys(expression))
    End Function

#End Region

#Region "Enumerables"

    Public Function GetEnumerator() As IEnumerator(Of TRow) Implements IEnumerable(Of TRow).GetEnumerator
        ' Both enumerators call Query with Nothing as the expression, so every call goes back to
        ' the wrapped table.
        Return Query(Nothing).GetEnumerator()
    End Function

    Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Query(Nothing).GetEnumerator()
    End Function

#End Region

#Region "Comparer"

    Public Function CreateComparer(ByVal sortOrder As SortOrder) As IComparer(Of TRow) Implements DataTable(Of TPrimaryKey, TRow).CreateComparer
        Dim sourceComparer As IComparer(Of TSourceRow) = Table.CreateComparer(sortOrder)
        ' Casting through Object is needed because VB does not convert a generic TRow directly to
        ' TSourceRow. A TRow that is not a TSourceRow makes the comparer throw
        ' InvalidCastException.
        Return CollectionUtilities.CreateComparer(Of TRow)(Function(row1 As TRow, row2 As TRow) sourceComparer.Compare(DirectCast(DirectCast(row1, Object), TSourceRow), DirectCast(DirectCast(row2, Object), TSourceRow)))
    End Function

#End Region

#Region "Find"

    Public Function FindRow(Optional ByVal dataSet As IDataSet(Of TPrimaryKey, TRow) = Nothing, Optional ByRef found As Boolean = False) As TRow Implements DataTable(Of TPrimaryKey, TRow).FindRow
        ' A resolver wins whenever one is set. Without a resolver, only a call with no data set is
        ' forwarded, and any other data set throws NotImplementedException.
        If _rowResolver IsNot Nothing Then
            Return _rowResolver.Invoke(dataSet, found)
        End If
        If dataSet Is Nothing Then
            Return Table.FindRow(Nothing, found)
        End If
        Throw New NotImplementedException(StringTable.a(296901))
    End Function

#End Region

#Region "Raise Events"

    Protected Overridable Sub OnSourceChanged(ByVal e As SuspendStateEventArgs)
        RaiseEvent SourceChanged(Me, e)
    End Sub

    Private Sub ForwardSourceChanged(ByVal sender As Object, ByVal e As SuspendStateEventArgs)
        OnSourceChanged(e)
    End Sub

    Protected Overridable Sub OnOpened(ByVal e As EventArgs)
        RaiseEvent Opened(Me, e)
    End Sub

    Protected Overridable Sub OnClosed(ByVal e As EventArgs)
        RaiseEvent Closed(Me, e)
    End Sub

    Protected Overridable Sub HandleOpened(ByVal sender As Object, ByVal e As EventArgs)
        OnOpened(e)
    End Sub

    Protected Overridable Sub HandleClosed(ByVal sender As Object, ByVal e As EventArgs)
        OnClosed(e)
    End Sub

    Private Function CreateSourceHandler() As RowsChangedHandler(Of TPrimaryKey, TSourceRow)
        ' Hooks HandleSourceRowsChanged to the wrapped table's s event and returns that same
        ' delegate, so RemoveSourceHandler can later detach exactly the handler that was added.
        AddSourceHandler(AddressOf HandleSourceRowsChanged)
        Return AddressOf HandleSourceRowsChanged
    End Function

    Private Shared Sub InvokeHandler(ByVal handler As RowsChangedHandler(Of TPrimaryKey, TRow), ByVal sender As Object, ByVal changes As ChangeSet2(Of TPrimaryKey, TRow))
        ArgumentGuard.c(handler, StringTable.a(75006))
        handler.Invoke(sender, changes)
    End Sub

#End Region

#Region "Dispose"

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Managed cleanup runs once: the registry is disposed, the three forwarded events are
        ' unhooked and the wrapped table is disposed. _disposed is set even when called with
        ' disposing False.
        If Not _disposed Then
            If disposing Then
                _rowsChangedHandlers.Dispose()
                RemoveHandler Table.p, AddressOf ForwardSourceChanged
                RemoveHandler Table.q, AddressOf HandleOpened
                RemoveHandler Table.r, AddressOf HandleClosed
                Table.Dispose()
            End If
        End If
        _disposed = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    ''' <summary>
    ''' Returns a TSourceRow, which FindRow hands back as a TRow. Found is passed by reference so
    ''' the resolver can set it for FindRow's caller.
    ''' </summary>
    Public Delegate Function RowResolver(ByVal dataSet As IDataSet(Of TPrimaryKey, TRow), ByRef found As Boolean) As TSourceRow

End Class

#End Region
