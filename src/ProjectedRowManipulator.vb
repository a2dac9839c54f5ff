''' <summary>
''' The row handling of a projected table: every TRow it is given is a TSourceRow of the wrapped
''' table, so each call goes to the wrapped table's row handling.
''' </summary>
Friend Class ProjectedRowManipulator(Of TKey, TRow, TSourceRow As TRow)
	Implements IRowAccessor(Of TKey, TRow)

	''' <summary>
	''' The wrapped table's row handling; every member below forwards to it after ToSource turns the
	''' row into the wrapped table's row type.
	''' </summary>
	Private ReadOnly _source As IRowAccessor(Of TKey, TSourceRow)

	Public Sub New(ByVal source As IRowAccessor(Of TKey, TSourceRow))
		ArgumentGuard.c(source, StringTable.a(324250))
		Me._source = source
	End Sub

	''' <summary>
	''' Going through Object makes this a check at run time: a row that is not really a TSourceRow
	''' throws InvalidCastException here, before the wrapped table sees it.
	''' </summary>
	Private Shared Function ToSource(ByVal row As TRow) As TSourceRow
		Return DirectCast(CObj(row), TSourceRow)
	End Function

	Public ReadOnly Property Comparer As IComparer(Of TRow) Implements IRowAccessor(Of TKey, TRow).Comparer
		Get
			Dim sourceComparer As IComparer(Of TSourceRow) = Me._source.Comparer
			' A source without a comparer gives Nothing here too, rather than a wrapper around
			' Nothing.
			If sourceComparer Is Nothing Then Return Nothing
			' Each comparison casts both rows and asks the wrapped comparer, so the order of the
			' projected rows matches the wrapped table's order.
			Return CollectionUtilities.CreateComparer(Of TRow)(Function(x As TRow, y As TRow) sourceComparer.Compare(ToSource(x), ToSource(y)))
		End Get
	End Property

	Public ReadOnly Property IsArchiveImplemented As Boolean Implements IRowAccessor(Of TKey, TRow).IsArchiveImplemented
		Get
			Return Me._source.IsArchiveImplemented
		End Get
	End Property

	Public Function cj(ByVal row As TRow) As Boolean Implements IRowAccessor(Of TKey, TRow).cj
		Return Me._source.cj(ToSource(row))
	End Function

	Public Function dc(ByVal row As TRow) As TKey Implements IRowAccessor(Of TKey, TRow).dc
		Return Me._source.dc(ToSource(row))
	End Function

	Public Function de(ByVal row As TRow, ByVal options As CopyOptions) As TRow Implements IRowAccessor(Of TKey, TRow).de
		' The wrapped table returns a TSourceRow, which is already a TRow because of the
		' constraint, so no cast back is needed.
		Return Me._source.de(ToSource(row), options)
	End Function

	Public Function df(ByVal row As TRow, ByVal column As IColumn) As Object Implements IRowAccessor(Of TKey, TRow).df
		Return Me._source.df(ToSource(row), column)
	End Function

	Public Function dh(ByVal row As TRow) As IEnumerable(Of IColumn) Implements IRowAccessor(Of TKey, TRow).dh
		Return Me._source.dh(ToSource(row))
	End Function

	Public Sub di(ByVal row As TRow, ByVal column As IColumn, ByVal value As Object) Implements IRowAccessor(Of TKey, TRow).di
		Me._source.di(ToSource(row), column, value)
	End Sub

	Public Function dj(ByVal row As TRow) As Boolean Implements IRowAccessor(Of TKey, TRow).dj
		Return Me._source.dj(ToSource(row))
	End Function

	Public Sub dm(ByVal row As TRow, ByVal changedColumns As IColumn()) Implements IRowAccessor(Of TKey, TRow).dm
		Me._source.dm(ToSource(row), changedColumns)
	End Sub

	Public Function GetValue(ByVal row As TRow, ByVal column As IColumn) As Object Implements IRowAccessor(Of TKey, TRow).GetValue
		Return Me._source.GetValue(ToSource(row), column)
	End Function

End Class
