''' <summary>
''' The columns of a table that keep one document of a record (a tree item's spreadsheet): whether
''' the document is complete, its bytes and its plain text.
''' </summary>
Friend Class py

	''' <summary>The yes/no column that tells whether the document is complete.</summary>
	Public Property IsCompleteColumn As TableColumn

	''' <summary>The column that keeps the document's bytes.</summary>
	Public Property DataColumn As TableColumn

	''' <summary>The column that keeps the document's plain text.</summary>
	Public Property TextColumn As TableColumn

End Class
