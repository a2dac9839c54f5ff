''' <summary>
''' A filter element that compares a value computed from the task's time columns: Column1, or
''' Column1 combined with Column2 by ColumnOperatation (for example estimate minus spent). It is
''' kept in one column value condition row.
''' </summary>
Friend MustInherit Class ColumnBase
	Inherits FilterBase

	Private _row As FilterDataColumnValueRow

	Protected Sub New(ByVal context As ModelContext)
		MyBase.New(context)
	End Sub

	Protected Sub New(ByVal parentItem As Element, ByVal context As ModelContext)
		MyBase.New(parentItem, context)
	End Sub

	''' <summary>How Column2 combines with Column1.</summary>
	Protected MustOverride ReadOnly Property ColumnOperatation As FilterDataColumnValueRow.eColumnOperation
	''' <summary>The first time column.</summary>
	Protected MustOverride ReadOnly Property Column1 As ColumnCatalog.ColumnKind
	''' <summary>The second time column; Nothing when only Column1 is read.</summary>
	Protected MustOverride ReadOnly Property Column2 As ColumnCatalog.ColumnKind?

	''' <summary>The task column a kind of time column stands for.</summary>
	Private Shared Function ColumnName(ByVal kind As ColumnCatalog.ColumnKind) As String
		If kind = ColumnCatalog.ColumnKind.Primary Then Return ColumnCatalog.StandardColumns.TimeEstimate.Name
		Return ColumnCatalog.StandardColumns.TimeSpent.Name
	End Function

	''' <summary>How the computed value compares with Value.</summary>
	Public Property Condition As FilterConditions.eFilterCondition
		Get
			Return Me._row.Condition
		End Get
		Set(ByVal value As FilterConditions.eFilterCondition)
			Me._row.Condition = value
		End Set
	End Property

	''' <summary>The value the computed value is compared with.</summary>
	Public Property Value As String
		Get
			Return Me._row.Value
		End Get
		Set(ByVal value As String)
			Me._row.Value = value
		End Set
	End Property

	''' <summary>Makes the condition row for the element's columns.</summary>
	Protected Overrides Sub InitializeDefaults()
		Me._row = Me.Context.NewColumnValueRow()
		Me._row.Column1 = ColumnName(Me.Column1)
		Me._row.ColumnOperation = Me.ColumnOperatation
		Me._row.Column2 = If(Me.Column2.HasValue, ColumnName(Me.Column2.Value), Nothing)
		MyBase.InitializeDefaults()
	End Sub

	''' <summary>Takes the one condition row of the element's columns and operation.</summary>
	Protected Overrides Sub ValidateSource(ByVal list As IEnumerable(Of EntityBase))
		If Not CollectionHelper.HasCount(list, 1L) Then Throw New ValidationException2(StringTable.GetString(82691))
		Dim row As FilterDataColumnValueRow = TryCast(list.First(), FilterDataColumnValueRow)
		If row Is Nothing Then Throw New ValidationException2(StringTable.GetString(82691))
		Dim column2 As String = If(Me.Column2.HasValue, ColumnName(Me.Column2.Value), Nothing)
		If row.Column1 <> ColumnName(Me.Column1) OrElse row.ColumnOperation <> Me.ColumnOperatation OrElse Not String.Equals(row.Column2, column2) Then
			Throw New ValidationException2(String.Format(StringTable.GetString(82782), row.Guid))
		End If
		Me._row = row
	End Sub

	Protected Overrides ReadOnly Property CoreColumnValueItems As IEnumerable(Of FilterDataColumnValueRow)
		Get
			Return New FilterDataColumnValueRow() {Me._row}
		End Get
	End Property

	Protected Overrides ReadOnly Property CoreDateTimeItems As IEnumerable(Of FilterDataDatetimeValue2)
		Get
			Return New List(Of FilterDataDatetimeValue2)()
		End Get
	End Property

	Protected Overrides ReadOnly Property CoreForeignKeyItems As IEnumerable(Of FilterRow)
		Get
			Return New List(Of FilterRow)()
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

	Protected Overrides Property CoreDeleted As Boolean
		Get
			Return Me._row.IsTrashed
		End Get
		Set(ByVal value As Boolean)
			Me._row.IsTrashed = value
		End Set
	End Property

	Protected Overrides Property CoreParentLogicGuid As Guid?
		Get
			Return Me._row.LogicGuid
		End Get
		Set(ByVal value As Guid?)
			Me._row.LogicGuid = value.Value
		End Set
	End Property

End Class
