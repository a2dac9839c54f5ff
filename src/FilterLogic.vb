''' <summary>
''' Defines filter-editor elements as small subclasses that configure a shared base class through
''' overridden properties. The three time column classes differ only in operation, first column kind
''' and optional second column kind. TimeLeft is the only one that combines two columns. TypeColumn
''' configures a reference column with a foreign table, the TypeGuid column, a tag and NotNull
''' False. CheckboxFilter wraps a single FilterRow held in _condition. InitializeDefaults creates
''' that row or ValidateSource adopts one, and Value and the Core properties read it, so one of
''' those two must run first.
''' </summary>
Friend Class TimeEstimateColumn
	Inherits ColumnBase

	Public Sub New(ByVal context As ModelContext)
		MyBase.New(context)
	End Sub

	Public Sub New(ByVal parentItem As Element, ByVal context As ModelContext)
		MyBase.New(parentItem, context)
	End Sub

	Protected Overrides ReadOnly Property ColumnOperatation() As FilterDataColumnValueRow.eColumnOperation
		Get
			Return FilterDataColumnValueRow.eColumnOperation.None
		End Get
	End Property

	Protected Overrides ReadOnly Property Column1() As ColumnCatalog.ColumnKind
		Get
			Return ColumnCatalog.ColumnKind.Primary
		End Get
	End Property

	Protected Overrides ReadOnly Property Column2() As ColumnCatalog.ColumnKind?
		Get
			Return Nothing
		End Get
	End Property

	Public Overrides ReadOnly Property Type() As Tellenia.Stdlw.Models.FilterEditor.ElementType
		Get
			Return Tellenia.Stdlw.Models.FilterEditor.ElementType.TimeEstimate
		End Get
	End Property
End Class

''' <summary>
''' The only column class here that sets a second column and a non-None operation, pairing Primary
''' with Secondary under Minus.
''' </summary>
Friend Class TimeLeftColumn
	Inherits ColumnBase

	Public Sub New(ByVal context As ModelContext)
		MyBase.New(context)
	End Sub

	Public Sub New(ByVal parentItem As Element, ByVal context As ModelContext)
		MyBase.New(parentItem, context)
	End Sub

	Protected Overrides ReadOnly Property ColumnOperatation() As FilterDataColumnValueRow.eColumnOperation
		Get
			Return FilterDataColumnValueRow.eColumnOperation.Minus
		End Get
	End Property

	Protected Overrides ReadOnly Property Column1() As ColumnCatalog.ColumnKind
		Get
			Return ColumnCatalog.ColumnKind.Primary
		End Get
	End Property

	Protected Overrides ReadOnly Property Column2() As ColumnCatalog.ColumnKind?
		Get
			' Column2 is nullable: the single-column classes return Nothing, so a value here is
			' what makes this a two-column element.
			Return ColumnCatalog.ColumnKind.Secondary
		End Get
	End Property

	Public Overrides ReadOnly Property Type() As Tellenia.Stdlw.Models.FilterEditor.ElementType
		Get
			Return Tellenia.Stdlw.Models.FilterEditor.ElementType.TimeLeft
		End Get
	End Property
End Class

''' <summary>
''' Same shape as TimeEstimateColumn but reads the Secondary column alone, with no operation.
''' </summary>
Friend Class TimeSpentColumn
	Inherits ColumnBase

	Public Sub New(ByVal context As ModelContext)
		MyBase.New(context)
	End Sub

	Public Sub New(ByVal parentItem As Element, ByVal context As ModelContext)
		MyBase.New(parentItem, context)
	End Sub

	Protected Overrides ReadOnly Property ColumnOperatation() As FilterDataColumnValueRow.eColumnOperation
		Get
			Return FilterDataColumnValueRow.eColumnOperation.None
		End Get
	End Property

	Protected Overrides ReadOnly Property Column1() As ColumnCatalog.ColumnKind
		Get
			Return ColumnCatalog.ColumnKind.Secondary
		End Get
	End Property

	Protected Overrides ReadOnly Property Column2() As ColumnCatalog.ColumnKind?
		Get
			Return Nothing
		End Get
	End Property

	Public Overrides ReadOnly Property Type() As Tellenia.Stdlw.Models.FilterEditor.ElementType
		Get
			Return Tellenia.Stdlw.Models.FilterEditor.ElementType.TimeSpent
		End Get
	End Property
End Class

