''' <summary>
''' Takes note of what an upgrade step changed in a database file: the tables and columns it made,
''' changed, renamed or removed. The steps of different program versions use different member
''' names for the same notes.
''' </summary>
Friend Interface IMigrationLog
	''' <summary>A table the step made or changed.</summary>
	Sub LogTable(ByVal tableName As String)
	''' <summary>A column the step added or changed.</summary>
	Sub LogColumn(ByVal tableName As String, ByVal columnName As String)
	''' <summary>A table the step made or changed.</summary>
	Sub NoteTable(ByVal tableName As String)
	''' <summary>A column the step added or changed.</summary>
	Sub NoteColumn(ByVal tableName As String, ByVal columnName As String)
	''' <summary>A column the step is about to remove.</summary>
	Sub NoteRemoval(ByVal tableName As String, ByVal columnName As String)
	''' <summary>A table the step made or changed.</summary>
	Sub a(ByVal tableName As String)
	''' <summary>A column the step added or changed.</summary>
	Sub d(ByVal tableName As String, ByVal columnName As String)
	''' <summary>A column whose values the step wrote anew.</summary>
	Sub e(ByVal tableName As String, ByVal columnName As String)
	''' <summary>A column the step renamed.</summary>
	Sub f(ByVal tableName As String, ByVal oldName As String, ByVal newName As String)
End Interface
