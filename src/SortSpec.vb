''' <summary>An order of tasks by one column of the task list: the column's id and the direction.</summary>
Friend Structure SortSpec

	Private ReadOnly _columnGuid As Guid
	Private ReadOnly _descending As Boolean

	Public Sub New(ByVal columnGuid As Guid, ByVal descending As Boolean)
		Me._columnGuid = columnGuid
		Me._descending = descending
	End Sub

	''' <summary>The id of the column (its row in the columns table).</summary>
	Public ReadOnly Property ColumnGuid As Guid
		Get
			Return Me._columnGuid
		End Get
	End Property

	''' <summary>True for the descending order.</summary>
	Public ReadOnly Property Descending As Boolean
		Get
			Return Me._descending
		End Get
	End Property

End Structure
