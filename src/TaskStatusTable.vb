''' <summary>
''' The table of the task statuses, kept in positions (Position) among the records not in the trash.
''' ColumnDefinitions holds its columns in stored order.
''' </summary>
Friend Class TaskStatusTable
	Inherits PositionedTable(Of StatusInfo)

	''' <summary>
	''' One shared, read-only list serves every instance of the table. Its order (Guid, Name, Color,
	''' Position, NextSiblingGuid, Trashed) matches ordinals 0 to 5 in ColumnDefinitions. ColumnList
	''' and ColumnsInternal both hand out this same list, so any change to the column set must keep
	''' the list and the ordinals in step.
	''' </summary>
	Private Shared ReadOnly _columns As IList(Of IColumn) = New List(Of IColumn) From {
		ColumnDefinitions.Guid, ColumnDefinitions.Name, ColumnDefinitions.Color, ColumnDefinitions.Position,
		ColumnDefinitions.NextSiblingGuid, ColumnDefinitions.Trashed}.AsReadOnly()
	''' <summary>
	''' Position is the only positioning column, the same column DefaultPositionColumn returns.
	''' </summary>
	Private Shared ReadOnly _positionColumns As IList(Of IColumn) = New List(Of IColumn) From {ColumnDefinitions.Position}.AsReadOnly()
	''' <summary>
	''' Stays Nothing until Columns is first read, then holds that one StatusColumns for the table's
	''' life.
	''' </summary>
	Private _columnSet As StatusColumns

	Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		MyBase.New(context, provider)
	End Sub

	''' <summary>The table's columns in stored order, for its records.</summary>
	Friend Shared ReadOnly Property ColumnList As IList(Of IColumn)
		Get
			Return _columns
		End Get
	End Property

	Protected Overrides ReadOnly Property NameCore As String
		Get
			' The same StringTable entry is the first argument of every column in
			' ColumnDefinitions, which ties each column to this table's name.
			Return StringTable.a(1571)
		End Get
	End Property

	Public Overrides ReadOnly Property Synced As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DefaultPositionColumn As IColumn
		Get
			Return ColumnDefinitions.Position
		End Get
	End Property

	Public Overrides ReadOnly Property TrashedColumn As IColumn
		Get
			Return ColumnDefinitions.Trashed
		End Get
	End Property

	Public Overrides ReadOnly Property PositionColumns As IList(Of IColumn)
		Get
			Return _positionColumns
		End Get
	End Property

	Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
		Get
			Return _columns
		End Get
	End Property

	Public Overrides Function CreateItem() As StatusInfo
		' Each factory passes the table's Database, so every status item is made for the database
		' this table belongs to.
		Return StatusInfo.Create(Me.Database)
	End Function

	Public Overrides Function CreateItemFromRecord(ByVal data As DataRow) As StatusInfo
		Return StatusInfo.FromRecord(Me.Database, data)
	End Function

	Public Overrides Function CloneItem(ByVal item As StatusInfo, Optional ByVal options As CopyOptions = CopyOptions.a) As StatusInfo
		Return StatusInfo.CopyFrom(Me.Database, item, options)
	End Function

	''' <summary>The typed columns, for conditions on the records.</summary>
	Public ReadOnly Property Columns As StatusColumns
		Get
			' Lazy: the first read makes one StatusColumns for this table, and GetColumns returns
			' that same instance afterwards.
			If Me._columnSet Is Nothing Then Me._columnSet = New StatusColumns(Me)
			Return Me._columnSet
		End Get
	End Property

	Protected Overrides Function GetColumns() As IColumnSet(Of StatusInfo)
		Return Me.Columns
	End Function

	''' <summary>The typed columns of the table.</summary>
	Public NotInheritable Class StatusColumns
		Inherits ColumnSetBase2(Of StatusInfo)

		Private _guid As GuidColumn(Of StatusInfo)
		Private _name As StringColumn(Of StatusInfo)

		Public Sub New(ByVal table As TaskStatusTable)
			MyBase.New(table)
		End Sub

		Public Overrides ReadOnly Property Guid As GuidColumn(Of StatusInfo)
			Get
				' Index 0 is the Guid column's ordinal. The result is cached, so the lookup runs
				' only on the first read.
				If Me._guid Is Nothing Then Me._guid = Me.a(Of GuidColumn(Of StatusInfo))(0)
				Return Me._guid
			End Get
		End Property

		Public ReadOnly Property Name As StringColumn(Of StatusInfo)
			Get
				' Index 1 matches the Name column's ordinal.
				If Me._name Is Nothing Then Me._name = Me.a(Of StringColumn(Of StatusInfo))(1)
				Return Me._name
			End Get
		End Property

	End Class

	''' <summary>The table's columns, in stored order (each column's ordinal is its place).</summary>
	Public MustInherit Class ColumnDefinitions

		''' <summary>
		''' Protected on a MustInherit class, so the class is never created; only its shared fields
		''' are used.
		''' </summary>
		Protected Sub New()
		End Sub

		''' <summary>
		''' The first read of any field here runs all six initializers in declaration order, so
		''' every column exists before _columns reads it. The ordinals 0 to 5 must keep matching the
		''' place of each column in _columns.
		''' </summary>
		Public Shared ReadOnly Guid As TableColumn = New TableColumn(StringTable.a(1571), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
		Public Shared ReadOnly Name As TableColumn = New TableColumn(StringTable.a(1571), GetType(String), 1, StringTable.a(730), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Color As TableColumn = New TableColumn(StringTable.a(1571), GetType(Integer), 2, StringTable.a(1501), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' Position and Trashed take the same last three arguments, with True twice and Managed
		''' access. Name and Color are Settable.
		''' </summary>
		Public Shared ReadOnly Position As TableColumn = New TableColumn(StringTable.a(1571), GetType(Integer), 3, StringTable.a(1345), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))
		''' <summary>
		''' This is the only nullable column type in the table, and the only column with False as
		''' its seventh argument.
		''' </summary>
		Public Shared ReadOnly NextSiblingGuid As TableColumn = New TableColumn(StringTable.a(1571), GetType(System.Guid?), 4, StringTable.a(1406), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Trashed As TableColumn = New TableColumn(StringTable.a(1571), GetType(Boolean), 5, StringTable.a(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))

	End Class

End Class
