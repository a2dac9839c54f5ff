''' <summary>
''' Where the elements of a filter being edited make their stored rows: the connection context of
''' the database the filter is kept in.
''' </summary>
Friend Class ModelContext

	Private ReadOnly _repository As ConnectionContext

	Public Sub New(ByVal repository As ConnectionContext)
		ArgumentGuard.c(repository, StringTable.a(7220))
		Me._repository = repository
	End Sub

	''' <summary>The connection context the filter's rows belong to.</summary>
	Public ReadOnly Property Repository As ConnectionContext
		Get
			Return Me._repository
		End Get
	End Property

	''' <summary>A new foreign-key condition row (not yet stored).</summary>
	Public Function NewFilterRow() As FilterRow
		Return FilterRow.Create(Me._repository)
	End Function

	''' <summary>A new column value condition row (not yet stored).</summary>
	Public Function NewColumnValueRow() As FilterDataColumnValueRow
		Return Me._repository.FilterDataColumnValue.CreateRow()
	End Function

End Class
