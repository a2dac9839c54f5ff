''' <summary>
''' The base of the program's tables of records (K), keyed by the records' Guid. The rows live in
''' InternalTable, a cache over the storage the ItemProvider gives (memory, or the database file);
''' AbstractTable shows the same rows as a table of FilterRecord. The table handles its own rows
''' (IRowAccessor): keys, copies, values by column, order by the position columns, deletion and
''' changed columns.
''' Tables override one name of each role, and the base calls whichever is overridden:
''' CreateEntity / CreateItem / CreateRecord / CreateRow / CreateDefault make a new record;
''' CreateFromRecord / CreateFromRow / CreateItemFromRecord / ReadRow / RecordFromRow / Load read one
''' from a stored row; CloneItem / CreateOrdered / CreateChild / CloneRecord / CloneRow / CopyRecord
''' / CopyWith copy one (by default the record copies itself); GetGuid / GetId / ReadGuid read a
''' stored row's key (by default from the primary key column); GetColumns / GetMap / GetAccessors /
''' GetColumnAccessor / GetColumnSet / CreateMapping give the typed columns (CND).
''' </summary>
Friend MustInherit Class ArchivableCollection(Of K As FilterRecord)
	Implements IRowAccessor(Of Guid, K), IRowKeyMapper(Of Guid, K), IEnumerable(Of K)

	Private ReadOnly _context As ConnectionContext
	Private ReadOnly _provider As ItemProvider
	Private _columns As ColumnCollection
	Private _internalTable As CachedRowTable(Of Guid, K)
	Private _abstractTable As TableBase2(Of FilterRecord)
	Private _columnSet As IColumnSet(Of K)
	Private _comparer As IComparer(Of K)
	Private _archiveStep As ArchiveStepBase

	Protected Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		ArgumentGuard.c(provider, StringTable.a(7220))
		Me._context = context
		Me._provider = provider
	End Sub

#Region "Context"

	''' <summary>The connection context the table's records belong to.</summary>
	Public ReadOnly Property Database As ConnectionContext
		Get
			Return Me._context
		End Get
	End Property

	''' <summary>The same as Database.</summary>
	Protected ReadOnly Property Context As ConnectionContext
		Get
			Return Me._context
		End Get
	End Property

	''' <summary>The same as Database.</summary>
	Protected ReadOnly Property aaih As ConnectionContext
		Get
			Return Me._context
		End Get
	End Property

	''' <summary>The same as Database (the name the recurrences table uses).</summary>
	Protected ReadOnly Property Application As ConnectionContext
		Get
			Return Me._context
		End Get
	End Property

	''' <summary>Where the table's rows are kept.</summary>
	Public ReadOnly Property Provider As ItemProvider
		Get
			Return Me._provider
		End Get
	End Property

#End Region

#Region "Description"

	''' <summary>The table's name, as stored.</summary>
	Public ReadOnly Property Name As String
		Get
			Return Me.NameCore
		End Get
	End Property

	Protected MustOverride ReadOnly Property NameCore As String

	''' <summary>True when the table takes part in sync.</summary>
	Public MustOverride ReadOnly Property Synced As Boolean

	''' <summary>The table's columns, in stored order.</summary>
	Protected MustOverride ReadOnly Property ColumnsInternal As IList(Of IColumn)

	''' <summary>The table's columns, in stored order, with the primary key and by name.</summary>
	Public ReadOnly Property Columns As ColumnList
		Get
			If Me._columns Is Nothing Then Me._columns = New ColumnCollection(Me.ColumnsInternal)
			Return Me._columns
		End Get
	End Property

	''' <summary>The column that marks records as trashed; Nothing when records cannot be trashed.</summary>
	Public Overridable ReadOnly Property TrashedColumn As IColumn
		Get
			Return Nothing
		End Get
	End Property

	''' <summary>The columns that give the records' positions; none by default.</summary>
	Public Overridable ReadOnly Property PositionColumns As IList(Of IColumn)
		Get
			Return New List(Of IColumn)().AsReadOnly()
		End Get
	End Property

	''' <summary>The checks the table's rows must pass after each store; none by default.</summary>
	Protected Overridable ReadOnly Property AssertQueriesCore As IEnumerable(Of AssertQuery)
		Get
			Return Enumerable.Empty(Of AssertQuery)()
		End Get
	End Property

	''' <summary>The checks the table's rows must pass after each store.</summary>
	Friend ReadOnly Property AssertQueries As IEnumerable(Of AssertQuery)
		Get
			Return Me.AssertQueriesCore
		End Get
	End Property

	''' <summary>The typed columns of the table.</summary>
	Public ReadOnly Property CND As IColumnSet(Of K)
		Get
			If Me._columnSet Is Nothing Then Me._columnSet = Me.GetColumns()
			Return Me._columnSet
		End Get
	End Property

