''' <summary>
''' The reminders table: when the program reminds of a task (Assignee records). A connection
''' context makes one (ConnectionContext.Reminders). CreateItem gives a new reminder, to be
''' stored with InternalTable.AddRange once its task is set.
''' </summary>
Friend Class ReminderStore
	Inherits ArchivableCollection(Of Assignee)

	''' <summary>
	''' One shared read-only list serves every instance. ColumnList and ColumnsInternal both return
	''' it. Its order must match the ordinals 0 to 7 in ColumnDefinitions, and AsReadOnly keeps
	''' callers from adding or removing columns.
	''' </summary>
	Private Shared ReadOnly _columns As IList(Of IColumn) = New List(Of IColumn) From {
		ColumnDefinitions.Guid, ColumnDefinitions.TaskGuid, ColumnDefinitions.Type, ColumnDefinitions.DateTime,
		ColumnDefinitions.Column4431, ColumnDefinitions.Column4475, ColumnDefinitions.CreationDate,
		ColumnDefinitions.Trashed}.AsReadOnly()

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
			' This is the same entry, 4396, that every TableColumn in ColumnDefinitions gets as
			' its table name.
			Return StringTable.a(4396)
		End Get
	End Property

	Public Overrides ReadOnly Property Synced As Boolean
		Get
			' The value is fixed: this table is always reported as synced, whatever the context or
			' provider.
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property TrashedColumn As IColumn
		Get
			' This is the same Trashed instance that ends the column list, ordinal 7.
			Return ColumnDefinitions.Trashed
		End Get
	End Property

	Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
		Get
			Return _columns
		End Get
	End Property

	Public Overrides Function CreateItem() As Assignee
		' CreateItem, CreateItemFromRecord and CloneItem all pass this store's Database to the
		' matching Assignee factory. Cloning with no options given uses CopyOptions.a.
		Return Assignee.Create(Me.Database)
	End Function

	Public Overrides Function CreateItemFromRecord(ByVal data As DataRow) As Assignee
		Return Assignee.FromRecord(Me.Database, data)
	End Function

	Public Overrides Function CloneItem(ByVal item As Assignee, Optional ByVal options As CopyOptions = CopyOptions.a) As Assignee
		Return Assignee.CopyFrom(Me.Database, item, options)
	End Function

	''' <summary>The table's columns, in stored order (each column's ordinal is its place).</summary>
	Public MustInherit Class ColumnDefinitions

		Protected Sub New()
		End Sub

		''' <summary>
		''' Each column gets the table name entry 4396, a CLR type, its ordinal and a name entry.
		''' Guid and Trashed are Managed, while the other six are Settable. DateTime is the only
		''' Date? column and the only one with False in the seventh argument.
		''' </summary>
		Public Shared ReadOnly Guid As TableColumn = New TableColumn(StringTable.a(4396), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
		Public Shared ReadOnly TaskGuid As TableColumn = New TableColumn(StringTable.a(4396), GetType(System.Guid), 1, StringTable.a(4442), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Type As TableColumn = New TableColumn(StringTable.a(4396), GetType(Integer), 2, StringTable.a(673), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly DateTime As TableColumn = New TableColumn(StringTable.a(4396), GetType(Date?), 3, StringTable.a(4433), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column4431 As TableColumn = New TableColumn(StringTable.a(4396), GetType(Integer), 4, StringTable.a(4431), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column4475 As TableColumn = New TableColumn(StringTable.a(4396), GetType(Boolean), 5, StringTable.a(4475), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly CreationDate As TableColumn = New TableColumn(StringTable.a(4396), GetType(Date), 6, StringTable.a(1292), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Trashed As TableColumn = New TableColumn(StringTable.a(4396), GetType(Boolean), 7, StringTable.a(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))

	End Class

End Class
