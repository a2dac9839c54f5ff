Imports System.Globalization
Imports VistaDB.Provider

''' <summary>
''' The condition a filter puts on tasks: every active criterion must hold. Dates compare by day,
''' the relative kinds counting from today (this week starts on the culture's first day of the
''' week); an empty date meets a date criterion only with IncludeUnspecifiedDates, a past due or
''' start date meets it too with IncludeExpiredDates. Times compare in ticks, the time left being
''' the estimate less the time spent. The lists (contexts, contacts) take the tasks with one of the
''' chosen values, the entry without Id standing for "no value".
''' </summary>
Partial Friend Class FilterState

	Private Shared ReadOnly Property Factory As TypedFactory(Of Expression2)
		Get
			Return TypedFactory(Of Expression2).Default
		End Get
	End Property

	''' <summary>The tasks the filter selects, as a condition on tasks; Nothing when no criterion is active.</summary>
	Public Function CreateCondition() As IFilter(Of TaskItem2)
		Dim expression As Expression2 = Me.CreateExpression(Date.Today)
		If expression Is Nothing Then Return Nothing
		Return New boa(Of TaskItem2, IFilter(Of TaskItem2), Boolean?, IFilter(Of TaskItem2), Boolean?)(expression)
	End Function

	''' <summary>The condition of the active criteria, all joined by And, with today the given day; Nothing when none is active.</summary>
	Friend Function CreateExpression(ByVal today As Date) As Expression2
		Dim parts As New List(Of Expression2)
		If Me.StartDateActive Then parts.Add(Me.DateCondition(Me.StartDate, ColumnCatalog.StandardColumns.StartDate, today, True))
		If Me.DueDateActive Then parts.Add(Me.DateCondition(Me.DueDate, ColumnCatalog.StandardColumns.DueDate, today, True))
		If Me.CompletionDateActive Then parts.Add(Me.DateCondition(Me.CompletionDate, ColumnCatalog.StandardColumns.CompletionDate, today, False))
		If Me.CreationDateActive Then parts.Add(Me.DateCondition(Me.CreationDate, ColumnCatalog.StandardColumns.CreationDate, today, False))
		If Me.ContextActive Then parts.Add(ValueInList(ColumnCatalog.StandardColumns.ContextGuid, Me.Context.Guids))
		If Me.ContactActive Then parts.Add(ContactCondition(Me.Contact.Guids))
		If Me.PercentDoneActive Then parts.Add(Compare(Column(ColumnCatalog.StandardColumns.PercentDone), Me.PercentDone.Condition, Me.PercentDone.PercentValue))
		If Me.TimeEstimateActive Then parts.Add(Compare(Column(ColumnCatalog.StandardColumns.TimeEstimate), Me.TimeEstimate.Condition, Me.TimeEstimate.TimeSpan.Ticks))
		If Me.TimeLeftActive Then
			Dim left As Expression2 = Factory.CreateBinary(Column(ColumnCatalog.StandardColumns.TimeEstimate), OperatorKind.Subtract, Column(ColumnCatalog.StandardColumns.TimeSpent))
			parts.Add(Compare(left, Me.TimeLeft.Condition, Me.TimeLeft.TimeSpan.Ticks))
		End If
		If Me.TimeSpentActive Then parts.Add(Compare(Column(ColumnCatalog.StandardColumns.TimeSpent), Me.TimeSpent.Condition, Me.TimeSpent.TimeSpan.Ticks))
		If Me.RecurrenceActive Then
			Dim recurring As Expression2 = InList(ColumnCatalog.StandardColumns.Guid, RecurringTasks())
			parts.Add(If(Me.Recurrence.Has, recurring, New UnaryPredicate(Factory, UnaryOperator.Not, recurring)))
		End If
		If Me.WithCheckboxesActive Then parts.Add(InList(ColumnCatalog.StandardColumns.TreeGuid, ListsWithCheckboxes(Me.WithCheckboxes.Value)))

		Dim condition As Expression2 = Nothing
		For Each part As Expression2 In parts
			condition = If(condition Is Nothing, part, Factory.CreateBinary(condition, OperatorKind.And, part))
		Next
		Return condition
	End Function