#End Region

#Region "Rows"

	''' <summary>The table's rows, kept in memory over their storage.</summary>
	Public ReadOnly Property InternalTable As CachedRowTable(Of Guid, K)
		Get
			If Me._internalTable Is Nothing Then Me._internalTable = New RecordCache(Me, Me._provider.CreateStorage(Of K)(Me))
			Return Me._internalTable
		End Get
	End Property

	''' <summary>The table's rows seen as a table of FilterRecord.</summary>
	Public ReadOnly Property AbstractTable As TableBase2(Of FilterRecord)
		Get
			If Me._abstractTable Is Nothing Then Me._abstractTable = New TableBase2(Of FilterRecord)(New ProjectedTable(Of Guid, FilterRecord, K)(Me.InternalTable))
			Return Me._abstractTable
		End Get
	End Property

	''' <summary>Raised with the rows changed in the table.</summary>
	Public Custom Event s As RowsChangedHandler(Of Guid, K)
		AddHandler(ByVal value As RowsChangedHandler(Of Guid, K))
			AddHandler Me.InternalTable.RowsChanged, value
		End AddHandler
		RemoveHandler(ByVal value As RowsChangedHandler(Of Guid, K))
			RemoveHandler Me.InternalTable.RowsChanged, value
		End RemoveHandler
		RaiseEvent(ByVal sender As Object, ByVal changes As ChangeSet2(Of Guid, K))
		End RaiseEvent
	End Event

	''' <summary>The table's records, in the table's order.</summary>
	Public Function GetEnumerator() As IEnumerator(Of K) Implements IEnumerable(Of K).GetEnumerator
		Return Me.InternalTable.GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

	''' <summary>
	''' The table's one record, for tables that hold a single one; when there is none yet, a new
	''' record is made, stored and returned.
	''' </summary>
	Public Function GetData() As K
		For Each record As K In Me
			Return record
		Next
		Dim created As K = Me.CreateEntity()
		Me.InternalTable.AddRange(New K() {created})
		Return Me.InternalTable(created.Guid)
	End Function

	''' <summary>
	''' The first record of the table with this table's name in the data set; found tells whether
	''' there was one.
	''' </summary>
	Protected Overridable Function FindFirstByName(ByVal dataSet As IDataSet(Of Guid, FilterRecord), ByRef found As Boolean) As K
		ArgumentGuard.c(dataSet, StringTable.a(7220))
		Dim table As DataTable(Of Guid, FilterRecord) = Nothing
		found = False
		If Not dataSet.ql(Me.Name, table) Then Return Nothing
		For Each record As FilterRecord In table
			found = True
			Return DirectCast(record, K)
		Next
		Return Nothing
	End Function

	''' <summary>The first record of the table of this name in the data set, for the table's storage.</summary>
	Friend Function FindFirst(ByVal dataSet As IDataSet(Of Guid, FilterRecord), ByRef found As Boolean) As K
		Return Me.FindFirstByName(dataSet, found)
	End Function

	''' <summary>A query of the records the filter selects (all for Nothing); see TableQuery.</summary>
	Public Function QueryByFilter(ByVal where As IFilter(Of K)) As TableQuery(Of K)
		Return New TableQuery(Of K)(Me, If(where Is Nothing, Nothing, where.Expression))
	End Function

	''' <summary>A query of the records the expression selects (all for Nothing); see TableQuery.</summary>
	Public Function Query(Optional ByVal where As Expression2 = Nothing) As TableQuery(Of K)
		Return New TableQuery(Of K)(Me, where)
	End Function

	''' <summary>
	''' The rows to store when the given rows are stored: by default just these. Positioned tables
	''' add the rows whose positions move.
	''' </summary>
	Protected Overridable Function ArrangeRows(ByVal rows As IList(Of K)) As IList(Of K)
		Return rows
	End Function

#End Region

#Region "Record roles"

	''' <summary>A new record.</summary>
	Public Overridable Function CreateEntity() As K
		Return Me.CreateItem()
	End Function

	Public Overridable Function CreateItem() As K
		Return Me.CreateRecord()
	End Function

	Public Overridable Function CreateRecord() As K
		Return Me.CreateRow()
	End Function

	Public Overridable Function CreateRow() As K
		Return Me.CreateDefault()
	End Function

	Public Overridable Function CreateDefault() As K
		Throw New NotSupportedException(String.Format(StringTable.a(296412), Me.GetType().Name))
	End Function

	''' <summary>The record a stored row holds.</summary>
	Public Overridable Function CreateFromRecord(ByVal row As DataRow) As K
		Return Me.CreateFromRow(row)
	End Function

	Public Overridable Function CreateFromRow(ByVal row As DataRow) As K
		Return Me.CreateItemFromRecord(row)
	End Function

	Public Overridable Function CreateItemFromRecord(ByVal row As DataRow) As K
		Return Me.ReadRow(row)
	End Function

	Public Overridable Function ReadRow(ByVal row As DataRow) As K
		Return Me.RecordFromRow(row)
	End Function

	Public Overridable Function RecordFromRow(ByVal row As DataRow) As K
		Return Me.Load(row)
	End Function

	Public Overridable Function Load(ByVal row As DataRow) As K
		Throw New NotSupportedException(String.Format(StringTable.a(296412), Me.GetType().Name))
	End Function

	''' <summary>A copy of the record, made as the options say.</summary>
	Public Overridable Function CloneItem(ByVal item As K, Optional ByVal options As CopyOptions = CopyOptions.a) As K
		Return Me.CreateOrdered(item, options)
	End Function

	Public Overridable Function CreateOrdered(ByVal item As K, Optional ByVal options As CopyOptions = CopyOptions.a) As K
		Return Me.CreateChild(item, options)
	End Function

	Public Overridable Function CreateChild(ByVal item As K, Optional ByVal options As CopyOptions = CopyOptions.a) As K
		Return Me.CloneRecord(item, options)
	End Function

	Public Overridable Function CloneRecord(ByVal item As K, Optional ByVal options As CopyOptions = CopyOptions.None) As K
		Return Me.CloneRow(item, options)
	End Function

	Public Overridable Function CloneRow(ByVal item As K, Optional ByVal options As CopyOptions = CopyOptions.None) As K
		Return Me.CopyRecord(item, options)
	End Function

	Public Overridable Function CopyRecord(ByVal item As K, Optional ByVal options As CopyOptions = CopyOptions.None) As K
		Return Me.CopyWith(item, options)
	End Function

	''' <summary>By default the record copies itself.</summary>
	Public Overridable Function CopyWith(ByVal item As K, Optional ByVal options As CopyOptions = CopyOptions.None) As K
		ArgumentGuard.c(item, StringTable.a(7560))
		Return DirectCast(item.CreateCopy(options), K)
	End Function

	''' <summary>The key of a stored row.</summary>
	Public Overridable Function GetGuid(ByVal row As DataRow) As Guid
		Return Me.GetId(row)
	End Function

	Public Overridable Function GetId(ByVal row As DataRow) As Guid
		Return Me.ReadGuid(row)
	End Function

	''' <summary>By default the value of the primary key column.</summary>
	Public Overridable Function ReadGuid(ByVal row As DataRow) As Guid
		ArgumentGuard.c(row, StringTable.a(7560))
		Return CType(row(Me.Columns.PrimaryKey), Guid)
	End Function

	''' <summary>The typed columns of the table.</summary>
	Protected Overridable Function GetColumns() As IColumnSet(Of K)
		Return Me.GetMap()
	End Function

	Protected Overridable Function GetMap() As IColumnSet(Of K)
		Return Me.GetAccessors()
	End Function

	Protected Overridable Function GetAccessors() As IColumnSet(Of K)
		Return Me.GetColumnAccessor()
	End Function

	Protected Overridable Function GetColumnAccessor() As IColumnSet(Of K)
		Return Me.GetColumnSet()
	End Function

	Protected Overridable Function GetColumnSet() As IColumnSet(Of K)
		Return Me.CreateMapping()
	End Function

	Protected Overridable Function CreateMapping() As IColumnSet(Of K)
		Throw New NotSupportedException(String.Format(StringTable.a(296412), Me.GetType().Name))
	End Function

	''' <summary>The record a stored row holds, read as stored: not new and without changed columns.</summary>
	Friend Function ReadStoredRecord(ByVal row As DataRow) As K
		Dim record As K = Me.CreateFromRecord(row)
		record.MarkStored(Nothing)
		Return record
	End Function

#End Region

#Region "Row handling"

	''' <summary>Orders the records by their position columns, then by key.</summary>
	Public ReadOnly Property Comparer As IComparer(Of K) Implements IRowAccessor(Of Guid, K).Comparer
		Get
			If Me._comparer Is Nothing Then
				Dim positions As IList(Of IColumn) = Me.PositionColumns
				Me._comparer = CollectionUtilities.CreateComparer(Of K)(
					Function(x As K, y As K) As Integer
						For Each column As IColumn In positions
							Dim a As Object = x.GetField(column)
							Dim b As Object = y.GetField(column)
							If a Is Nothing OrElse b Is Nothing Then
								If a IsNot Nothing Then Return 1
								If b IsNot Nothing Then Return -1
							Else
								Dim order As Integer = BinaryBinaryValueExpression.CompareValues(a, b)
								If order <> 0 Then Return order
							End If
						Next
						Return x.Guid.CompareTo(y.Guid)
					End Function)
			End If
			Return Me._comparer
		End Get
	End Property

	Public ReadOnly Property IsArchiveImplemented As Boolean Implements IRowAccessor(Of Guid, K).IsArchiveImplemented
		Get
			Return Me._archiveStep IsNot Nothing AndAlso Me._archiveStep.IsArchiveImplemented
		End Get
	End Property

	Public Function cj(ByVal row As K) As Boolean Implements IRowAccessor(Of Guid, K).cj
		Return Me._archiveStep IsNot Nothing AndAlso Me._archiveStep.ArchiveItem(row)
	End Function

	Public Function dc(ByVal row As K) As Guid Implements IRowAccessor(Of Guid, K).dc
		Return row.Guid
	End Function

	''' <summary>The record's key, as trees over the table read it.</summary>
	Public Function GetID(ByVal row As K) As Guid Implements IRowKeyMapper(Of Guid, K).GetID
		Return row.Guid
	End Function

	Public Function de(ByVal row As K, ByVal options As CopyOptions) As K Implements IRowAccessor(Of Guid, K).de
		Return Me.CloneItem(row, options)
	End Function

	Public Function df(ByVal row As K, ByVal column As IColumn) As Object Implements IRowAccessor(Of Guid, K).df
		Return row.GetField(column)
	End Function

	Public Function GetValue(ByVal row As K, ByVal column As IColumn) As Object Implements IRowAccessor(Of Guid, K).GetValue
		Return row.GetField(column)
	End Function

	Public Function dh(ByVal row As K) As IEnumerable(Of IColumn) Implements IRowAccessor(Of Guid, K).dh
		Return Me.Columns
	End Function

	Public Sub di(ByVal row As K, ByVal column As IColumn, ByVal value As Object) Implements IRowAccessor(Of Guid, K).di
		row.SetField(column, value)
	End Sub

	Public Function dj(ByVal row As K) As Boolean Implements IRowAccessor(Of Guid, K).dj
		Return row.IsDeleted
	End Function

	Public Sub dm(ByVal row As K, ByVal changedColumns As IColumn()) Implements IRowAccessor(Of Guid, K).dm
		row.MarkStored(changedColumns)
	End Sub

#End Region

	''' <summary>
	''' Decides for the records of a collection whether each can be archived. A step registers itself
	''' with its collection when made; by default nothing is archived.
	''' </summary>
	Friend MustInherit Class ArchiveStepBase

		Private ReadOnly _collection As ArchivableCollection(Of K)

		Protected Sub New(ByVal collection As ArchivableCollection(Of K))
			ArgumentGuard.c(collection, StringTable.a(7220))
			Me._collection = collection
			collection._archiveStep = Me
		End Sub

		''' <summary>True when the step archives records at all.</summary>
		Public Overridable ReadOnly Property IsArchiveImplemented As Boolean
			Get
				Return False
			End Get
		End Property

		''' <summary>True when the record is to be archived.</summary>
		Public Overridable Function ArchiveItem(ByVal item As K) As Boolean
			Return False
		End Function

	End Class

	''' <summary>
	''' The cache of the collection's rows: rows stored through it are first arranged by the
	''' collection (positions), and the collection's checks run after each store.
	''' </summary>
	Private NotInheritable Class RecordCache
		Inherits CachedRowTable(Of Guid, K)

		Private ReadOnly _owner As ArchivableCollection(Of K)

		Public Sub New(ByVal owner As ArchivableCollection(Of K), ByVal storage As DataTable(Of Guid, K))
			MyBase.New(storage, True)
			Me._owner = owner
		End Sub

		Protected Overrides Sub AddRangeCore(ByVal rows As IEnumerable(Of K))
			MyBase.AddRangeCore(Me._owner.ArrangeRows(CollectionHelper.ToReadOnlyList(Of K)(rows)))
			For Each check As AssertQuery In Me._owner.AssertQueries
				check.Verify(Of Guid, K)(Me)
			Next
		End Sub

	End Class

End Class
