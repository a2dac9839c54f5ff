''' <summary>
''' The tables of the program's model on a connection context: each is made on first use with the
''' context's ItemProvider and listed among the context's tables.
''' </summary>
Partial Friend Class ConnectionContext

	Private _tree As TreeTable
	Private _tasks As ColumnCatalog
	Private _priorities As ColorPalette
	Private _statuses As TaskStatusTable
	Private _types As TaskTypeTable
	Private _contexts As ContextTable
	Private _contacts As ContactsTable
	Private _recurrences As RecurrenceTable
	Private _settings As SettingsEntity
	Private _databaseMetadata As DatabaseMetadataTable
	Private _filterDataReferenced As FilterDataReferencedTable

	''' <summary>The table of the list tree: to-do lists, memos and spreadsheets.</summary>
	Public ReadOnly Property Tree As TreeTable
		Get
			If Me._tree Is Nothing Then
				Me._tree = New TreeTable(Me, Me.Provider)
				Me.AddTable(Me._tree.AbstractTable)
			End If
			Return Me._tree
		End Get
	End Property

	''' <summary>The table of the tasks.</summary>
	Public ReadOnly Property Tasks As ColumnCatalog
		Get
			If Me._tasks Is Nothing Then
				Me._tasks = New ColumnCatalog(Me, Me.Provider)
				Me.AddTable(Me._tasks.AbstractTable)
			End If
			Return Me._tasks
		End Get
	End Property

	''' <summary>The table of the priorities.</summary>
	Public ReadOnly Property Priorities As ColorPalette
		Get
			If Me._priorities Is Nothing Then
				Me._priorities = New ColorPalette(Me, Me.Provider)
				Me.AddTable(Me._priorities.AbstractTable)
			End If
			Return Me._priorities
		End Get
	End Property

	''' <summary>The table of the task statuses.</summary>
	Public ReadOnly Property Statuses As TaskStatusTable
		Get
			If Me._statuses Is Nothing Then
				Me._statuses = New TaskStatusTable(Me, Me.Provider)
				Me.AddTable(Me._statuses.AbstractTable)
			End If
			Return Me._statuses
		End Get
	End Property

	''' <summary>The table of the task types.</summary>
	Public ReadOnly Property Types As TaskTypeTable
		Get
			If Me._types Is Nothing Then
				Me._types = New TaskTypeTable(Me, Me.Provider)
				Me.AddTable(Me._types.AbstractTable)
			End If
			Return Me._types
		End Get
	End Property

	''' <summary>The table of the task contexts.</summary>
	Public ReadOnly Property Contexts As ContextTable
		Get
			If Me._contexts Is Nothing Then
				Me._contexts = New ContextTable(Me, Me.Provider)
				Me.AddTable(Me._contexts.AbstractTable)
			End If
			Return Me._contexts
		End Get
	End Property

	''' <summary>The table of the contacts.</summary>
	Public ReadOnly Property Contacts As ContactsTable
		Get
			If Me._contacts Is Nothing Then
				Me._contacts = New ContactsTable(Me, Me.Provider)
				Me.AddTable(Me._contacts.AbstractTable)
			End If
			Return Me._contacts
		End Get
	End Property

	''' <summary>The table of the recurrences of tasks.</summary>
	Public ReadOnly Property Recurrences As RecurrenceTable
		Get
			If Me._recurrences Is Nothing Then
				Me._recurrences = New RecurrenceTable(Me, Me.Provider)
				Me.AddTable(Me._recurrences.AbstractTable)
			End If
			Return Me._recurrences
		End Get
	End Property

	''' <summary>The table of the settings kept in the database (one record).</summary>
	Public ReadOnly Property Settings As SettingsEntity
		Get
			If Me._settings Is Nothing Then
				Me._settings = New SettingsEntity(Me, Me.Provider)
				Me.AddTable(Me._settings.AbstractTable)
			End If
			Return Me._settings
		End Get
	End Property

	''' <summary>The table of the database's own metadata (one record).</summary>
	Public ReadOnly Property DatabaseMetadata As DatabaseMetadataTable
		Get
			If Me._databaseMetadata Is Nothing Then
				Me._databaseMetadata = New DatabaseMetadataTable(Me, Me.Provider)
				Me.AddTable(Me._databaseMetadata.AbstractTable)
			End If
			Return Me._databaseMetadata
		End Get
	End Property

	''' <summary>The table of the referenced-row filter conditions.</summary>
	Public ReadOnly Property FilterDataReferenced As FilterDataReferencedTable
		Get
			If Me._filterDataReferenced Is Nothing Then
				Me._filterDataReferenced = New FilterDataReferencedTable(Me, Me.Provider)
				Me.AddTable(Me._filterDataReferenced.AbstractTable)
			End If
			Return Me._filterDataReferenced
		End Get
	End Property

End Class
