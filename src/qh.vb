''' <summary>
''' The columns of a table that keep an edited text document of a record (a memo or a task's note):
''' those of py, and also where the selection started and how the document was shown.
''' </summary>
Friend Class qh
	Inherits py

	''' <summary>The column that keeps where the selection started when the document was last edited.</summary>
	Public Property SelectionStartColumn As TableColumn

	''' <summary>The column that keeps how the document was last shown.</summary>
	Public Property ViewModeColumn As TableColumn

End Class
