''' <summary>
''' The records a table query found, in the query's order, and their keys.
''' </summary>
Friend NotInheritable Class QueryResult(Of T As FilterRecord)
	Implements IEnumerable(Of T)

	Private ReadOnly _rows As IList(Of T)

	Public Sub New(ByVal rows As IList(Of T))
		ArgumentGuard.c(rows, StringTable.a(52021))
		Me._rows = rows
	End Sub

	''' <summary>The keys of the records, in the same order.</summary>
	Public ReadOnly Property Ids As IEnumerable(Of Guid)
		Get
			Return Me._rows.Select(Function(row As T) row.Guid).ToList()
		End Get
	End Property

	''' <summary>True when the query found no record.</summary>
	Public ReadOnly Property IsEmpty As Boolean
		Get
			Return Me._rows.Count = 0
		End Get
	End Property

	Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
		Return Me._rows.GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

End Class