''' <summary>
''' Filters on the reference stored in the TypeGuid standard column, which points into the foreign
''' table named by string table entry 1624.
''' </summary>
Friend Class TypeColumn
	Inherits ReferenceColumnBase

	Public Sub New(ByVal context As ModelContext)
		MyBase.New(context)
	End Sub

	Public Sub New(ByVal parentItem As Element, ByVal context As ModelContext)
		MyBase.New(parentItem, context)
	End Sub

	Protected Overrides ReadOnly Property ForeignTableName() As String
		Get
			Return StringTable.GetString(1624)
		End Get
	End Property

	Protected Overrides ReadOnly Property Column() As String
		Get
			Return ColumnCatalog.StandardColumns.TypeGuid.Name
		End Get
	End Property

	Protected Overrides ReadOnly Property Tag() As Element.eTag
		Get
			Return Element.eTag.Type
		End Get
	End Property

	Public Overrides ReadOnly Property Type() As Tellenia.Stdlw.Models.FilterEditor.ElementType
		Get
			Return Tellenia.Stdlw.Models.FilterEditor.ElementType.Type
		End Get
	End Property

	''' <summary>
	''' Returns False, so ReferenceColumnBase is not told that this column must hold a value.
	''' </summary>
	Protected Overrides ReadOnly Property NotNull() As Boolean
		Get
			Return False
		End Get
	End Property
End Class

''' <summary>
''' Backed by exactly one FilterRow that matches the tree's ShowCheckboxes column through TreeGuid
''' with an Equal condition.
''' </summary>
Friend Class CheckboxFilter
	Inherits FilterBase

	''' <summary>
	''' The one row this filter edits and exposes; Value and every Core property read it directly.
	''' </summary>
	Private _condition As FilterRow

	Public Sub New(ByVal context As ModelContext)
		MyBase.New(context)
	End Sub

	''' <summary>
	''' Builds a new row with the fixed table, columns and Equal condition, and the value from entry
	''' 16990. It fills the row before calling the base implementation.
	''' </summary>
	Protected Overrides Sub InitializeDefaults()
		_condition = Context.NewFilterRow()
		With _condition
			.ForeignTableName = StringTable.GetString(583)
			.Column = ColumnCatalog.StandardColumns.TreeGuid.Name
			.ForeignColumn = TreeTable.TreeColumns.ShowCheckboxes.Name
			.Condition = FilterConditions.eFilterCondition.Equal
			.Value = StringTable.GetString(16990)
		End With
		MyBase.InitializeDefaults()
	End Sub

	Public Sub New(ByVal parentItem As Element, ByVal context As ModelContext)
		MyBase.New(parentItem, context)
	End Sub

	''' <summary>
	''' True only when the stored string equals entry 16990; entry 16984 or any other string reads
	''' as False. Setting writes one of those two entries.
	''' </summary>
	Public Property Value() As Boolean
		Get
			Return _condition.Value = StringTable.GetString(16990)
		End Get
		Set(ByVal value As Boolean)
			_condition.Value = If(value, StringTable.GetString(16990), StringTable.GetString(16984))
		End Set
	End Property

	''' <summary>
	''' Accepts only a list of exactly one FilterRow and adopts it as _condition. It then checks the
	''' row against the table, columns and condition that InitializeDefaults builds, and requires a
	''' value that is one of the two Value entries. Each failure throws ValidationException2; the
	''' later messages are formatted with the row's Guid.
	''' </summary>
	Protected Overrides Sub ValidateSource(ByVal list As IEnumerable(Of EntityBase))
		Dim isSingle As Boolean = CollectionHelper.HasCount(list, 1L)
		If Not isSingle Then Throw (New ValidationException2(StringTable.GetString(82691)))
		Dim row As FilterRow = TryCast(list.First(), FilterRow)
		If row Is Nothing Then Throw (New ValidationException2(StringTable.GetString(82691)))
		' _condition is replaced before the field checks, so a row that fails them is still left
		' as the current condition.
		_condition = DirectCast(list.First(), FilterRow)
		If _condition.ForeignTableName <> StringTable.GetString(583) OrElse _condition.ForeignColumn <> TreeTable.TreeColumns.ShowCheckboxes.Name OrElse _condition.Column <> ColumnCatalog.StandardColumns.TreeGuid.Name OrElse _condition.Condition <> FilterConditions.eFilterCondition.Equal Then Throw (New ValidationException2(String.Format(StringTable.GetString(82782), _condition.Guid)))
		' Checked ahead of the comparison below so that a missing value gets its own message.
		If _condition.Value Is Nothing Then Throw (New ValidationException2(String.Format(StringTable.GetString(82785), _condition.Guid)))
		If _condition.Value <> StringTable.GetString(16984) AndAlso _condition.Value <> StringTable.GetString(16990) Then Throw (New ValidationException2(String.Format(StringTable.GetString(82860), _condition.Guid)))
		_condition = _condition
	End Sub

	#Region "Core properties implementation"

	''' <summary>
	''' Only CoreForeignKeyItems is non-empty in this region; each other collection is a new empty
	''' list on every read.
	''' </summary>
	Protected Overrides ReadOnly Property CoreColumnValueItems() As IEnumerable(Of FilterDataColumnValueRow)
		Get
			Return New List(Of FilterDataColumnValueRow)()
		End Get
	End Property

	Protected Overrides ReadOnly Property CoreDateTimeItems() As IEnumerable(Of FilterDataDatetimeValue2)
		Get
			Return New List(Of FilterDataDatetimeValue2)()
		End Get
	End Property

	Protected Overrides Property CoreDeleted() As Boolean
		Get
			Return _condition.IsTrashed
		End Get
		Set(ByVal value As Boolean)
			_condition.IsTrashed = value
		End Set
	End Property

	Protected Overrides ReadOnly Property CoreForeignKeyItems() As IEnumerable(Of FilterRow)
		Get
			' A one-element array holding the current row.
			Return New FilterRow(0) {_condition}
		End Get
	End Property

	Protected Overrides ReadOnly Property CoreReferencedItems() As IEnumerable(Of ReferencedItem)
		Get
			Return New List(Of ReferencedItem)()
		End Get
	End Property

	Protected Overrides ReadOnly Property CoreLogicItems() As IEnumerable(Of Element)
		Get
			Return New List(Of Element)()
		End Get
	End Property

	''' <summary>
	''' Reads and writes pass through to the row's LogicGuid. The setter reads value.Value, so it
	''' needs a non-Nothing argument.
	''' </summary>
	Protected Overrides Property CoreParentLogicGuid() As Guid?
		Get
			Return _condition.LogicGuid
		End Get
		Set(ByVal value As Guid?)
			_condition.LogicGuid = value.Value
		End Set
	End Property

	#End Region

	#Region "Public properties"
	Public Overrides ReadOnly Property Type() As Tellenia.Stdlw.Models.FilterEditor.ElementType
		Get
			Return Tellenia.Stdlw.Models.FilterEditor.ElementType.WithCheckboxes
		End Get
	End Property
	#End Region
End Class
