''' <summary>
''' The table of the referenced-row filter conditions (ReferencedItem). ColumnDefinitions holds its
''' columns in stored order.
''' </summary>
Friend Class FilterDataReferencedTable
	Inherits KeyedCollection(Of ReferencedItem)

	''' <summary>
	''' The table's nine columns, shared by ColumnList and ColumnsInternal. Each column's position
	''' in this list must equal the ordinal it was built with (the third argument in
	''' ColumnDefinitions, 0 through 8), because records and GetColumn read columns by position. The
	''' list is read-only, so callers of ColumnList cannot reorder it.
	''' </summary>
	Private Shared ReadOnly _columns As IList(Of IColumn) = New List(Of IColumn) From {
		ColumnDefinitions.Guid, ColumnDefinitions.LogicGuid, ColumnDefinitions.Condition, ColumnDefinitions.ForeignTableName,
		ColumnDefinitions.ForeignColumn, ColumnDefinitions.Column1, ColumnDefinitions.Column1Value, ColumnDefinitions.Column1Condition,
		ColumnDefinitions.Trashed}.AsReadOnly()
	''' <summary>
	''' Made by GetColumns on its first call and reused after that.
	''' </summary>
	Private _columnSet As ReferencedColumns

	Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		MyBase.New(context, provider)
	End Sub

	''' <summary>The table's columns in stored order, for its records.</summary>
	Friend Shared ReadOnly Property ColumnList As IList(Of IColumn)
		Get
			Return _columns
		End Get
	End Property

	''' <summary>
	''' The same string-table entry (1613) that every column definition takes as its first argument.
	''' </summary>
	Protected Overrides ReadOnly Property NameCore As String
		Get
			Return StringTable.GetString(1613)
		End Get
	End Property

	Public Overrides ReadOnly Property Synced As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Trashed, the last column (ordinal 8).
	''' </summary>
	Public Overrides ReadOnly Property TrashedColumn As IColumn
		Get
			Return ColumnDefinitions.Trashed
		End Get
	End Property

	Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
		Get
			Return _columns
		End Get
	End Property

	''' <summary>
	''' A new record bound to this table's database.
	''' </summary>
	Public Overrides Function CreateItem() As ReferencedItem
		Return ReferencedItem.Create(Me.Database)
	End Function

	''' <summary>
	''' Builds a record from a stored row. The row's columns follow the order of _columns.
	''' </summary>
	Public Overrides Function CreateItemFromRecord(ByVal data As DataRow) As ReferencedItem
		Return ReferencedItem.FromRecord(Me.Database, data)
	End Function

	''' <summary>
	''' A copy of the item, bound to this table's database and made as the options say.
	''' </summary>
	Public Overrides Function CloneItem(ByVal item As ReferencedItem, Optional ByVal options As CopyOptions = CopyOptions.a) As ReferencedItem
		Return ReferencedItem.CopyFrom(Me.Database, item, options)
	End Function

	''' <summary>
	''' The first call creates the column set for this table, and later calls return that same set.
	''' </summary>
	Protected Overrides Function GetColumns() As IColumnSet(Of ReferencedItem)
		If Me._columnSet Is Nothing Then Me._columnSet = New ReferencedColumns(Me)
		Return Me._columnSet
	End Function

	''' <summary>The typed columns of the table.</summary>
	Public NotInheritable Class ReferencedColumns
		Inherits ColumnSetBase(Of ReferencedItem)

		Private _guid As GuidColumn(Of ReferencedItem)

		Public Sub New(ByVal table As FilterDataReferencedTable)
			MyBase.New(table)
		End Sub

		Public Overrides ReadOnly Property Guid As GuidColumn(Of ReferencedItem)
			Get
				' Position 0 is ColumnDefinitions.Guid. The column is looked up on the first read
				' and cached after that.
				If Me._guid Is Nothing Then Me._guid = Me.GetColumn(Of GuidColumn(Of ReferencedItem))(0)
				Return Me._guid
			End Get
		End Property

	End Class

	''' <summary>The table's columns, in stored order (each column's ordinal is its place).</summary>
	Public MustInherit Class ColumnDefinitions

		''' <summary>
		''' Protected, so that the class only holds the shared column definitions.
		''' </summary>
		Protected Sub New()
		End Sub

		Public Shared ReadOnly Guid As TableColumn = New TableColumn(StringTable.GetString(1613), GetType(System.Guid), 0, StringTable.GetString(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
		''' <summary>
		''' LogicGuid is the only column with a ColumnFormat. The format sets a cascading
		''' referential action and a non-unique index on this column.
		''' </summary>
		Public Shared ReadOnly LogicGuid As TableColumn = New TableColumn(StringTable.GetString(1613), GetType(System.Guid), 1, StringTable.GetString(1861), False, New ColumnFormat(StringTable.GetString(1904), Nothing, Nothing, Nothing, ReferentialAction.Cascade, 0, IndexKind.NonUnique), True, True, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' Typed as eFilterCondition, whose numbers are stored. Changing an enum value would change
		''' the meaning of existing rows.
		''' </summary>
		Public Shared ReadOnly Condition As TableColumn = New TableColumn(StringTable.GetString(1613), GetType(FilterConditions.eFilterCondition), 2, StringTable.GetString(1901), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly ForeignTableName As TableColumn = New TableColumn(StringTable.GetString(1613), GetType(String), 3, StringTable.GetString(1556), False, Nothing, False, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly ForeignColumn As TableColumn = New TableColumn(StringTable.GetString(1613), GetType(String), 4, StringTable.GetString(1618), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column1 As TableColumn = New TableColumn(StringTable.GetString(1613), GetType(String), 5, StringTable.GetString(1947), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column1Value As TableColumn = New TableColumn(StringTable.GetString(1613), GetType(String), 6, StringTable.GetString(1652), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' The comparison for Column1Value. It uses the same stored eFilterCondition numbers as
		''' Condition.
		''' </summary>
		Public Shared ReadOnly Column1Condition As TableColumn = New TableColumn(StringTable.GetString(1613), GetType(FilterConditions.eFilterCondition), 7, StringTable.GetString(1638), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Trashed As TableColumn = New TableColumn(StringTable.GetString(1613), GetType(Boolean), 8, StringTable.GetString(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))

	End Class

End Class
