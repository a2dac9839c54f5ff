''' <summary>
''' Texts and names used when tasks are imported from another program's database.
''' </summary>
Friend Module Msg

	''' <summary>The start of the connection string of an Access database file.</summary>
	Public Const Field As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
	''' <summary>The end of the connection string of an Access database file.</summary>
	Public Const Field5 As String = ";"
	''' <summary>The column that holds a context's name in the imported file.</summary>
	Public Const ColumnContextValue As String = "Level10Value"
	''' <summary>The column that holds a project's name in the imported file.</summary>
	Public Const ColumnProjectValue As String = "Level20Value"
	''' <summary>The marker of a date that is not set.</summary>
	Public Const No As String = "No"
	''' <summary>The imported file's names of its priorities.</summary>
	Public Const PriorNone As String = "None"
	Public Const PriorHigh As String = "High"
	Public Const PriorLow As String = "Low"
	''' <summary>The names of the priorities that an import creates.</summary>
	Public Const txtNoPriority As String = "No priority"
	Public Const txtHighPriority As String = "High"
	Public Const txtNormalPriority As String = "Normal"
	''' <summary>Progress texts of an import.</summary>
	Public Const txtImportTasksText As String = "Importing task "
	Public Const txtAddTasksToDb As String = "Adding the tasks to the database..."
	''' <summary>The name of the list that holds the imported projects.</summary>
	Public Const ucCategsProjectMirrorsFolder As String = "Projects"

End Module
