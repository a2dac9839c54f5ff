''' <summary>
''' The table of the priorities, kept in positions (Position) among the records not in the trash,
''' and the five default colours a new database gives its priority rows (e to i, also named
''' colLowest to colHighest). ColumnDefinitions holds the table's columns in stored order.
''' </summary>
Friend Class ColorPalette
	Inherits PositionedTable(Of PriorityInfo)

	''' <summary>The colour of the lowest priority.</summary>
	Public Shared ReadOnly e As Color = Color.LightSteelBlue
	''' <summary>The colour of the low priority.</summary>
	Public Shared ReadOnly f As Color = Color.PaleTurquoise
	''' <summary>The colour of the normal priority: the window colour.</summary>
	Public Shared ReadOnly g As Color = Color.White
	''' <summary>The colour of the high priority.</summary>
	Public Shared ReadOnly h As Color = Color.Moccasin
	''' <summary>The colour of the highest priority.</summary>
	Public Shared ReadOnly i As Color = Color.LightCoral

	''' <summary>The same colours under the names the importer gives them.</summary>
	Public Shared ReadOnly colLowest As Color = e
	Public Shared ReadOnly colLow As Color = f
	Public Shared ReadOnly colWindows As Color = g
	Public Shared ReadOnly colHigh As Color = h
	Public Shared ReadOnly colHighest As Color = i

	Private Shared ReadOnly _columns As IList(Of IColumn) = New List(Of IColumn) From {
		ColumnDefinitions.Guid, ColumnDefinitions.Name, ColumnDefinitions.Color, ColumnDefinitions.Position,
		ColumnDefinitions.NextSiblingGuid, ColumnDefinitions.Trashed}.AsReadOnly()
	Private Shared ReadOnly _positionColumns As IList(Of IColumn) = New List(Of IColumn) From {ColumnDefinitions.Position}.AsReadOnly()
	Private _columnSet As PriorityColumns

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
			Return StringTable.a(1588)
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

	Public Overrides Function CreateItem() As PriorityInfo
		Return PriorityInfo.Create(Me.Database)
	End Function

	Public Overrides Function CreateItemFromRecord(ByVal data As DataRow) As PriorityInfo
		Return PriorityInfo.FromRecord(Me.Database, data)
	End Function

	Public Overrides Function CloneItem(ByVal item As PriorityInfo, Optional ByVal options As CopyOptions = CopyOptions.a) As PriorityInfo
		Return PriorityInfo.CopyFrom(Me.Database, item, options)
	End Function

	''' <summary>The typed columns, for conditions on the records.</summary>
	Public ReadOnly Property Columns As PriorityColumns
		Get
			If Me._columnSet Is Nothing Then Me._columnSet = New PriorityColumns(Me)
			Return Me._columnSet
		End Get
	End Property

	Protected Overrides Function GetColumns() As IColumnSet(Of PriorityInfo)
		Return Me.Columns
	End Function

	''' <summary>The typed columns of the table.</summary>
	Public NotInheritable Class PriorityColumns
		Inherits ColumnSetBase2(Of PriorityInfo)

		Private _guid As GuidColumn(Of PriorityInfo)
		Private _name As StringColumn(Of PriorityInfo)

		Public Sub New(ByVal table As ColorPalette)
			MyBase.New(table)
		End Sub

		Public Overrides ReadOnly Property Guid As GuidColumn(Of PriorityInfo)
			Get
				If Me._guid Is Nothing Then Me._guid = Me.a(Of GuidColumn(Of PriorityInfo))(0)
				Return Me._guid
			End Get
		End Property

		Public ReadOnly Property Name As StringColumn(Of PriorityInfo)
			Get
				If Me._name Is Nothing Then Me._name = Me.a(Of StringColumn(Of PriorityInfo))(1)
				Return Me._name
			End Get
		End Property

	End Class

	''' <summary>The table's columns, in stored order (each column's ordinal is its place).</summary>
	Public MustInherit Class ColumnDefinitions

		Protected Sub New()
		End Sub

		Public Shared ReadOnly Guid As TableColumn = New TableColumn(StringTable.a(1588), GetType(System.Guid), 0, StringTable.a(995), True, Nothing, True, False, New ColumnOptions(AccessorType.Managed))
		Public Shared ReadOnly Name As TableColumn = New TableColumn(StringTable.a(1588), GetType(String), 1, StringTable.a(730), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Color As TableColumn = New TableColumn(StringTable.a(1588), GetType(Integer), 2, StringTable.a(1501), False, Nothing, True, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Position As TableColumn = New TableColumn(StringTable.a(1588), GetType(Integer), 3, StringTable.a(1345), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))
		Public Shared ReadOnly NextSiblingGuid As TableColumn = New TableColumn(StringTable.a(1588), GetType(System.Guid?), 4, StringTable.a(1406), False, Nothing, False, False, New ColumnOptions(AccessorType.Settable))
		Public Shared ReadOnly Trashed As TableColumn = New TableColumn(StringTable.a(1588), GetType(Boolean), 5, StringTable.a(591), False, Nothing, True, True, New ColumnOptions(AccessorType.Managed))

	End Class

End Class
