''' <summary>
''' A check on the rows of a table: the query (all rows for Nothing) must select exactly the
''' expected number of rows.
''' </summary>
Friend Class AssertQuery

	Private ReadOnly _query As Expression2
	Private ReadOnly _expectedCount As Integer

	Public Sub New(ByVal query As Expression2, ByVal expectedCount As Integer)
		Me._query = query
		Me._expectedCount = expectedCount
	End Sub

	''' <summary>Throws InvalidOperationException when the table's rows fail the check.</summary>
	Public Sub Verify(Of TKey, TRow)(ByVal table As DataTable(Of TKey, TRow))
		Dim count As Integer = table.CountRows(Me._query)
		If count <> Me._expectedCount Then
			Throw New InvalidOperationException(String.Format(StringTable.a(297183), table.Name, count, Me._expectedCount))
		End If
	End Sub

End Class