#Region " Dates "

	''' <summary>The date criterion on the task column; expiredAllowed: whether IncludeExpiredDates widens it.</summary>
	Private Function DateCondition(ByVal criterion As DateCriterion, ByVal dateColumn As IColumn, ByVal today As Date, ByVal expiredAllowed As Boolean) As Expression2
		Dim value As Expression2 = Column(dateColumn)
		Dim day As Date = criterion.DateValue.GetValueOrDefault(today).Date
		Dim condition As Expression2
		Select Case criterion.DateType
			Case FilterDataDatetimeValue2.eDateType.Today
				condition = Between(value, today, today.AddDays(1))
			Case FilterDataDatetimeValue2.eDateType.Tomorrow
				condition = Between(value, today.AddDays(1), today.AddDays(2))
			Case FilterDataDatetimeValue2.eDateType.Yesterday
				condition = Between(value, today.AddDays(-1), today)
			Case FilterDataDatetimeValue2.eDateType.InNext7Days
				condition = Between(value, today, today.AddDays(8))
			Case FilterDataDatetimeValue2.eDateType.InNext14Days
				condition = Between(value, today, today.AddDays(15))
			Case FilterDataDatetimeValue2.eDateType.ThisWeek
				Dim first As Date = today.AddDays(-((7 + today.DayOfWeek - CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek) Mod 7))
				condition = Between(value, first, first.AddDays(7))
			Case FilterDataDatetimeValue2.eDateType.InOneMonth
				condition = Between(value, today, today.AddMonths(1).AddDays(1))
			Case FilterDataDatetimeValue2.eDateType.ThisMonth
				Dim first As New Date(today.Year, today.Month, 1)
				condition = Between(value, first, first.AddMonths(1))
			Case FilterDataDatetimeValue2.eDateType.Last7Days
				condition = Between(value, today.AddDays(-7), today.AddDays(1))
			Case FilterDataDatetimeValue2.eDateType.Last30Days
				condition = Between(value, today.AddDays(-30), today.AddDays(1))
			Case FilterDataDatetimeValue2.eDateType.Expired
				condition = Before(value, today)
			Case FilterDataDatetimeValue2.eDateType.NotSet
				condition = Factory.rq(UnaryOperator.IsNull, value)
			Case FilterDataDatetimeValue2.eDateType.AfterOrOn
				condition = Factory.CreateBinary(value, OperatorKind.If_GT_or_E, Factory.CreateConstant(day))
			Case FilterDataDatetimeValue2.eDateType.BeforeOrOn
				condition = Before(value, day.AddDays(1))
			Case FilterDataDatetimeValue2.eDateType.EqualTo
				condition = Between(value, day, day.AddDays(1))
			Case Else
				Logger.LogError("Unknown kind of dates in a filter: " & criterion.DateType.ToString(), Nothing)
				condition = Factory.CreateConstant(False)
		End Select
		If Me.IncludeUnspecifiedDates AndAlso criterion.DateType <> FilterDataDatetimeValue2.eDateType.NotSet Then
			condition = Factory.CreateBinary(condition, OperatorKind.Or, Factory.rq(UnaryOperator.IsNull, value))
		End If
		If expiredAllowed AndAlso Me.IncludeExpiredDates AndAlso criterion.DateType <> FilterDataDatetimeValue2.eDateType.Expired Then
			condition = Factory.CreateBinary(condition, OperatorKind.Or, Before(value, today))
		End If
		Return condition
	End Function

	''' <summary>The value is on or after first and before the end.</summary>
	Private Shared Function Between(ByVal value As Expression2, ByVal first As Date, ByVal [end] As Date) As Expression2
		Return Factory.CreateBinary(Factory.CreateBinary(value, OperatorKind.If_GT_or_E, Factory.CreateConstant(first)), OperatorKind.And, Before(value, [end]))
	End Function

	Private Shared Function Before(ByVal value As Expression2, ByVal [end] As Date) As Expression2
		Return Factory.CreateBinary(value, OperatorKind.If_LT, Factory.CreateConstant([end]))
	End Function

#End Region

