''' <summary>
''' Values to give a record (or to make one from), each under its key: a column (an IColumn or a
''' column number) of the record's table, or a name the receiver knows.
''' </summary>
Friend Class IItemRelation
	Inherits Dictionary(Of Object, Object)

End Class
