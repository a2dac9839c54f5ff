''' <summary>
''' A table to be created by SchemaEditor.be: its name and its columns, in the order b adds them.
''' </summary>
Friend NotInheritable Class TableDefinition2

	Private ReadOnly _name As String
	Private ReadOnly _columns As New List(Of ColumnDefinition)

	Public Sub New(ByVal name As String)
		ArgumentGuard.a(name, "name")
		Me._name = name
	End Sub

	Public ReadOnly Property Name As String
		Get
			Return Me._name
		End Get
	End Property

	Public ReadOnly Property Columns As IList(Of ColumnDefinition)
		Get
			Return Me._columns.AsReadOnly()
		End Get
	End Property

	''' <summary>Adds a column after those already added; a name may come only once.</summary>
	Public Sub b(ByVal column As ColumnDefinition)
		ArgumentGuard.c(column, "column")
		If Me._columns.Any(Function(c) String.Equals(c.Name, column.Name, StringComparison.OrdinalIgnoreCase)) Then
			Throw New ArgumentException("The table already has this column: " & column.Name, "column")
		End If
		Me._columns.Add(column)
	End Sub

End Class
