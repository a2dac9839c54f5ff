''' <summary>
''' The table of the columns changed since the last sync (DirtyColumnRecord): one record per changed
''' column of a row. Not synced itself. xop holds its columns in stored order.
''' </summary>
Friend Class DirtyColumnsTable
	Inherits KeyedCollection(Of DirtyColumnRecord)

	''' <summary>
	''' The entries follow the ordinals 0 to 6 given in xop. A new column needs both an xop field
	''' with the next ordinal and an entry here in that place. The list is built once for all
	''' instances and wrapped read-only, so ColumnsInternal cannot be changed through it.
	''' </summary>
	Private Shared ReadOnly _columns As IList(Of IColumn) = New List(Of IColumn) From {
		xop.Guid, xop.TableName, xop.ColumnName, xop.RowGuid, xop.TransactionGuid, xop.DateUtc, xop.Usn}.AsReadOnly()
	''' <summary>
	''' Built on the first call to GetColumns and reused after that.
	''' </summary>
	Private _columnSet As DirtyColumnColumns

	Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		MyBase.New(context, provider)
	End Sub

	Protected Overrides ReadOnly Property NameCore As String
		Get
			' The same StringTable entry (1156) is the first argument of every xop column and the
			' table name in DirtyColumnsTableModel, so these must change together.
			Return StringTable.a(1156)
		End Get
	End Property

	Public Overrides ReadOnly Property Synced As Boolean
		Get
			Return False
		End Get
	End Property

	Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
		Get
			Return _columns
		End Get
	End Property

	Public Overrides Function CreateItem() As DirtyColumnRecord
		' Each record factory passes the table's Database, so the records it makes belong to this
		' table's database.
		Return DirtyColumnRecord.CreateNew(Me.Database)
	End Function

	Public Overrides Function CreateItemFromRecord(ByVal data As DataRow) As DirtyColumnRecord
		Return DirtyColumnRecord.FromRecord(Me.Database, data)
	End Function

	Public Overrides Function CloneItem(ByVal item As DirtyColumnRecord, Optional ByVal options As CopyOptions = CopyOptions.a) As DirtyColumnRecord
		Return DirtyColumnRecord.Clone(Me.Database, item, options)
	End Function

	Protected Overrides Function GetColumns() As IColumnSet(Of DirtyColumnRecord)
		If Me._columnSet Is Nothing Then Me._columnSet = New DirtyColumnColumns(Me)
		Return Me._columnSet
	End Function

	''' <summary>The typed columns of the table.</summary>
	Public NotInheritable Class DirtyColumnColumns
		Inherits ColumnSetBase(Of DirtyColumnRecord)

		Private _guid As GuidColumn(Of DirtyColumnRecord)

		Public Sub New(ByVal table As DirtyColumnsTable)
			MyBase.New(table)
		End Sub

		Public Overrides ReadOnly Property Guid As GuidColumn(Of DirtyColumnRecord)
			Get
				' Fetched by position 0 and cached, which works only while Guid stays first in
				' _columns and keeps ordinal 0.
				If Me._guid Is Nothing Then Me._guid = Me.GetColumn(Of GuidColumn(Of DirtyColumnRecord))(0)
				Return Me._guid
			End Get
		End Property

	End Class

	''' <summary>The table's columns, in stored order (each column's ordinal is its place).</summary>
	Public MustInherit Class xop

		Protected Sub New()
		End Sub

		''' <summary>
		''' Guid is the only column with True as the fifth argument and with a Managed accessor;
		''' every other column is Settable.
		''' </summary>
		Public Shared ReadOnly Guid As TableColumn = New TableColumn(StringTable.a(1156), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
		Public Shared ReadOnly TableName As TableColumn = New TableColumn(StringTable.a(1156), GetType(String), 1, StringTable.a(1206), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly ColumnName As TableColumn = New TableColumn(StringTable.a(1156), GetType(String), 2, StringTable.a(1197), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly RowGuid As TableColumn = New TableColumn(StringTable.a(1156), GetType(System.Guid), 3, StringTable.a(1241), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' TransactionGuid and DateUtc are the nullable columns, and they are the only ones with
		''' False in both flags after Nothing.
		''' </summary>
		Public Shared ReadOnly TransactionGuid As TableColumn = New TableColumn(StringTable.a(1156), GetType(System.Guid?), 4, StringTable.a(1238), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly DateUtc As TableColumn = New TableColumn(StringTable.a(1156), GetType(Date?), 5, StringTable.a(1089), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' Usn is the last column at ordinal 6; a column added after it takes ordinal 7.
		''' </summary>
		Public Shared ReadOnly Usn As TableColumn = New TableColumn(StringTable.a(1156), GetType(Long), 6, StringTable.a(1223), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))

	End Class

End Class
