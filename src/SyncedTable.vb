''' <summary>
''' A table of the open database that sync carries between the copies of a storage: the tables the
''' data models work on (All), seen as tables of FilterRecord whatever their record type. Rows are
''' read as copies, stored through the table (so the models and the window follow), and each change
''' set the table reports is handed to the watchers as its rows before and after (Nothing for a row
''' added or deleted).
''' </summary>
Friend MustInherit Class SyncedTable

	Protected Sub New()
	End Sub

	''' <summary>
	''' The synced tables of the context, in the order a whole database is logged: the value lists
	''' before the lists and tasks that refer to them, the tasks before their reminders, the saved
	''' filters before their conditions.
	''' </summary>
	Public Shared Function All(ByVal context As ConnectionContext) As IList(Of SyncedTable)
		Return New SyncedTable() {
			SyncedTable.For(context.Priorities), SyncedTable.For(context.Statuses), SyncedTable.For(context.Types),
			SyncedTable.For(context.Contexts), SyncedTable.For(context.Contacts), SyncedTable.For(context.Tree),
			SyncedTable.For(context.Tasks), SyncedTable.For(context.Recurrences), SyncedTable.For(context.Reminders),
			SyncedTable.For(context.Filters), SyncedTable.For(context.FilterDataColumnValue), SyncedTable.For(context.FilterDataDatetimeValue),
			SyncedTable.For(context.FilterDataForeignKey), SyncedTable.For(context.FilterDataReferenced)}
	End Function

	Private Shared Function [For](Of K As FilterRecord)(ByVal table As ArchivableCollection(Of K)) As SyncedTable
		Return New TableOf(Of K)(table)
	End Function

	''' <summary>The table's name, as stored.</summary>
	Public MustOverride ReadOnly Property Name As String

	''' <summary>The table's columns, in stored order.</summary>
	Public MustOverride ReadOnly Property Columns As ColumnList

	''' <summary>Copies of all the table's rows.</summary>
	Public MustOverride Function Rows() As IEnumerable(Of FilterRecord)

	''' <summary>A copy of the row with the key; Nothing when there is none.</summary>
	Public MustOverride Function Find(ByVal key As Guid) As FilterRecord

	''' <summary>A new row of the table.</summary>
	Public MustOverride Function Create() As FilterRecord

	''' <summary>Stores the row: adds it, replaces the row with its key, or removes it when it is marked deleted.</summary>
	Public MustOverride Sub Store(ByVal row As FilterRecord)

	''' <summary>Hands each change set the table reports to the handler: each changed row before and after.</summary>
	Public MustOverride Sub Watch(ByVal handler As Action(Of IList(Of Tuple(Of FilterRecord, FilterRecord))))

	''' <summary>A synced table over a table of records of type K.</summary>
	Private NotInheritable Class TableOf(Of K As FilterRecord)
		Inherits SyncedTable

		Private ReadOnly _table As ArchivableCollection(Of K)

		Public Sub New(ByVal table As ArchivableCollection(Of K))
			Me._table = table
		End Sub

		Public Overrides ReadOnly Property Name As String
			Get
				Return Me._table.Name
			End Get
		End Property

		Public Overrides ReadOnly Property Columns As ColumnList
			Get
				Return Me._table.Columns
			End Get
		End Property

		Public Overrides Function Rows() As IEnumerable(Of FilterRecord)
			Return Me._table.Cast(Of FilterRecord)().ToList()
		End Function

		Public Overrides Function Find(ByVal key As Guid) As FilterRecord
			If Not Me._table.InternalTable.ContainsKey(key) Then Return Nothing
			Return Me._table.InternalTable(key)
		End Function

		Public Overrides Function Create() As FilterRecord
			Return Me._table.CreateEntity()
		End Function

		Public Overrides Sub Store(ByVal row As FilterRecord)
			Me._table.InternalTable.AddRange(New K() {DirectCast(row, K)})
		End Sub

		Public Overrides Sub Watch(ByVal handler As Action(Of IList(Of Tuple(Of FilterRecord, FilterRecord))))
			AddHandler Me._table.s, Sub(sender As Object, changes As ChangeSet2(Of Guid, K)) handler(changes.b.Values.Select(Function(change As RowChange(Of Guid, K)) Tuple.Create(Of FilterRecord, FilterRecord)(change.RowBefore, change.RowAfter)).ToList())
		End Sub

	End Class

End Class
