Imports System.Globalization

''' <summary>
''' The text each column of the task list shows for a task (au), as the exports and the task
''' summaries write it. Names of priorities, statuses, types, contexts and lists are looked up in
''' the task's own database; the people a task is assigned to come from the task contacts model.
''' </summary>
Friend NotInheritable Class ColumnRenderer

	Private Sub New()
	End Sub

	''' <summary>
	''' The text of the column for the task, written for the culture given (the user's culture for
	''' Nothing); its state is ValueState.b when the task has nothing in the column.
	''' </summary>
	Public Shared Function au(ByVal column As TaskColumns.eColumns, ByVal task As TaskItem2, ByVal culture As CultureInfo) As ColumnValue
		ArgumentGuard.c(task, NameOf(task))
		If culture Is Nothing Then culture = CultureInfo.CurrentCulture
		Return New ColumnValue(TextOf(column, task, culture))
	End Function

	Private Shared Function TextOf(ByVal column As TaskColumns.eColumns, ByVal task As TaskItem2, ByVal culture As CultureInfo) As String
		Dim repository As ConnectionContext = task.Repository
		Select Case column
			Case TaskColumns.eColumns.Name
				Return task.Name
			Case TaskColumns.eColumns.Priority
				Return NameIn(repository.Priorities.InternalTable, task.PriorityGuid, Function(item) item.Name)
			Case TaskColumns.eColumns.Status
				Return NameIn(repository.Statuses.InternalTable, task.StatusGuid, Function(item) item.Name)
			Case TaskColumns.eColumns.Type
				Return NameIn(repository.Types.InternalTable, task.TypeGuid, Function(item) item.Name)
			Case TaskColumns.eColumns.Context
				Return NameIn(repository.Contexts.InternalTable, task.ContextGuid, Function(item) item.Name)
			Case TaskColumns.eColumns.AssignedTo
				Return String.Join(", ", DataModels.ModelTasksContacts.a(task.Guid).Select(Function(contact As ContactInfo) contact.Name))
			Case TaskColumns.eColumns.DueDate
				Return DateText(task.DueDate, culture)
			Case TaskColumns.eColumns.StartDate
				Return DateText(task.StartDate, culture)
			Case TaskColumns.eColumns.CompletionDate
				Return DateText(task.CompletionDate, culture)
			Case TaskColumns.eColumns.HideUntil
				Return DateText(task.GetValue(Of Date?)(ColumnFormatterBase(Of TaskItem2).Columns.HideUntil), culture)
			Case TaskColumns.eColumns.CreationDate
				Return DateText(task.CreationDate, culture)
			Case TaskColumns.eColumns.ChangeDate
				Return DateText(task.ChangeDate, culture)
			Case TaskColumns.eColumns.DaysLeft
				If Not task.DueDate.HasValue OrElse task.Done Then Return String.Empty
				Return (task.DueDate.Value.Date - Date.Today).Days.ToString(culture)
			Case TaskColumns.eColumns.PercentDone
				Return task.PercentDone.ToString(culture) & "%"
			Case TaskColumns.eColumns.TimeEstimate
				Return AmountText(task.TimeEstimate)
			Case TaskColumns.eColumns.TimeSpent
				Return AmountText(task.TimeSpent)
			Case TaskColumns.eColumns.TimeLeft
				If task.TimeEstimate <= task.TimeSpent Then Return AmountText(TimeSpan.Zero)
				Return AmountText(task.TimeEstimate - task.TimeSpent)
			Case TaskColumns.eColumns.Reminder
				Dim nextReminder As Date? = repository.Reminders.InternalTable.QueryRows(Nothing).
					Where(Function(reminder) reminder.TaskGuid = task.Guid AndAlso Not reminder.IsTrashed AndAlso reminder.DateTime.HasValue).
					Select(Function(reminder) reminder.DateTime).Min()
				Return DateText(nextReminder, culture)
			Case TaskColumns.eColumns.Recurrence
				Dim recurrence As RecurrenceEntity = repository.Recurrences.InternalTable.QueryRows(Nothing).
					FirstOrDefault(Function(item) Not item.IsTrashed AndAlso Object.Equals(item.GetField(RecurrenceTable.RecurrenceColumns.TaskGuid), task.Guid))
				If recurrence Is Nothing Then Return String.Empty
				Dim frequency As Object = recurrence.GetField(RecurrenceTable.RecurrenceColumns.Frequency)
				Dim interval As Integer = Convert.ToInt32(If(recurrence.GetField(RecurrenceTable.RecurrenceColumns.Interval), 1))
				Dim text As String = CType(Convert.ToInt32(If(frequency, 0)), Tellenia.Stdlw.Recurrences.RecurrenceFrequency).ToString()
				If interval > 1 Then text &= " (" & interval.ToString(culture) & ")"
				Return text
			Case TaskColumns.eColumns.NotesPreview
				If Not task.Note.IsComplete Then Return String.Empty
				Dim note As String = If(task.Note.Text, String.Empty).Replace(vbCrLf, " ").Replace(vbLf, " ").Trim()
				Return If(note.Length > 100, note.Substring(0, 100), note)
			Case TaskColumns.eColumns.ID
				Return GuidFormatter.a(task.Guid)
			Case TaskColumns.eColumns.ToDoList
				Return NameIn(repository.Tree.InternalTable, task.TreeGuid, Function(item) item.Name)
			Case TaskColumns.eColumns.ToDoListFullPath
				Dim names As New List(Of String)()
				Dim key As Guid? = task.TreeGuid
				While key.HasValue AndAlso repository.Tree.InternalTable.ContainsKey(key.Value) AndAlso names.Count < 100
					Dim item As TreeItem = repository.Tree.InternalTable(key.Value)
					names.Insert(0, item.Name)
					key = item.ParentGuid
				End While
				Return String.Join("\", names)
			Case Else
				' Flags: the task list draws them as pictures; they have no text.
				Return String.Empty
		End Select
	End Function

	''' <summary>The name of the record with the key in the table; empty for no key or no such record.</summary>
	Private Shared Function NameIn(Of T As FilterRecord)(ByVal table As CachedRowTable(Of Guid, T), ByVal key As Guid?, ByVal name As Func(Of T, String)) As String
		If Not key.HasValue OrElse Not table.ContainsKey(key.Value) Then Return String.Empty
		Return If(name(table(key.Value)), String.Empty)
	End Function

	''' <summary>The date as a short date, with the time when it has one; empty for none.</summary>
	Private Shared Function DateText(ByVal value As Date?, ByVal culture As CultureInfo) As String
		If Not value.HasValue Then Return String.Empty
		If value.Value.TimeOfDay = TimeSpan.Zero Then Return value.Value.ToString("d", culture)
		Return value.Value.ToString("g", culture)
	End Function

	Private Shared Function AmountText(ByVal amount As TimeSpan) As String
		Dim formatter As New bwi()
		Return formatter.f(formatter.h(amount))
	End Function

End Class
