''' <summary>
''' A filter element that keeps the tasks whose reference column (Column) names one of the chosen
''' rows of the referred table (ForeignTableName), for example tasks of the chosen types. Each
''' chosen row is one foreign-key condition row (Column equal to the row's key); where the column
''' may be empty (NotNull is False) Nothing chooses the tasks without a reference.
''' </summary>
Friend MustInherit Class ReferenceColumnBase
	Inherits FilterBase

	Private _rows As List(Of FilterRow)
	Private _logicGuid As Guid?

	Protected Sub New(ByVal context As ModelContext)
		MyBase.New(context)
	End Sub

	Protected Sub New(ByVal parentItem As Element, ByVal context As ModelContext)
		MyBase.New(parentItem, context)
	End Sub

	''' <summary>The table whose rows are chosen.</summary>
	Protected MustOverride ReadOnly Property ForeignTableName As String
	''' <summary>The task column that refers to that table.</summary>
	Protected MustOverride ReadOnly Property Column As String
	''' <summary>Which list of values the element chooses from.</summary>
	Protected MustOverride ReadOnly Property Tag As Element.eTag
	''' <summary>True when the task column is never empty, so Nothing cannot be chosen.</summary>
	Protected MustOverride ReadOnly Property NotNull As Boolean

	''' <summary>
	''' The keys of the chosen rows (Nothing for tasks without a reference). Setting them replaces
	''' the condition rows: rows no longer chosen go to the trash.
	''' </summary>
	Public Property Values As IList(Of Guid?)
		Get
			Return Me.LiveRows().Select(Function(row As FilterRow) If(row.Value Is Nothing, CType(Nothing, Guid?), New Guid(row.Value))).ToList()
		End Get
		Set(ByVal value As IList(Of Guid?))
			ArgumentGuard.c(value, StringTable.a(52021))
			If Me.NotNull AndAlso value.Contains(Nothing) Then Throw New ArgumentException(StringTable.GetString(82785))
			Dim logicGuid As Guid? = Me._logicGuid
			For Each row As FilterRow In Me.LiveRows()
				row.IsTrashed = True
			Next
			For Each key As Guid? In value
				Dim row As FilterRow = Me.NewRow()
				row.Value = If(key.HasValue, key.Value.ToString(), Nothing)
				If logicGuid.HasValue Then row.LogicGuid = logicGuid.Value
				Me._rows.Add(row)
			Next
		End Set
	End Property

	Private Function LiveRows() As IEnumerable(Of FilterRow)
		Return Me._rows.Where(Function(row As FilterRow) Not row.IsTrashed).ToList()
	End Function

	Private Function NewRow() As FilterRow
		Dim row As FilterRow = Me.Context.NewFilterRow()
		row.ForeignTableName = Me.ForeignTableName
		row.Column = Me.Column
		row.ForeignColumn = StringTable.GetString(995)
		row.Condition = FilterConditions.eFilterCondition.Equal
		Return row
	End Function

	''' <summary>A new element has no row chosen.</summary>
	Protected Overrides Sub InitializeDefaults()
		Me._rows = New List(Of FilterRow)()
		MyBase.InitializeDefaults()
	End Sub

	''' <summary>Takes the condition rows, each of which must choose a row of the element's table.</summary>
	Protected Overrides Sub ValidateSource(ByVal list As IEnumerable(Of EntityBase))
		Dim rows As New List(Of FilterRow)()
		For Each item As EntityBase In list
			Dim row As FilterRow = TryCast(item, FilterRow)
			If row Is Nothing Then Throw New ValidationException2(StringTable.GetString(82691))
			If row.ForeignTableName <> Me.ForeignTableName OrElse row.Column <> Me.Column OrElse row.Condition <> FilterConditions.eFilterCondition.Equal Then Throw New ValidationException2(String.Format(StringTable.GetString(82782), row.Guid))
			If row.Value Is Nothing AndAlso Me.NotNull Then Throw New ValidationException2(String.Format(StringTable.GetString(82785), row.Guid))
			rows.Add(row)
		Next
		Me._rows = rows
		Me._logicGuid = If(rows.Count = 0, CType(Nothing, Guid?), rows(0).LogicGuid)
	End Sub

	Protected Overrides ReadOnly Property CoreColumnValueItems As IEnumerable(Of FilterDataColumnValueRow)
		Get
			Return New List(Of FilterDataColumnValueRow)()
		End Get
	End Property

	Protected Overrides ReadOnly Property CoreDateTimeItems As IEnumerable(Of FilterDataDatetimeValue2)
		Get
			Return New List(Of FilterDataDatetimeValue2)()
		End Get
	End Property

	Protected Overrides ReadOnly Property CoreForeignKeyItems As IEnumerable(Of FilterRow)
		Get
			Return Me._rows.AsReadOnly()
		End Get
	End Property

	Protected Overrides ReadOnly Property CoreReferencedItems As IEnumerable(Of ReferencedItem)
		Get
			Return New List(Of ReferencedItem)()
		End Get
	End Property

	Protected Overrides ReadOnly Property CoreLogicItems As IEnumerable(Of Element)
		Get
			Return New List(Of Element)()
		End Get
	End Property

	''' <summary>The element is deleted when it has rows and all of them are in the trash.</summary>
	Protected Overrides Property CoreDeleted As Boolean
		Get
			Return 0 < Me._rows.Count AndAlso Me._rows.All(Function(row As FilterRow) row.IsTrashed)
		End Get
		Set(ByVal value As Boolean)
			For Each row As FilterRow In Me._rows
				row.IsTrashed = value
			Next
		End Set
	End Property

	Protected Overrides Property CoreParentLogicGuid As Guid?
		Get
			Return Me._logicGuid
		End Get
		Set(ByVal value As Guid?)
			Me._logicGuid = value
			For Each row As FilterRow In Me._rows
				row.LogicGuid = value.Value
			Next
		End Set
	End Property

End Class
