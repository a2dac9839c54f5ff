Partial Friend Class TableRowEnumerator(Of TKey, TRow)

	''' <summary>
	''' Walks the rows of the named table of the converter's database file, reading each through
	''' rowReader; keyRange, when given, is the range of keys the caller asked for.
	''' </summary>
	Public Sub New(ByVal tableName As String, ByVal rowReader As RowReader(Of TRow), ByVal keyRange As IOperand, ByVal keyConverter As KeyConverter)
		ArgumentGuard.c(tableName, StringTable.a(7753))
		ArgumentGuard.c(rowReader, StringTable.a(324250))
		ArgumentGuard.c(keyConverter, StringTable.a(7220))
		Me._rowReader = rowReader
		Me._keyRange = keyRange
		Me._keyName = keyConverter.a(Of TKey)(tableName)
		Me._table = keyConverter.OpenTable(tableName)
		Me._current = New TableRow(Me._table)
		Me.State = EnumeratorState.Initial
	End Sub

End Class
