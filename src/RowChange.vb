''' <summary>
''' The kind of a row change: a replaces a row, b deletes it (also named Delete) and c inserts it.
''' </summary>
Friend Enum RowChangeType
	a = 0
	b = 1
	c = 2
	Delete = b
End Enum

''' <summary>
''' One changed row of a table: the row before and after the change, with its primary key d. An
''' insert has no row before, a delete no row after.
''' </summary>
Friend Class RowChange(Of TKey, TRow)

	Private ReadOnly _rowBefore As TRow
	Private ReadOnly _rowAfter As TRow
	Private ReadOnly _table As Object
	Private ReadOnly _key As TKey

	Public Sub New(ByVal rowBefore As TRow, ByVal rowAfter As TRow, ByVal table As Object, ByVal key As TKey)
		If rowBefore Is Nothing AndAlso rowAfter Is Nothing Then
			Throw New ArgumentException(StringTable.a(322180))
		End If
		Me._rowBefore = rowBefore
		Me._rowAfter = rowAfter
		Me._table = table
		Me._key = key
	End Sub

	Public ReadOnly Property RowBefore As TRow
		Get
			Return Me._rowBefore
		End Get
	End Property

	Public ReadOnly Property RowAfter As TRow
		Get
			Return Me._rowAfter
		End Get
	End Property

	''' <summary>
	''' The primary key of the changed row.
	''' </summary>
	Public ReadOnly Property d As TKey
		Get
			Return Me._key
		End Get
	End Property

	Public ReadOnly Property Type As RowChangeType
		Get
			If Me._rowBefore Is Nothing Then Return RowChangeType.c
			If Me._rowAfter Is Nothing Then Return RowChangeType.b
			Return RowChangeType.a
		End Get
	End Property

End Class

''' <summary>
''' The row changes of one batch, one per primary key in b.
''' </summary>
Friend Class ChangeSet2(Of TKey, TRow)
	Inherits EventArgs

	Private ReadOnly _changes As IDictionary(Of TKey, RowChange(Of TKey, TRow))

	''' <summary>
	''' A later change of the same key replaces an earlier one.
	''' </summary>
	Public Sub New(ByVal changes As IEnumerable(Of RowChange(Of TKey, TRow)))
		ArgumentGuard.c(changes, StringTable.a(75006))
		Me._changes = New Dictionary(Of TKey, RowChange(Of TKey, TRow))()
		For Each change As RowChange(Of TKey, TRow) In changes
			Me._changes(change.d) = change
		Next
	End Sub

	Public ReadOnly Property b As IDictionary(Of TKey, RowChange(Of TKey, TRow))
		Get
			Return Me._changes
		End Get
	End Property

End Class
