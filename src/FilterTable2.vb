''' <summary>
''' The table of saved filters, kept in positions (Position) among the filters not in the trash.
''' ColNumbers and ColumnDefinitions name the same shared column definitions.
''' </summary>
Friend Class FilterTable2
	Inherits PositionedTable(Of Filter)

	''' <summary>
	''' Each entry's list position matches its ordinal in ColumnDefinitions (Guid 0 through Trashed
	''' 6). The list is shared by every FilterTable2 and is wrapped read-only, so callers of
	''' ColumnsInternal cannot add or remove columns.
	''' </summary>
	Private Shared ReadOnly _columns As IList(Of IColumn) = New List(Of IColumn) From {
		ColumnDefinitions.Guid, ColumnDefinitions.Name, ColumnDefinitions.LogicGuid, ColumnDefinitions.ViewMode,
		ColumnDefinitions.Position, ColumnDefinitions.NextSiblingGuid, ColumnDefinitions.Trashed}.AsReadOnly()
	''' <summary>
	''' Position is the only column filters are ordered by, and it is also returned as
	''' DefaultPositionColumn.
	''' </summary>
	Private Shared ReadOnly _positionColumns As IList(Of IColumn) = New List(Of IColumn) From {ColumnDefinitions.Position}.AsReadOnly()
	''' <summary>
	''' Built on the first read of Columns and reused after that, so Columns and GetColumns return
	''' the same instance.
	''' </summary>
	Private _columnSet As FilterColumns

	Public Sub New(ByVal context As ConnectionContext, ByVal provider As ItemProvider)
		MyBase.New(context, provider)
	End Sub

	Protected Overrides ReadOnly Property NameCore As String
		Get
			' The same string id is passed as the first argument of every column definition below.
			Return StringTable.GetString(1713)
		End Get
	End Property

	Public Overrides ReadOnly Property Synced As Boolean
		Get
			' This is a constant, so every FilterTable2 reports itself as synced.
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property TrashedColumn As IColumn
		Get
			' The same shared column that is listed last in _columns. It marks the filters that
			' are in the trash.
			Return ColumnDefinitions.Trashed
		End Get
	End Property

	Public Overrides ReadOnly Property DefaultPositionColumn As IColumn
		Get
			Return ColumnDefinitions.Position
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

	Public Overrides Function CreateItem() As Filter
		' Item creation, record loading and copying all hand the table's Database to the matching
		' Filter factory.
		Return Filter.Create(Me.Database)
	End Function

	Public Overrides Function CreateItemFromRecord(ByVal data As DataRow) As Filter
		Return Filter.FromRecord(Me.Database, data)
	End Function

	Public Overrides Function CopyWith(ByVal item As Filter, Optional ByVal options As CopyOptions = CopyOptions.None) As Filter
		Return Filter.CopyFrom(Me.Database, item, options)
	End Function

	''' <summary>The typed columns, made on first use.</summary>
	Public ReadOnly Property Columns As FilterColumns
		Get
			' If this check is removed, each call would build a fresh column set, and Columns and
			' GetColumns would stop sharing one instance.
			If Me._columnSet Is Nothing Then Me._columnSet = New FilterColumns(Me)
			Return Me._columnSet
		End Get
	End Property

	Protected Overrides Function GetColumns() As IColumnSet(Of Filter)
		Return Me.Columns
	End Function

	''' <summary>The typed columns of the saved filters.</summary>
	Public NotInheritable Class FilterColumns
		Inherits ColumnSetBase2(Of Filter)

		Public Sub New(ByVal table As FilterTable2)
			MyBase.New(table)
		End Sub

		Public Overrides ReadOnly Property Guid As GuidColumn(Of Filter)
			Get
				' Index 0 matches the ordinal of ColumnDefinitions.Guid, the first entry of
				' _columns.
				Return Me.a(Of GuidColumn(Of Filter))(0)
			End Get
		End Property

	End Class

	''' <summary>
	''' The shared column definitions, in stored order (ordinals 0 to 6).
	''' </summary>
	Public Class ColumnDefinitions

		''' <summary>
		''' Each field stays Nothing until its property is first read, and from then on it holds one
		''' definition shared across all tables.
		''' </summary>
		Private Shared _guid As TableColumn
		Private Shared _name As TableColumn
		Private Shared _logicGuid As TableColumn
		Private Shared _viewMode As TableColumn
		Private Shared _position As TableColumn
		Private Shared _nextSiblingGuid As TableColumn
		Private Shared _trashed As TableColumn

		''' <summary>
		''' The constructor is Protected so that ColNumbers can derive from this class and reach the
		''' same shared properties under its own name.
		''' </summary>
		Protected Sub New()
		End Sub

		Public Shared ReadOnly Property Guid As TableColumn
			Get
				' Guid, Position and Trashed use AccessorType.Managed; the other four columns use
				' AccessorType.Settable.
				If _guid Is Nothing Then _guid = New TableColumn(StringTable.GetString(1713), GetType(System.Guid), 0, StringTable.GetString(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
				Return _guid
			End Get
		End Property

		Public Shared ReadOnly Property Name As TableColumn
			Get
				If _name Is Nothing Then _name = New TableColumn(StringTable.GetString(1713), GetType(String), 1, StringTable.GetString(730), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
				Return _name
			End Get
		End Property

		Public Shared ReadOnly Property LogicGuid As TableColumn
			Get
				' This is the only definition with a ColumnFormat. It refers to
				' LinkedTable.LinkedColumns.Guid with ReferentialAction.NoAction and a non-unique
				' index.
				If _logicGuid Is Nothing Then _logicGuid = New TableColumn(StringTable.GetString(1713), GetType(System.Guid), 2, StringTable.GetString(1861), False, New ColumnFormat(StringTable.GetString(1904), LinkedTable.LinkedColumns.Guid, Nothing, Nothing, ReferentialAction.NoAction, 0, IndexKind.NonUnique), False, True, New ColumnOptions(AccessorType.Settable))
				Return _logicGuid
			End Get
		End Property

		Public Shared ReadOnly Property ViewMode As TableColumn
			Get
				' The type is Integer?, so a filter record can have no view mode.
				If _viewMode Is Nothing Then _viewMode = New TableColumn(StringTable.GetString(1713), GetType(Integer?), 3, StringTable.GetString(1705), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
				Return _viewMode
			End Get
		End Property

		Public Shared ReadOnly Property Position As TableColumn
			Get
				If _position Is Nothing Then _position = New TableColumn(StringTable.GetString(1713), GetType(Integer), 4, StringTable.GetString(1345), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))
				Return _position
			End Get
		End Property

		Public Shared ReadOnly Property NextSiblingGuid As TableColumn
			Get
				' The type is Guid?, so a filter can have no next sibling.
				If _nextSiblingGuid Is Nothing Then _nextSiblingGuid = New TableColumn(StringTable.GetString(1713), GetType(System.Guid?), 5, StringTable.GetString(1406), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
				Return _nextSiblingGuid
			End Get
		End Property

		Public Shared ReadOnly Property Trashed As TableColumn
			Get
				If _trashed Is Nothing Then _trashed = New TableColumn(StringTable.GetString(1713), GetType(Boolean), 6, StringTable.GetString(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))
				Return _trashed
			End Get
		End Property

	End Class

	''' <summary>The column definitions under the name the filter records use.</summary>
	Public NotInheritable Class ColNumbers
		Inherits ColumnDefinitions

		''' <summary>
		''' The constructor is Private, so ColNumbers cannot be instantiated; only its inherited
		''' shared members are used.
		''' </summary>
		Private Sub New()
		End Sub

	End Class

End Class

Partial Friend Class ConnectionContext

	Private _filters As FilterTable2

	''' <summary>The saved filters.</summary>
	Public ReadOnly Property Filters As FilterTable2
		Get
			' The table is built and registered with this context only on the first read. Later
			' reads return the same instance, so AddTable receives it only once.
			If Me._filters Is Nothing Then
				Me._filters = New FilterTable2(Me, Me.Provider)
				Me.AddTable(Me._filters.AbstractTable)
			End If
			Return Me._filters
		End Get
	End Property

End Class
