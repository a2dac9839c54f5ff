''' <summary>
''' A positioned table lists its records by position and keeps the positions 0, 1, 2 ... of a
''' scope when records come, move or go to the trash.
''' </summary>
Public Class PositionedTableTests

	''' <summary>The filter condition table, keeping positions in its ColumnOperation column.</summary>
	Private Class OrderedConditions
		Inherits FilterDataColumnValueTable

		Public Sub New(ByVal context As ConnectionContext)
			MyBase.New(context, context.Provider)
		End Sub

		Public Overrides ReadOnly Property PositionColumns As IList(Of IColumn)
			Get
				Return {CType(FilterColumnDefinitions.ColumnOperation, IColumn)}
			End Get
		End Property

	End Class

	Private ReadOnly _table As New OrderedConditions(New ConnectionContext())

	Private Function Add(ByVal name As String) As Guid
		Dim row = Me._table.CreateRow()
		row.Column1 = name
		Me._table.InternalTable.AddRange({row})
		Return row.Guid
	End Function

	Private Function Listed() As String
		Return String.Join(",", Me._table.InternalTable.QueryRows(Nothing).Select(Function(row) row.Column1 & CInt(row.ColumnOperation)))
	End Function

	<Fact>
	Public Sub NewRecordsGoToTheEndInOrder()
		Add("a") : Add("b") : Add("c")
		Xunit.Assert.Equal("a0,b1,c2", Listed())
	End Sub

	<Fact>
	Public Sub MovedRecordTakesItsPlaceAndTheOthersShift()
		Add("a") : Add("b") : Dim c = Add("c")
		Dim moved = Me._table.InternalTable(c)
		moved.ColumnOperation = CType(0, FilterDataColumnValueRow.eColumnOperation)
		Me._table.InternalTable.AddRange({moved})
		Xunit.Assert.Equal("c0,a1,b2", Listed())
	End Sub

	<Fact>
	Public Sub TrashedRecordLeavesNoGap()
		Dim a = Add("a") : Add("b") : Add("c")
		Dim trashed = Me._table.InternalTable(a)
		trashed.IsTrashed = True
		Me._table.InternalTable.AddRange({trashed})
		Xunit.Assert.Equal("b0,c1", String.Join(",", Me._table.InternalTable.QueryRows(Nothing).Where(Function(row) Not row.IsTrashed).Select(Function(row) row.Column1 & CInt(row.ColumnOperation))))
	End Sub

End Class
