''' <summary>
''' One stored row as a table reads it: its values by column. (This name stands before
''' System.Data's DataRow, which the project imports.)
''' </summary>
Friend Interface DataRow

	Default Property Column(ByVal columnId As IColumn) As Object
	ReadOnly Property IsReadOnly As Boolean

End Interface
