''' <summary>
''' The table of tasks. Each record (TaskItem2) is a task of a to-do list (TreeGuid), under its
''' parent task (ParentGuid) or at the top of the list, kept in positions among its siblings
''' (Position, counted per list and parent). StandardColumns holds the table's columns in their
''' stored order; a task's note is kept in the columns NoteSettings names.
''' </summary>
Friend Class ColumnCatalog
	Inherits PositionedTable(Of TaskItem2)

	''' <summary>
	''' Which of a task's two time columns a filter condition reads: the estimate (Primary) or the
	''' time spent (Secondary). The time left is Primary minus Secondary.
	''' </summary>
	Public Enum ColumnKind
		''' <summary>
		''' Primary has the value 0, the enum's default. ColumnBase.ColumnName maps Primary to the
		''' name of TimeEstimate and every other kind to TimeSpent, so a new member added here would
		''' also read TimeSpent.
		''' </summary>
		Primary
		''' <summary>
		''' ColumnBase.ValidateSource compares a stored condition row's column names with the names
		''' these kinds map to. Changing the column a kind maps to makes condition rows already
		''' stored fail validation.
		''' </summary>
		Secondary
	End Enum

	''' <summary>
	''' Each column's place in this list equals the ordinal passed to its TableColumn, 0 through 51,
	''' with no gaps. A new column must be appended here and take the next ordinal, 52. AsReadOnly
	''' keeps holders of ColumnList from reordering or editing the shared list.
	''' </summary>
	Private Shared ReadOnly _columns As IList(Of IColumn) = New List(Of IColumn) From {
		StandardColumns.Guid, StandardColumns.TreeGuid, StandardColumns.ParentGuid,
		StandardColumns.Expanded, StandardColumns.ManualSort, StandardColumns.Name,
		StandardColumns.Done, StandardColumns.StatusGuid, StandardColumns.PriorityGuid,
		StandardColumns.TypeGuid, StandardColumns.ContextGuid, StandardColumns.DueDate,
		StandardColumns.StartDate, StandardColumns.CompletionDate, StandardColumns.Column2500,
		StandardColumns.Column2548, StandardColumns.TimeEstimate, StandardColumns.TimeSpent,
		StandardColumns.PercentDone, StandardColumns.NoteComplete, StandardColumns.NoteDocx,
		StandardColumns.NoteText, StandardColumns.NoteSelectionStart, StandardColumns.NoteView,
		StandardColumns.CreationDate, StandardColumns.ChangeDate, StandardColumns.ArchivedPath,
		StandardColumns.Column2195, StandardColumns.Column2189, StandardColumns.Column2224,
		StandardColumns.Position, StandardColumns.NextSiblingGuid, StandardColumns.Trashed,
		StandardColumns.EmailNotification, StandardColumns.EmailNotificationToAssignee,
		StandardColumns.Column2834, StandardColumns.Column2822, StandardColumns.Column2861,
		StandardColumns.Column2903, StandardColumns.Column2937, StandardColumns.Column2917,
		StandardColumns.IsArchived, StandardColumns.Column2981, StandardColumns.Column3023,
		StandardColumns.Column3057, StandardColumns.Column2578, StandardColumns.Column2623,
		StandardColumns.Column2593, StandardColumns.Column2632, StandardColumns.Column2673,
		StandardColumns.Column2716, StandardColumns.Column2692}.AsReadOnly()
	''' <summary>
	''' Position is the only position column. It is also DefaultPositionColumn, and ListScope
	''' narrows the tasks it is counted among.
	''' </summary>
	Private Shared ReadOnly _positionColumns As IList(Of IColumn) = New List(Of IColumn) From {StandardColumns.Position}.AsReadOnly()

	''' <summary>The table's columns in stored order, for its records.</summary>
	Friend Shared ReadOnly Property ColumnList As IList(Of IColumn)
		Get
			' This is the same list object that ColumnsInternal returns, so the column order seen
			' from outside and by the table itself cannot differ.
			Return _columns
		End Get
	End Property

	''' <summary>The columns that keep a task's note.</summary>
	Public Shared ReadOnly NoteSettings As qh = New qh With {.IsCompleteColumn = StandardColumns.NoteComplete, .DataColumn = StandardColumns.NoteDocx, .TextColumn = StandardColumns.NoteText, .SelectionStartColumn = StandardColumns.NoteSelectionStart, .ViewModeColumn = StandardColumns.NoteView}

	''' <summary>
	''' Built on the first read of Columns and then kept, so each table instance has one map.
	''' </summary>
	Private _columnMap As TaskColumnMap

	''' <summary>The tasks of the context. Tasks are archived by their own flag (ArchiveItemsStep).</summary>
	Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		MyBase.New(context, provider)
		' Created during construction, once per table instance, with this table as its argument.
		' The local variable is not read again.
		Dim archiveStep As New ArchiveItemsStep(Me)
	End Sub

	Protected Overrides ReadOnly Property NameCore As String
		Get
			' This same StringTable entry is the first argument of every StandardColumns
			' TableColumn. It is also the referenced table in ParentGuid's ColumnFormat, which
			' makes that key point back into this table.
			Return StringTable.a(632)
		End Get
	End Property

	Public Overrides ReadOnly Property Synced As Boolean
		Get
			' A constant; ColorPalette returns True as well.
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DefaultPositionColumn As IColumn
		Get
			' This is the same column object that is the single entry of PositionColumns.
			Return StandardColumns.Position
		End Get
	End Property

	Public Overrides ReadOnly Property TrashedColumn As IColumn
		Get
			' Ordinal 32. Because it is the same object that sits in _columns, a lookup by ordinal
			' and this property give the same column.
			Return StandardColumns.Trashed
		End Get
	End Property

	Public Overrides ReadOnly Property PositionColumns As IList(Of IColumn)
		Get
			' Shared by every instance of the table, like _columns.
			Return _positionColumns
		End Get
	End Property

	Protected Overrides ReadOnly Property ColumnsInternal As IList(Of IColumn)
		Get
			' This is the list ColumnList also returns, in stored order.
			Return _columns
		End Get
	End Property

	''' <summary>A new task; the caller sets its list (TreeGuid) before storing it.</summary>
	Public Overrides Function CreateItem() As TaskItem2
		Return TaskItem2.Create(Me.Database)
	End Function

	Public Overrides Function CreateItemFromRecord(ByVal data As DataRow) As TaskItem2
		Return TaskItem2.FromRecord(Me.Database, data)
	End Function

	Public Overrides Function CloneItem(ByVal item As TaskItem2, Optional ByVal options As CopyOptions = CopyOptions.a) As TaskItem2
		Return TaskItem2.CopyFrom(Me.Database, item, options)
	End Function

	''' <summary>The typed columns, for conditions on tasks.</summary>
	Public ReadOnly Property Columns As TaskColumnMap
		Get
			' Built lazily on first read and cached. Repeated reads, including through GetColumns,
			' return the same map.
			If Me._columnMap Is Nothing Then Me._columnMap = New TaskColumnMap(Me)
			Return Me._columnMap
		End Get
	End Property

	Protected Overrides Function GetColumns() As IColumnSet(Of TaskItem2)
		' Base code that asks for the column set receives the same cached map as callers of
		' Columns.
		Return Me.Columns
	End Function

	''' <summary>
	''' The columns of the tasks table in their stored order: each column's ordinal is its place in
	''' the table. Columns whose meaning no caller names are called after their name's string.
	''' </summary>
	Public MustInherit Class StandardColumns

		''' <summary>
		''' A protected constructor on a MustInherit class. Only the Shared column fields are used.
		''' </summary>
		Protected Sub New()
		End Sub

		''' <summary>
		''' Ordinal 0. VB runs Shared field initialisers in the order they are written, and
		''' ParentGuid's ColumnFormat reads this field. If Guid were moved below ParentGuid, it
		''' would still be Nothing when ParentGuid is built.
		''' </summary>
		Public Shared ReadOnly Guid As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, True, New ColumnOptions(AccessorType.Managed))
		''' <summary>
		''' A nullable Guid keyed to the Guid column of TreeTable, declared with
		''' ReferentialAction.Cascade. The status, priority, type and context keys use NoAction
		''' instead.
		''' </summary>
		Public Shared ReadOnly TreeGuid As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid?), 1, StringTable.a(2421), False, New ColumnFormat(StringTable.a(583), TreeTable.TreeColumns.Guid, Nothing, Nothing, ReferentialAction.Cascade, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' A self-reference: the referenced table name and column are this table's own, with
		''' Cascade. A null value marks a task at the top of its list, and ListScope matches such
		''' tasks with an IsNull condition.
		''' </summary>
		Public Shared ReadOnly ParentGuid As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid?), 2, StringTable.a(2403), False, New ColumnFormat(StringTable.a(632), Guid, Nothing, Nothing, ReferentialAction.Cascade, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Expanded As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 3, StringTable.a(1759), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly ManualSort As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 4, StringTable.a(1748), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Name As TableColumn = New TableColumn(StringTable.a(632), GetType(String), 5, StringTable.a(730), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Done As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 6, StringTable.a(2448), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' The type is a non-nullable Guid, so every task row carries a status. Type and context,
		''' by contrast, may be Nothing.
		''' </summary>
		Public Shared ReadOnly StatusGuid As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid), 7, StringTable.a(2453), False, New ColumnFormat(StringTable.a(1571), TaskStatusTable.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), True, True, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' This uses the same table-name entry as ColorPalette.NameCore, so the key points at the
		''' priorities table. Reading ColorPalette.ColumnDefinitions.Guid here runs that class's
		''' Shared initialisers first.
		''' </summary>
		Public Shared ReadOnly PriorityGuid As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid), 8, StringTable.a(2433), False, New ColumnFormat(StringTable.a(1588), ColorPalette.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), True, True, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' Nullable, unlike StatusGuid and PriorityGuid, so a task may have no type.
		''' </summary>
		Public Shared ReadOnly TypeGuid As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid?), 9, StringTable.a(2483), False, New ColumnFormat(StringTable.a(1624), TaskTypeTable.ColumnDefinitions.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly ContextGuid As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid?), 10, StringTable.a(2473), False, New ColumnFormat(StringTable.a(1495), ContextTable.ContextColumnDefs.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' The due, start and completion dates are nullable, so a task can lack any of them.
		''' </summary>
		Public Shared ReadOnly DueDate As TableColumn = New TableColumn(StringTable.a(632), GetType(Date?), 11, StringTable.a(2522), False, Nothing, False, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly StartDate As TableColumn = New TableColumn(StringTable.a(632), GetType(Date?), 12, StringTable.a(2515), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly CompletionDate As TableColumn = New TableColumn(StringTable.a(632), GetType(Date?), 13, StringTable.a(2510), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2500 As TableColumn = New TableColumn(StringTable.a(632), GetType(Date?), 14, StringTable.a(2500), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2548 As TableColumn = New TableColumn(StringTable.a(632), GetType(Date?), 15, StringTable.a(2548), False, Nothing, False, True, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' A non-nullable Long. ColumnBase names this column in filter rows for ColumnKind.Primary
		''' and names TimeSpent for every other kind. With the Primary-minus-Secondary operation,
		''' for example, an estimate of 120 and 45 spent gives 75.
		''' </summary>
		Public Shared ReadOnly TimeEstimate As TableColumn = New TableColumn(StringTable.a(632), GetType(Long), 16, StringTable.a(2532), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly TimeSpent As TableColumn = New TableColumn(StringTable.a(632), GetType(Long), 17, StringTable.a(2070), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly PercentDone As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer), 18, StringTable.a(2061), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly NoteComplete As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 19, StringTable.a(2110), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' The only column here whose accessor is AccessorType.Binary. NoteSettings uses it as the
		''' note's data column.
		''' </summary>
		Public Shared ReadOnly NoteDocx As TableColumn = New TableColumn(StringTable.a(632), GetType(Byte()), 20, StringTable.a(2089), False, Nothing, False, False, New ColumnOptions(AccessorType.Binary))
		Public Shared ReadOnly NoteText As TableColumn = New TableColumn(StringTable.a(632), GetType(String), 21, StringTable.a(2084), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly NoteSelectionStart As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer), 22, StringTable.a(2131), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly NoteView As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer), 23, StringTable.a(2117), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly CreationDate As TableColumn = New TableColumn(StringTable.a(632), GetType(Date), 24, StringTable.a(1292), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly ChangeDate As TableColumn = New TableColumn(StringTable.a(632), GetType(Date), 25, StringTable.a(2160), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly ArchivedPath As TableColumn = New TableColumn(StringTable.a(632), GetType(String), 26, StringTable.a(2156), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2195 As TableColumn = New TableColumn(StringTable.a(632), GetType(Date?), 27, StringTable.a(2195), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2189 As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid?), 28, StringTable.a(2189), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2224 As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid?), 29, StringTable.a(2224), False, Nothing, False, True, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' One of three columns with AccessorType.Managed, together with Guid and Trashed. All the
		''' others are Settable, except NoteDocx.
		''' </summary>
		Public Shared ReadOnly Position As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer), 30, StringTable.a(1345), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))
		Public Shared ReadOnly NextSiblingGuid As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid?), 31, StringTable.a(1406), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' This is the column TrashedColumn returns, at ordinal 32.
		''' </summary>
		Public Shared ReadOnly Trashed As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 32, StringTable.a(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))
		Public Shared ReadOnly EmailNotification As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 33, StringTable.a(2270), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly EmailNotificationToAssignee As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 34, StringTable.a(2298), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2834 As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid?), 35, StringTable.a(2834), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2822 As TableColumn = New TableColumn(StringTable.a(632), GetType(Date?), 36, StringTable.a(2822), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2861 As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid?), 37, StringTable.a(2861), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2903 As TableColumn = New TableColumn(StringTable.a(632), GetType(Date?), 38, StringTable.a(2903), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2937 As TableColumn = New TableColumn(StringTable.a(632), GetType(System.Guid?), 39, StringTable.a(2937), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2917 As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 40, StringTable.a(2917), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly IsArchived As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 41, StringTable.a(2998), False, Nothing, True, True, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2981 As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer?), 42, StringTable.a(2981), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column3023 As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer?), 43, StringTable.a(3023), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column3057 As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer?), 44, StringTable.a(3057), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2578 As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer?), 45, StringTable.a(2578), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2623 As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer), 46, StringTable.a(2623), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2593 As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer), 47, StringTable.a(2593), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2632 As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 48, StringTable.a(2632), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2673 As TableColumn = New TableColumn(StringTable.a(632), GetType(Boolean), 49, StringTable.a(2673), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Column2716 As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer), 50, StringTable.a(2716), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		''' <summary>
		''' The highest ordinal in use. It matches the last entry of _columns, and the next column
		''' added takes 52.
		''' </summary>
		Public Shared ReadOnly Column2692 As TableColumn = New TableColumn(StringTable.a(632), GetType(Integer), 51, StringTable.a(2692), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))

	End Class

	''' <summary>
	''' The typed columns of the tasks table. Positions are counted among the tasks of one list
	''' under one parent task.
	''' </summary>
	Public NotInheritable Class TaskColumnMap
		Inherits ColumnSetBase2(Of TaskItem2)

		''' <summary>
		''' These three fields cache the typed columns. Each one is fetched once, on the first read
		''' of its property.
		''' </summary>
		Private _guid As GuidColumn(Of TaskItem2)
		''' <summary>
		''' Typed as IParentFilter, not GuidColumn, so that ListScope can compare it against a
		''' nullable Guid and test it for null.
		''' </summary>
		Private _treeGuid As IParentFilter(Of TaskItem2)
		Private _parentGuid As IParentFilter(Of TaskItem2)

		Public Sub New(ByVal table As ColumnCatalog)
			MyBase.New(table)
		End Sub

		Public Overrides ReadOnly Property Guid As GuidColumn(Of TaskItem2)
			Get
				' Looked up by the column's Index rather than by a literal such as the 0 that
				' ColorPalette.PriorityColumns uses. The lookup therefore follows StandardColumns
				' if ordinals change.
				If Me._guid Is Nothing Then Me._guid = Me.a(Of GuidColumn(Of TaskItem2))(StandardColumns.Guid.Index)
				Return Me._guid
			End Get
		End Property

		Public ReadOnly Property TreeGuid As IParentFilter(Of TaskItem2)
			Get
				' Fetched by TreeGuid's ordinal and cast to IParentFilter through the base class's
				' lookup.
				If Me._treeGuid Is Nothing Then Me._treeGuid = Me.a(Of IParentFilter(Of TaskItem2))(StandardColumns.TreeGuid.Index)
				Return Me._treeGuid
			End Get
		End Property

		Public ReadOnly Property ParentGuid As IParentFilter(Of TaskItem2)
			Get
				' Fetched the same way as TreeGuid, by ParentGuid's ordinal.
				If Me._parentGuid Is Nothing Then Me._parentGuid = Me.a(Of IParentFilter(Of TaskItem2))(StandardColumns.ParentGuid.Index)
				Return Me._parentGuid
			End Get
		End Property

		''' <summary>
		''' The base scope, narrowed to the tasks of the item's list under the item's parent task
		''' (or at the top of the list when it has none).
		''' </summary>
		Default Public Overrides ReadOnly Property ListScope(ByVal PositionColumn As Integer, ByVal DbItem As TaskItem2) As IFilter(Of TaskItem2)
			Get
				' The result is assigned to an IFilter. The cast selects the = operator of
				' EqualityComparer2, so this line builds a condition on TreeGuid rather than
				' comparing values now.
				Dim sameList As IFilter(Of TaskItem2) = CType(Me.TreeGuid, EqualityComparer2(Of TaskItem2, IParentFilter(Of TaskItem2), System.Guid?, IFilter(Of TaskItem2), Boolean?)) = New System.Guid?(DbItem.TreeGuid)
				' A task with a parent is positioned among the tasks that have that same parent. A
				' task without one is positioned among the tasks whose ParentGuid is null, the top
				' level of its list.
				Dim sameParent As IFilter(Of TaskItem2) = If(DbItem.ParentGuid.HasValue,
					CType(Me.ParentGuid, EqualityComparer2(Of TaskItem2, IParentFilter(Of TaskItem2), System.Guid?, IFilter(Of TaskItem2), Boolean?)) = DbItem.ParentGuid,
					Me.ParentGuid.IsNull.a())
				' Example: for task A under parent P in list L, the scope is base And TreeGuid = L
				' And ParentGuid = P. For a top-level task B in L, it is base And TreeGuid = L And
				' ParentGuid is null. All three parts are joined by And, so the order in which
				' they are combined does not change which tasks match.
				Dim scope As IFilter(Of TaskItem2) = Scoped(MyBase.ListScope(PositionColumn, DbItem)) And Scoped(sameList)
				Return Scoped(scope) And Scoped(sameParent)
			End Get
		End Property

		''' <summary>
		''' Casts to boa so that VB resolves the And in ListScope to that type's operator and yields
		''' a filter. CType on a reference type throws InvalidCastException when the runtime type is
		''' not a boa.
		''' </summary>
		Private Shared Function Scoped(ByVal filter As IFilter(Of TaskItem2)) As boa(Of TaskItem2, IFilter(Of TaskItem2), Boolean?, IFilter(Of TaskItem2), Boolean?)
			Return CType(filter, boa(Of TaskItem2, IFilter(Of TaskItem2), Boolean?, IFilter(Of TaskItem2), Boolean?))
		End Function

	End Class

End Class
