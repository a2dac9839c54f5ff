''' <summary>
''' The table of the rows added or deleted since the last sync (SyncChange). Not synced itself.
''' DirtyRowColumn holds its columns in stored order.
''' </summary>
Friend Class DirtyRowsTable
	Inherits KeyedCollection(Of SyncChange)

	''' <summary>
	''' The eight entries follow the ordinals 0 to 7 given in DirtyRowColumn. A new column needs
	''' both a field there with the next ordinal and an entry here in that place. The list is shared
	''' by all instances and wrapped read-only, so ColumnsInternal cannot be changed through it.
	''' </summary>
	Private Shared ReadOnly _columns As IList(Of IColumn) = New List(Of IColumn) From {
		DirtyRowColumn.Guid, DirtyRowColumn.TableName, DirtyRowColumn.RowGuid, DirtyRowColumn.TransactionGuid,
		DirtyRowColumn.ReplacedWith, DirtyRowColumn.DateUtc, DirtyRowColumn.Usn, DirtyRowColumn.ChangeType}.AsReadOnly()
	''' <summary>
	''' Built on the first call to GetColumns and then reused.
	''' </summary>
	Private _columnSet As DirtyRowColumns

	Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		MyBase.New(context, provider)
	End Sub

	Protected Overrides ReadOnly Property NameCore As String
		Get
			' The same StringTable entry (1851) is the first argument of every DirtyRowColumn
			' field, so the table name and its columns' table must change together.
			Return StringTable.a(1851)
		End Get
	End Property

	Public Overrides ReadOnly Property Synced As Boolean
		Get
			' False keeps this table out of what is synced, like the dirty-columns table.
			Return False
		End Get
	End Property

	Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
		Get
			Return _columns
		End Get
	End Property

	Public Overrides Function CreateItem() As SyncChange
		Return SyncChange.CreateNew(Me.Database)
	End Function

	Public Overrides Function CreateItemFromRecord(ByVal data As DataRow) As SyncChange
		Return SyncChange.FromRecord(Me.Database, data)
	End Function

	Public Overrides Function CloneItem(ByVal item As SyncChange, Optional ByVal options As CopyOptions = CopyOptions.a) As SyncChange
		' Copies go through SyncChange.Duplicate with the same options and the table's Database.
		Return SyncChange.Duplicate(Me.Database, item, options)
	End Function

	Protected Overrides Function GetColumns() As IColumnSet(Of SyncChange)
		If Me._columnSet Is Nothing Then Me._columnSet = New DirtyRowColumns(Me)
		Return Me._columnSet
	End Function

	''' <summary>The typed columns of the table.</summary>
	Public NotInheritable Class DirtyRowColumns
		Inherits ColumnSetBase(Of SyncChange)

		Private _guid As GuidColumn(Of SyncChange)

		Public Sub New(ByVal table As DirtyRowsTable)
			MyBase.New(table)
		End Sub

		Public Overrides ReadOnly Property Guid As GuidColumn(Of SyncChange)
			Get
				' Fetched by position 0 and cached, which works only while Guid stays first in
				' _columns and keeps ordinal 0.
				If Me._guid Is Nothing Then Me._guid = Me.GetColumn(Of GuidColumn(Of SyncChange))(0)
				Return Me._guid
			End Get
		End Property

	End Class

	''' <summary>The table's columns, in stored order (each column's ordinal is its place).</summary>
	Public MustInherit Class DirtyRowColumn

		Protected Sub New()
		End Sub

		''' <summary>
		''' Guid is the only column with True as the fifth argument and with a Managed accessor; the
		''' other seven are Settable.
		''' </summary>
		Public Shared ReadOnly Guid As TableColumn = New TableColumn(StringTable.a(1851), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
		Public Shared ReadOnly TableName As TableColumn = New TableColumn(StringTable.a(1851), GetType(String), 1, StringTable.a(1206), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly RowGuid As TableColumn = New TableColumn(StringTable.a(1851), GetType(System.Guid), 2, StringTable.a(1241), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly TransactionGuid As TableColumn = New TableColumn(StringTable.a(1851), GetType(System.Guid?), 3, StringTable.a(1238), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' ReplacedWith sits between TransactionGuid and DateUtc here, so those two have ordinals 3
		''' and 5 rather than the 4 and 5 they have in the dirty-columns table.
		''' </summary>
		Public Shared ReadOnly ReplacedWith As TableColumn = New TableColumn(StringTable.a(1851), GetType(System.Guid?), 4, StringTable.a(1846), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' TransactionGuid, ReplacedWith and DateUtc are the nullable columns, and they are the
		''' only ones with False in both flags after Nothing.
		''' </summary>
		Public Shared ReadOnly DateUtc As TableColumn = New TableColumn(StringTable.a(1851), GetType(Date?), 5, StringTable.a(1089), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Usn As TableColumn = New TableColumn(StringTable.a(1851), GetType(Long), 6, StringTable.a(1223), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' Typed by the SyncChange.eOperation enum, this is the last column at ordinal 7; a column
		''' added after it takes ordinal 8.
		''' </summary>
		Public Shared ReadOnly ChangeType As TableColumn = New TableColumn(StringTable.a(1851), GetType(SyncChange.eOperation), 7, StringTable.a(1824), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))

	End Class

End Class
