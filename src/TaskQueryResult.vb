''' <summary>
''' The rows of a table read as a tree for one task query: each row stands under the node its
''' parent key names (the key selector), siblings in the order the sorter S gives. Rows in the
''' trash are left out unless asked for. A live query reads the table anew on each use, except
''' within a batch (BeginBatch), which keeps the rows read first until the batch ends; a query
''' that is not live reads the table once. F, E and C name the filter of the task list, the
''' arguments of its changes and the computed rows the list works with.
''' </summary>
Friend NotInheritable Class TaskQueryResult(Of K As Structure, R As FilterRecord, G As Structure, F, S As {IComparer(Of R), New}, E, C)
	Implements IDisposable

	Private ReadOnly _source As DataTable(Of K, R)
	Private ReadOnly _keySelector As Func(Of R, G)
	Private ReadOnly _comparer As IEqualityComparer(Of G)
	Private ReadOnly _includeTrashed As Boolean
	Private ReadOnly _live As Boolean
	Private _rows As Dictionary(Of K, R)
	Private _children As ILookup(Of G, R)
	Private _batches As Integer
	Private _disposed As Boolean

	''' <summary>
	''' The query over the table's rows: keySelector gives the key of a row's parent node, comparer
	''' compares those keys (the default comparer for Nothing).
	''' </summary>
	Public Sub New(ByVal source As DataTable(Of K, R), ByVal keySelector As Func(Of R, G), ByVal comparer As IEqualityComparer(Of G), ByVal includeTrashed As Boolean, ByVal live As Boolean)
		ArgumentGuard.c(source, StringTable.a(7220))
		ArgumentGuard.c(keySelector, StringTable.a(7220))
		Me._source = source
		Me._keySelector = keySelector
		Me._comparer = If(comparer, EqualityComparer(Of G).Default)
		Me._includeTrashed = includeTrashed
		Me._live = live
	End Sub

	''' <summary>The rows with the keys, in the order of the keys; keys the query does not hold are skipped.</summary>
	Default Public ReadOnly Property Item(ByVal keys As IEnumerable(Of K)) As IEnumerable(Of R)
		Get
			ArgumentGuard.c(keys, StringTable.a(52021))
			Dim rows As Dictionary(Of K, R) = Me.Rows()
			Dim result As New List(Of R)()
			For Each key As K In keys
				Dim row As R = Nothing
				If rows.TryGetValue(key, row) Then result.Add(row)
			Next
			Return result
		End Get
	End Property

	''' <summary>The rows under the node with the key, in the sorter's order.</summary>
	Public Function Children(ByVal parentKey As G) As IEnumerable(Of R)
		Me.Rows()
		Return Me._children(parentKey).ToList()
	End Function

	''' <summary>
	''' Keeps the rows read until the returned object is disposed, so that every use within the
	''' batch sees the same rows.
	''' </summary>
	Public Function BeginBatch() As IDisposable
		Me.CheckNotDisposed()
		Me._batches += 1
		Return New DisposableAction(Sub() Me._batches -= 1)
	End Function

	''' <summary>The rows, read from the table when none are kept (or anew for a live query outside a batch).</summary>
	Private Function Rows() As Dictionary(Of K, R)
		Me.CheckNotDisposed()
		If Me._rows Is Nothing OrElse (Me._live AndAlso Me._batches = 0) Then
			Dim sorter As New S()
			Dim read As List(Of R) = Me._source.Query(Nothing).Where(Function(row As R) Me._includeTrashed OrElse Not row.IsTrashed).ToList()
			read.Sort(sorter)
			Me._rows = New Dictionary(Of K, R)(read.Count)
			For Each row As R In read
				Me._rows(Me._source.RowManipulator.dc(row)) = row
			Next
			Me._children = read.ToLookup(Me._keySelector, Me._comparer)
		End If
		Return Me._rows
	End Function

	Private Sub CheckNotDisposed()
		If Me._disposed Then Throw New ObjectDisposedException(Me.GetType().Name)
	End Sub

	''' <summary>Lets go of the rows read.</summary>
	Public Sub Dispose() Implements IDisposable.Dispose
		Me._disposed = True
		Me._rows = Nothing
		Me._children = Nothing
	End Sub

End Class
