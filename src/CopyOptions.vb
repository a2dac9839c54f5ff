''' <summary>
''' How a record is copied. With None the copy takes the values and keeps the source's new-record
''' flag but starts without changed columns; a also copies the changed columns; b makes a stored
''' copy, as a table hands out: not new and without changed columns.
''' </summary>
<Flags()>
Friend Enum CopyOptions
	None = 0
	a = 1
	b = 2
End Enum