#Region " Values and lists "

	Private Shared Function Column(ByVal taskColumn As IColumn) As Expression2
		Return New ColumnValueExpression(Factory, taskColumn)
	End Function

	''' <summary>The value compared with the constant as the condition says.</summary>
	Private Shared Function Compare(ByVal value As Expression2, ByVal condition As FilterConditions.eFilterCondition, ByVal constant As Object) As Expression2
		Dim kind As OperatorKind
		Select Case condition
			Case FilterConditions.eFilterCondition.NotEqual
				kind = OperatorKind.IfNotEqual
			Case FilterConditions.eFilterCondition.HigherOrEqual
				kind = OperatorKind.If_GT_or_E
			Case FilterConditions.eFilterCondition.LowerOrEqual
				kind = OperatorKind.If_LT_or_E
			Case Else
				kind = OperatorKind.IfEqual
		End Select
		Return Factory.CreateBinary(value, kind, Factory.CreateConstant(constant))
	End Function

	''' <summary>The task column holds one of the keys (False for none).</summary>
	Private Shared Function InList(ByVal taskColumn As IColumn, ByVal keys As IEnumerable(Of Guid)) As Expression2
		Dim values As List(Of Guid) = keys.Distinct().ToList()
		If values.Count = 0 Then Return Factory.CreateConstant(False)
		Return New TypedEnumerableExpression(Of Guid)(Factory, Column(taskColumn), values, True)
	End Function

	''' <summary>The task column holds one of the chosen values; the entry without Id takes an empty column.</summary>
	Private Shared Function ValueInList(ByVal taskColumn As IColumn, ByVal chosen As IEnumerable(Of BarItemTag)) As Expression2
		Dim condition As Expression2 = InList(taskColumn, chosen.Where(Function(tag As BarItemTag) tag.Id.HasValue).Select(Function(tag As BarItemTag) tag.Id.Value))
		If chosen.Any(Function(tag As BarItemTag) Not tag.Id.HasValue) Then
			condition = Factory.CreateBinary(condition, OperatorKind.Or, Factory.rq(UnaryOperator.IsNull, Column(taskColumn)))
		End If
		Return condition
	End Function

	''' <summary>The task is assigned to one of the chosen contacts; the entry without Id takes the tasks assigned to none.</summary>
	Private Shared Function ContactCondition(ByVal chosen As IEnumerable(Of BarItemTag)) As Expression2
		Dim links As List(Of KeyValuePair(Of Guid, Guid)) = ContactLinks()
		Dim contacts As New HashSet(Of Guid)(chosen.Where(Function(tag As BarItemTag) tag.Id.HasValue).Select(Function(tag As BarItemTag) tag.Id.Value))
		Dim condition As Expression2 = InList(ColumnCatalog.StandardColumns.Guid, links.Where(Function(link) contacts.Contains(link.Value)).Select(Function(link) link.Key))
		If chosen.Any(Function(tag As BarItemTag) Not tag.Id.HasValue) Then
			Dim assigned As Expression2 = InList(ColumnCatalog.StandardColumns.Guid, links.Select(Function(link) link.Key))
			condition = Factory.CreateBinary(condition, OperatorKind.Or, New UnaryPredicate(Factory, UnaryOperator.Not, assigned))
		End If
		Return condition
	End Function

	''' <summary>The links of tasks (key) and contacts (value) in the open database's file.</summary>
	Private Shared Function ContactLinks() As List(Of KeyValuePair(Of Guid, Guid))
		Dim links As New List(Of KeyValuePair(Of Guid, Guid))
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return links
		Dim connection As VistaDBConnection = DataAccess.DbManager.Handle.Provider.Connection.Connection
		If connection Is Nothing OrElse Not connection.TableExists(StringTable.GetString(3382)) Then Return links
		Dim sql As String = "SELECT " & VistaDBConnection.QuoteName(StringTable.GetString(3361)) & ", " & VistaDBConnection.QuoteName(StringTable.GetString(3423)) &
			" FROM " & VistaDBConnection.QuoteName(StringTable.GetString(3382))
		Using command As VistaDBCommand = connection.CreateCommand(sql)
			Using reader As VistaDBDataReader = command.ExecuteReader()
				While reader.Read()
					If reader.IsDBNull(0) OrElse reader.IsDBNull(1) Then Continue While
					links.Add(New KeyValuePair(Of Guid, Guid)(CType(reader.GetValue(0), Guid), CType(reader.GetValue(1), Guid)))
				End While
			End Using
		End Using
		Return links
	End Function

	''' <summary>The tasks that have a recurrence (not in the trash).</summary>
	Private Shared Function RecurringTasks() As IEnumerable(Of Guid)
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return Enumerable.Empty(Of Guid)()
		Return DataModels.ModelRecurrences.a().
			Select(Function(recurrence As RecurrenceEntity) recurrence.GetField(RecurrenceTable.RecurrenceColumns.TaskGuid)).
			Where(Function(owner As Object) owner IsNot Nothing).
			Select(Function(owner As Object) CType(owner, Guid)).ToList()
	End Function

	''' <summary>The to-do lists that show check boxes (withCheckboxes) or that don't.</summary>
	Private Shared Function ListsWithCheckboxes(ByVal withCheckboxes As Boolean) As IEnumerable(Of Guid)
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return Enumerable.Empty(Of Guid)()
		Return DataModels.ModelTree.a().
			Where(Function(item As TreeItem) item.GetValue(Of Boolean)(TreeTable.TreeColumns.ShowCheckboxes) = withCheckboxes).
			Select(Function(item As TreeItem) item.Guid).ToList()
	End Function

#End Region

End Class
