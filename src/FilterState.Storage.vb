Imports System.Globalization

''' <summary>
''' How a filter is kept in the filter tables: the filter record (Filter) names its criteria by its
''' LogicGuid, and every condition row of the filter carries that LogicGuid. A date criterion is a
''' row of the date table (the task column, the kind of dates, the date, and the two include
''' options); the times are the column value rows of the filter elements (TimeEstimateColumn,
''' TimeLeftColumn, TimeSpentColumn) and the percentage one more column value row; the contexts
''' are foreign-key rows (one per chosen context, as ReferenceColumnBase keeps chosen values) and
''' the check boxes of the task's list the row of a CheckboxFilter; the contacts (through the
''' links of tasks and contacts) and the recurrence (through the recurrences' task column) are
''' referenced-row conditions. Saving sends the filter's former rows to the trash and writes the
''' criteria anew.
''' </summary>
Partial Friend Class FilterState

#Region " Loading "

	''' <summary>The filter the record keeps, with the criteria of its live condition rows.</summary>
	Public Shared Function Load(ByVal filter As Filter) As FilterState
		ArgumentGuard.c(filter, StringTable.a(7220))
		Dim state As New FilterState With {.Guid = filter.Guid, .Name = filter.Name}
		Dim logicGuid As System.Guid = filter.LogicGuid
		If logicGuid = System.Guid.Empty Then Return state
		Dim repository As ConnectionContext = filter.Repository

		For Each row As FilterDataDatetimeValue2 In LiveRows(repository.FilterDataDatetimeValue, FilterDataDatetimeValueTable.ColumnDefinitions.LogicGuid, logicGuid)
			state.LoadDate(row)
		Next

		Dim context As New ModelContext(repository)
		For Each row As FilterDataColumnValueRow In LiveRows(repository.FilterDataColumnValue, FilterDataColumnValueTable.FilterColumnDefinitions.LogicGuid, logicGuid)
			state.LoadColumnValue(context, row)
		Next

		For Each row As FilterRow In LiveRows(repository.FilterDataForeignKey, FilterForeignKeyTable.ColumnDefinitions.LogicGuid, logicGuid)
			state.LoadForeignKey(context, row)
		Next

		For Each row As ReferencedItem In LiveRows(repository.FilterDataReferenced, FilterDataReferencedTable.ColumnDefinitions.LogicGuid, logicGuid)
			state.LoadReferenced(row)
		Next
		Return state
	End Function

	Private Sub LoadDate(ByVal row As FilterDataDatetimeValue2)
		Dim criterion As DateCriterion
		Select Case row.Column
			Case ColumnCatalog.StandardColumns.StartDate.Name
				criterion = Me.StartDate
				Me.StartDateActive = True
			Case ColumnCatalog.StandardColumns.DueDate.Name
				criterion = Me.DueDate
				Me.DueDateActive = True
			Case ColumnCatalog.StandardColumns.CompletionDate.Name
				criterion = Me.CompletionDate
				Me.CompletionDateActive = True
			Case ColumnCatalog.StandardColumns.CreationDate.Name
				criterion = Me.CreationDate
				Me.CreationDateActive = True
			Case Else
				Logger.LogError("Unknown date column in a filter: " & row.Column, Nothing)
				Return
		End Select
		criterion.DateType = row.DateType
		criterion.DateValue = row.DateValue
		' The include options are kept with every date row; one row that has them is enough.
		Me.IncludeUnspecifiedDates = Me.IncludeUnspecifiedDates OrElse row.IncludeNull
		Me.IncludeExpiredDates = Me.IncludeExpiredDates OrElse row.IncludeExpired
	End Sub

	Private Sub LoadColumnValue(ByVal context As ModelContext, ByVal row As FilterDataColumnValueRow)
		If row.Column1 = ColumnCatalog.StandardColumns.PercentDone.Name Then
			Me.PercentDoneActive = True
			Me.PercentDone.Condition = row.Condition
			Me.PercentDone.PercentValue = Integer.Parse(row.Value, CultureInfo.InvariantCulture)
			Return
		End If

		Dim element As ColumnBase
		Dim criterion As TimeCriterion
		If row.ColumnOperation = FilterDataColumnValueRow.eColumnOperation.Minus Then
			element = New TimeLeftColumn(context)
			criterion = Me.TimeLeft
			Me.TimeLeftActive = True
		ElseIf row.Column1 = ColumnCatalog.StandardColumns.TimeSpent.Name Then
			element = New TimeSpentColumn(context)
			criterion = Me.TimeSpent
			Me.TimeSpentActive = True
		Else
			element = New TimeEstimateColumn(context)
			criterion = Me.TimeEstimate
			Me.TimeEstimateActive = True
		End If
		' Load checks that the row holds the columns and the operation of the element.
		element.Load(New EntityBase() {row})
		criterion.Condition = element.Condition
		criterion.TimeSpan = System.TimeSpan.FromTicks(Long.Parse(element.Value, CultureInfo.InvariantCulture))
	End Sub

	Private Sub LoadForeignKey(ByVal context As ModelContext, ByVal row As FilterRow)
		If row.ForeignTableName = StringTable.GetString(583) Then
			Dim checkboxes As New CheckboxFilter(context)
			checkboxes.Load(New EntityBase() {row})
			Me.WithCheckboxesActive = True
			Me.WithCheckboxes.Value = checkboxes.Value
		ElseIf row.ForeignTableName = StringTable.GetString(1495) Then
			Me.ContextActive = True
			Me.Context.Guids.Add(TagOf(row.Value))
		Else
			Logger.LogError("Unknown list in a filter: " & row.ForeignTableName, Nothing)
		End If
	End Sub

	Private Sub LoadReferenced(ByVal row As ReferencedItem)
		Dim table As String = CStr(row.GetField(FilterDataReferencedTable.ColumnDefinitions.ForeignTableName))
		If table = StringTable.GetString(3382) Then
			Me.ContactActive = True
			Me.Contact.Guids.Add(TagOf(CStr(row.GetField(FilterDataReferencedTable.ColumnDefinitions.Column1Value))))
		ElseIf table = StringTable.GetString(4448) Then
			Me.RecurrenceActive = True
			Me.Recurrence.Has = CInt(row.GetField(FilterDataReferencedTable.ColumnDefinitions.Condition)) = CInt(FilterConditions.eFilterCondition.Equal)
		Else
			Logger.LogError("Unknown referenced table in a filter: " & table, Nothing)
		End If
	End Sub

	''' <summary>The list entry a stored key names; a key without value is the "no value" entry.</summary>
	Private Shared Function TagOf(ByVal key As String) As BarItemTag
		Dim id As Guid? = Nothing
		If Not String.IsNullOrEmpty(key) Then id = New System.Guid(key)
		Return New BarItemTag(id)
	End Function

	''' <summary>The rows of the table (not in the trash) that belong to the logic.</summary>
	Private Shared Function LiveRows(Of R As FilterRecord)(ByVal table As ArchivableCollection(Of R), ByVal logicColumn As IColumn, ByVal logicGuid As System.Guid) As List(Of R)
		Dim factory As TypedFactory(Of Expression2) = TypedFactory(Of Expression2).Default
		Dim ofLogic As Expression2 = factory.CreateBinary(New ColumnValueExpression(factory, logicColumn), OperatorKind.IfEqual, factory.CreateConstant(logicGuid))
		Return table.InternalTable.QueryRows(ofLogic).Where(Function(row As R) Not row.IsTrashed).ToList()
	End Function

#End Region

#Region " Saving "

	''' <summary>
	''' Writes the criteria as the filter's condition rows (under its LogicGuid, made here for a
	''' filter without one); the rows it had before go to the trash. The filter record itself is
	''' stored by the caller.
	''' </summary>
	Public Sub Save(ByVal filter As Filter)
		ArgumentGuard.c(filter, StringTable.a(7220))
		Dim repository As ConnectionContext = filter.Repository
		If filter.LogicGuid = System.Guid.Empty Then filter.LogicGuid = GuidFactory.g()
		Dim logicGuid As System.Guid = filter.LogicGuid

		Trash(repository.FilterDataDatetimeValue, FilterDataDatetimeValueTable.ColumnDefinitions.LogicGuid, logicGuid)
		Trash(repository.FilterDataColumnValue, FilterDataColumnValueTable.FilterColumnDefinitions.LogicGuid, logicGuid)
		Trash(repository.FilterDataForeignKey, FilterForeignKeyTable.ColumnDefinitions.LogicGuid, logicGuid)
		Trash(repository.FilterDataReferenced, FilterDataReferencedTable.ColumnDefinitions.LogicGuid, logicGuid)

		Dim dates As New List(Of FilterDataDatetimeValue2)
		Me.AddDate(dates, repository, logicGuid, Me.StartDateActive, Me.StartDate, ColumnCatalog.StandardColumns.StartDate)
		Me.AddDate(dates, repository, logicGuid, Me.DueDateActive, Me.DueDate, ColumnCatalog.StandardColumns.DueDate)
		Me.AddDate(dates, repository, logicGuid, Me.CompletionDateActive, Me.CompletionDate, ColumnCatalog.StandardColumns.CompletionDate)
		Me.AddDate(dates, repository, logicGuid, Me.CreationDateActive, Me.CreationDate, ColumnCatalog.StandardColumns.CreationDate)

		Dim context As New ModelContext(repository)
		Dim elements As New List(Of FilterBase)
		If Me.TimeEstimateActive Then elements.Add(TimeElement(New TimeEstimateColumn(context), Me.TimeEstimate))
		If Me.TimeLeftActive Then elements.Add(TimeElement(New TimeLeftColumn(context), Me.TimeLeft))
		If Me.TimeSpentActive Then elements.Add(TimeElement(New TimeSpentColumn(context), Me.TimeSpent))
		If Me.WithCheckboxesActive Then
			Dim checkboxes As New CheckboxFilter(context)
			checkboxes.Value = Me.WithCheckboxes.Value
			elements.Add(checkboxes)
		End If
		For Each element As FilterBase In elements
			element.ParentLogicGuid = logicGuid
		Next
		Dim elementRows As List(Of EntityBase) = elements.SelectMany(Function(element As FilterBase) element.Items).ToList()

		Dim columnRows As List(Of FilterDataColumnValueRow) = elementRows.OfType(Of FilterDataColumnValueRow)().ToList()
		If Me.PercentDoneActive Then
			Dim row As FilterDataColumnValueRow = context.NewColumnValueRow()
			row.LogicGuid = logicGuid
			row.Column1 = ColumnCatalog.StandardColumns.PercentDone.Name
			row.ColumnOperation = FilterDataColumnValueRow.eColumnOperation.None
			row.Condition = Me.PercentDone.Condition
			row.Value = Me.PercentDone.PercentValue.ToString(CultureInfo.InvariantCulture)
			columnRows.Add(row)
		End If

		Dim keyRows As List(Of FilterRow) = elementRows.OfType(Of FilterRow)().ToList()
		If Me.ContextActive Then
			For Each tag As BarItemTag In Me.Context.Guids
				Dim row As FilterRow = context.NewFilterRow()
				row.LogicGuid = logicGuid
				row.ForeignTableName = StringTable.GetString(1495)
				row.Column = ColumnCatalog.StandardColumns.ContextGuid.Name
				row.ForeignColumn = StringTable.GetString(995)
				row.Condition = FilterConditions.eFilterCondition.Equal
				row.Value = KeyOf(tag)
				keyRows.Add(row)
			Next
		End If

		Dim referenced As New List(Of ReferencedItem)
		If Me.ContactActive Then
			For Each tag As BarItemTag In Me.Contact.Guids
				referenced.Add(NewReferenced(repository, logicGuid, StringTable.GetString(3382), StringTable.GetString(3361), FilterConditions.eFilterCondition.Equal, StringTable.GetString(3423), KeyOf(tag)))
			Next
		End If
		If Me.RecurrenceActive Then
			Dim condition As FilterConditions.eFilterCondition = If(Me.Recurrence.Has, FilterConditions.eFilterCondition.Equal, FilterConditions.eFilterCondition.NotEqual)
			referenced.Add(NewReferenced(repository, logicGuid, StringTable.GetString(4448), RecurrenceTable.RecurrenceColumns.TaskGuid.Name, condition, Nothing, Nothing))
		End If

		If dates.Count > 0 Then repository.FilterDataDatetimeValue.InternalTable.AddRange(dates)
		If columnRows.Count > 0 Then repository.FilterDataColumnValue.InternalTable.AddRange(columnRows)
		If keyRows.Count > 0 Then repository.FilterDataForeignKey.InternalTable.AddRange(keyRows)
		If referenced.Count > 0 Then repository.FilterDataReferenced.InternalTable.AddRange(referenced)
	End Sub

	Private Sub AddDate(ByVal rows As List(Of FilterDataDatetimeValue2), ByVal repository As ConnectionContext, ByVal logicGuid As System.Guid, ByVal active As Boolean, ByVal criterion As DateCriterion, ByVal column As IColumn)
		If Not active Then Return
		Dim row As FilterDataDatetimeValue2 = repository.FilterDataDatetimeValue.CreateRecord()
		row.LogicGuid = logicGuid
		row.Column = column.Name
		row.DateType = criterion.DateType
		row.DateValue = criterion.DateValue
		row.IncludeNull = Me.IncludeUnspecifiedDates
		row.IncludeExpired = Me.IncludeExpiredDates
		rows.Add(row)
	End Sub

	Private Shared Function TimeElement(ByVal element As ColumnBase, ByVal criterion As TimeCriterion) As ColumnBase
		element.Condition = criterion.Condition
		element.Value = criterion.TimeSpan.Ticks.ToString(CultureInfo.InvariantCulture)
		Return element
	End Function

	''' <summary>A referenced-row condition: the task is (Equal) or is not (NotEqual) referred to by a row of the table, through the column, whose column1 holds value1 (any row when column1 is Nothing).</summary>
	Private Shared Function NewReferenced(ByVal repository As ConnectionContext, ByVal logicGuid As System.Guid, ByVal table As String, ByVal foreignColumn As String, ByVal condition As FilterConditions.eFilterCondition, ByVal column1 As String, ByVal value1 As String) As ReferencedItem
		Dim item As ReferencedItem = repository.FilterDataReferenced.CreateItem()
		item.LogicGuid = logicGuid
		item.SetField(FilterDataReferencedTable.ColumnDefinitions.Condition, condition)
		item.SetField(FilterDataReferencedTable.ColumnDefinitions.ForeignTableName, table)
		item.SetField(FilterDataReferencedTable.ColumnDefinitions.ForeignColumn, foreignColumn)
		item.SetField(FilterDataReferencedTable.ColumnDefinitions.Column1, column1)
		item.SetField(FilterDataReferencedTable.ColumnDefinitions.Column1Value, value1)
		item.SetField(FilterDataReferencedTable.ColumnDefinitions.Column1Condition, FilterConditions.eFilterCondition.Equal)
		Return item
	End Function

	''' <summary>The stored key of a list entry; Nothing for the "no value" entry.</summary>
	Private Shared Function KeyOf(ByVal tag As BarItemTag) As String
		If tag Is Nothing OrElse Not tag.Id.HasValue Then Return Nothing
		Return tag.Id.Value.ToString()
	End Function

	''' <summary>Sends the rows of the logic (not yet in the trash) to the trash.</summary>
	Private Shared Sub Trash(Of R As FilterRecord)(ByVal table As ArchivableCollection(Of R), ByVal logicColumn As IColumn, ByVal logicGuid As System.Guid)
		Dim rows As List(Of R) = LiveRows(table, logicColumn, logicGuid)
		If rows.Count = 0 Then Return
		For Each row As R In rows
			row.IsTrashed = True
		Next
		table.InternalTable.AddRange(rows)
	End Sub

#End Region

End Class
