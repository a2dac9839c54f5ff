''' <summary>
''' The schema description of one table of the database: its name, whether it takes part in sync,
''' and its columns (made by CreateColumns on first use). The tables are made by TableCollection.
''' </summary>
Friend MustInherit Class TableDefinition3

	Private ReadOnly _owner As TableCollection
	Private ReadOnly _name As String
	Private ReadOnly _isSynced As Boolean
	Private _columns As ColumnSet2

	Protected Sub New(ByVal owner As TableCollection, ByVal name As String, ByVal isSynced As Boolean)
		ArgumentGuard.c(name, StringTable.a(7753))
		Me._owner = owner
		Me._name = name
		Me._isSynced = isSynced
	End Sub

	''' <summary>The collection of tables this one belongs to.</summary>
	Public ReadOnly Property Owner As TableCollection
		Get
			Return Me._owner
		End Get
	End Property

	Public ReadOnly Property Name As String
		Get
			Return Me._name
		End Get
	End Property

	''' <summary>True when the table takes part in sync.</summary>
	Public ReadOnly Property IsSynced As Boolean
		Get
			Return Me._isSynced
		End Get
	End Property

	''' <summary>The table's columns.</summary>
	Public ReadOnly Property Columns As ColumnSet2
		Get
			If Me._columns Is Nothing Then Me._columns = Me.CreateColumns()
			Return Me._columns
		End Get
	End Property

	''' <summary>Makes the table's column set.</summary>
	Protected MustOverride Function CreateColumns() As ColumnSet2

End Class

''' <summary>
''' The columns of a schema table, walked in ordinal order (GetColumns, or BuildColumnList when a
''' set overrides that name). Owner, TableDatabase and hc all name the table.
''' </summary>
Friend MustInherit Class ColumnSet2
	Implements IEnumerable(Of ColumnDefinition2)

	Private ReadOnly _table As TableDefinition3

	Protected Sub New(ByVal table As TableDefinition3)
		ArgumentGuard.c(table, StringTable.a(7220))
		Me._table = table
	End Sub

	''' <summary>The table the columns belong to.</summary>
	Public ReadOnly Property Owner As TableDefinition3
		Get
			Return Me._table
		End Get
	End Property

	''' <summary>The same as Owner.</summary>
	Public ReadOnly Property TableDatabase As TableDefinition3
		Get
			Return Me._table
		End Get
	End Property

	''' <summary>The same as Owner.</summary>
	Protected ReadOnly Property hc As TableDefinition3
		Get
			Return Me._table
		End Get
	End Property

	''' <summary>The columns in ordinal order. A column set overrides this or BuildColumnList.</summary>
	Protected Overridable Function GetColumns() As IList(Of ColumnDefinition2)
		Return Me.BuildColumnList()
	End Function

	''' <summary>The columns in ordinal order.</summary>
	Protected Overridable Function BuildColumnList() As IList(Of ColumnDefinition2)
		Throw New NotSupportedException(String.Format(StringTable.a(296412), Me.GetType().Name))
	End Function

	Public Function GetEnumerator() As IEnumerator(Of ColumnDefinition2) Implements IEnumerable(Of ColumnDefinition2).GetEnumerator
		Return Me.GetColumns().GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

End Class

''' <summary>
''' One column of a schema table: its name, its ordinal (place in the table) and how its value is
''' reached.
''' </summary>
Friend Class ColumnDefinition2

	Private ReadOnly _table As TableDefinition3
	Private ReadOnly _name As String
	Private ReadOnly _ordinal As Integer
	Private ReadOnly _accessor As AccessorType

	Public Sub New(ByVal table As TableDefinition3, ByVal name As String, ByVal ordinal As Integer, ByVal accessor As AccessorType)
		ArgumentGuard.c(name, StringTable.a(7753))
		Me._table = table
		Me._name = name
		Me._ordinal = ordinal
		Me._accessor = accessor
	End Sub

	Public ReadOnly Property Table As TableDefinition3
		Get
			Return Me._table
		End Get
	End Property

	Public ReadOnly Property Name As String
		Get
			Return Me._name
		End Get
	End Property

	Public ReadOnly Property Ordinal As Integer
		Get
			Return Me._ordinal
		End Get
	End Property

	Public ReadOnly Property Accessor As AccessorType
		Get
			Return Me._accessor
		End Get
	End Property

End Class
