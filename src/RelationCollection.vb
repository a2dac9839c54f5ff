''' <summary>
''' The relations between the tables of a data set: every column of one of its tables that refers
''' to another of its tables, read afresh each time the collection is walked.
''' </summary>
Friend Class RelationCollection(Of TKey, TRow)
	Implements IEnumerable(Of IColumn)

	Private ReadOnly _dataSet As IDataSet(Of TKey, TRow)

	Public Sub New(ByVal dataSet As IDataSet(Of TKey, TRow))
		ArgumentGuard.c(dataSet, StringTable.a(7220))
		Me._dataSet = dataSet
	End Sub

	Public Function GetEnumerator() As IEnumerator(Of IColumn) Implements IEnumerable(Of IColumn).GetEnumerator
		Dim names As New HashSet(Of String)(Me._dataSet.Tables.Select(Function(table As DataTable(Of TKey, TRow)) table.Name))
		Return Me._dataSet.Tables.SelectMany(Function(table As DataTable(Of TKey, TRow)) table.Columns) _
			.Where(Function(column As IColumn) column.ForeignKeyInfo IsNot Nothing AndAlso column.ForeignKeyInfo.IsForeignKey AndAlso names.Contains(column.ForeignKeyInfo.ForeignTableName)) _
			.GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

End Class
