''' <summary>
''' One stored referenced-row filter condition (a row of FilterDataReferencedTable): the filtered
''' task must be referred to by a row of ForeignTableName (through its ForeignColumn) whose
''' Column1 compares by Column1Condition with Column1Value. LogicGuid ties it to its filter logic.
''' Instances come from Create, FromRecord and CopyFrom.
''' </summary>
Friend Class ReferencedItem
	Inherits FilterConditions

	Private _values As RecordValues

	Private Sub New(ByVal context As ConnectionContext)
		MyBase.New(context)
		Me._values = New RecordValues(FilterDataReferencedTable.ColumnList)
	End Sub

	Protected Overrides ReadOnly Property TableInternal As TableBase2(Of FilterRecord)
		Get
			Return Me.Repository.FilterDataReferenced.AbstractTable
		End Get
	End Property

	Public Overrides ReadOnly Property Guid As System.Guid
		Get
			Return CType(Me._values(FilterDataReferencedTable.ColumnDefinitions.Guid), System.Guid)
		End Get
	End Property

	''' <summary>The filter logic the condition belongs to.</summary>
	Public Property LogicGuid As System.Guid
		Get
			Return CType(Me._values(FilterDataReferencedTable.ColumnDefinitions.LogicGuid), System.Guid)
		End Get
		Set(ByVal value As System.Guid)
			Me.OnPropertyChange(FilterDataReferencedTable.ColumnDefinitions.LogicGuid)
			Me._values(FilterDataReferencedTable.ColumnDefinitions.LogicGuid) = value
		End Set
	End Property

	Protected Overrides Property IsTrashedInternal As Boolean
		Get
			Return CBool(Me._values(FilterDataReferencedTable.ColumnDefinitions.Trashed))
		End Get
		Set(ByVal value As Boolean)
			Me.OnPropertyChange(FilterDataReferencedTable.ColumnDefinitions.Trashed)
			Me._values(FilterDataReferencedTable.ColumnDefinitions.Trashed) = value
		End Set
	End Property

	Protected Overrides Function GetValueAt(ByVal index As Integer) As Object
		Return Me._values(index)
	End Function

	Protected Overrides Sub SetValueAt(ByVal index As Integer, ByVal value As Object)
		Me._values(index) = value
	End Sub

	''' <summary>A new condition with a new key, marked as new.</summary>
	Public Shared Function Create(ByVal context As ConnectionContext) As ReferencedItem
		Dim item As New ReferencedItem(context)
		item.InitializeNew()
		Return item
	End Function

	''' <summary>The condition a stored row holds.</summary>
	Public Shared Function FromRecord(ByVal context As ConnectionContext, ByVal row As DataRow) As ReferencedItem
		Dim item As New ReferencedItem(context)
		item._values.Load(row, FilterDataReferencedTable.ColumnList)
		Return item
	End Function

	''' <summary>A copy of the condition, made as the options say.</summary>
	Public Shared Function CopyFrom(ByVal context As ConnectionContext, ByVal source As ReferencedItem, Optional ByVal options As CopyOptions = CopyOptions.None) As ReferencedItem
		ArgumentGuard.c(source, StringTable.a(52021))
		Dim item As New ReferencedItem(context)
		item._values = source._values.Copy()
		item.CopyBaseValues(options, source)
		Return item
	End Function

	Protected Overrides Function CloneBase(ByVal options As CopyOptions) As FilterRecord
		Return ReferencedItem.CopyFrom(Me.Repository, Me, options)
	End Function

End Class
