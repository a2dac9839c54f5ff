Imports ComponentOwl.BetterListView
Imports Tellenia.Stdlw.Reminders

''' <summary>
''' The editing of one task in the task editor: the task model loads a task into it
''' (DataModels.ModelTasks.LoadIntoEditor) and stores what the user set after OK (SaveFromEditor). The Task tab edits the
''' task's fields (TaskEditor), the Reminders tab its reminders (ReminderStore records), the Notes
''' tab its note (NotesHelper) and the Attachments tab its attachments (AttachmentsHelper). OK + New
''' closes the editor with DialogResult.Retry, after which the caller opens the quick-add dialog.
''' </summary>
Partial Friend Class TaskEditorForm

	Public Sub New()
		MyBase.New()
		Me.InitializeComponent()
		Me._reminderHandlers = New Dictionary(Of ReminderType, Assignee)()
		Me._editorController = New NotesHelper(Me.uiInputNote)
		AddHandler Me._editorController.NoteChanged, AddressOf Me.OnNoteChanged
	End Sub

#Region "Task"

	''' <summary>The task loaded; Nothing before one is.</summary>
	Friend ReadOnly Property Task As TaskItem2
		Get
			Return Me._taskRecord
		End Get
	End Property

	''' <summary>The to-do list chosen for the task (the task's own list when none is chosen).</summary>
	Friend ReadOnly Property TreeId As Guid?
		Get
			Dim chosen As Guid? = Me.uiTaskEditor.ListGuid
			If chosen.HasValue OrElse Me._taskRecord Is Nothing Then Return chosen
			Return Me._taskRecord.TreeGuid
		End Get
	End Property

	''' <summary>True when the editor was closed to store the task: with OK, or with OK + New (Retry).</summary>
	Friend ReadOnly Property DialogResultIsSuccess As Boolean
		Get
			Return Me.DialogResult = DialogResult.OK OrElse Me.DialogResult = DialogResult.Retry
		End Get
	End Property

	''' <summary>Shows the task: its fields, reminders, note and attachments, on the Task tab.</summary>
	Friend Sub LoadTask(ByVal task As TaskItem2)
		ArgumentGuard.c(task, NameOf(task))
		Me._isLoading = True
		Try
			Me._taskRecord = task
			Me._selectedTaskId = task.Guid
			Dim contacts As QueryResult(Of ContactInfo) = DataModels.ModelTasksContacts.a(task.Guid)
			Me.uiTaskEditor.LoadFrom(task, If(contacts.IsEmpty, CType(Nothing, Guid?), contacts.First().Guid))
			Me.LoadReminders(task)
			Me.uiRecurrenceEditor.ShowPromo = Not AppServices.FeatureManager.IsFeatureAvailable(Tellenia.Stdlw.eFeature.Recurrence)
			Me.uiRecurrenceEditor.LoadFrom(DataModels.ModelRecurrences.OfTask(task.Guid), If(task.DueDate, Date.Today))
			Me._editorController.Load(task.Guid, If(task.Note.IsComplete, task.Note.Data, Nothing))
			Me._isDirty = False
			Me.BindAttachments()
			Me._dataService.Parent = New AttachmentSet(task.Guid, AttachmentKind.a)
			Me.uiTabs.SelectedTab = Me.uiTabTask
		Finally
			Me._isLoading = False
		End Try
	End Sub

	''' <summary>Writes the fields shown and, when the user changed it, the note into the task.</summary>
	Friend Sub SaveTask(ByVal task As TaskItem2)
		ArgumentGuard.c(task, NameOf(task))
		Me.uiTaskEditor.SaveTo(task)
		If Me._isDirty Then task.Note.SetData(Me._editorController.Data, Me._editorController.Text)
	End Sub

	''' <summary>
	''' Stores the recurrence chosen on the Recurrence tab for the stored task: its record (a new
	''' one when the task had none) with the pattern chosen; with no pattern chosen, the task's
	''' recurrence goes to the trash.
	''' </summary>
	Friend Sub SaveRecurrence(ByVal task As TaskItem2)
		ArgumentGuard.c(task, NameOf(task))
		Dim recurrence As RecurrenceEntity = Me.uiRecurrenceEditor.Recurrence
		If Not Me.uiRecurrenceEditor.Pattern.HasValue Then
			If recurrence Is Nothing Then Return
			recurrence.IsTrashed = True
		Else
			If recurrence Is Nothing Then
				recurrence = DataAccess.DbManager.Handle.Recurrences.CreateRecord()
				recurrence.SetField(RecurrenceTable.RecurrenceColumns.TaskGuid, task.Guid)
			End If
			Me.uiRecurrenceEditor.SaveTo(recurrence)
		End If
		If recurrence.IsDirty Then DataModels.ModelRecurrences.ApplyToItem(recurrence, TaskStateFlags.None)
	End Sub

	''' <summary>The contact chosen for the task; Nothing for none.</summary>
	Friend ReadOnly Property ContactGuid As Guid?
		Get
			Return Me.uiTaskEditor.ContactGuid
		End Get
	End Property

	Private Sub OnNoteChanged(ByVal sender As Object, ByVal e As EventArgs)
		If Not Me._isLoading Then Me._isDirty = True
	End Sub

	Private Sub OnSpellCheckClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles notesBarSpellCheck.ItemClick
		Me._editorController.SpellChecker.Check()
	End Sub

#End Region

#Region "Reminders"

	''' <summary>The kinds of reminder the Reminders tab edits.</summary>
	Private Shared ReadOnly EditedReminders As ReminderType() = {ReminderType.Simple, ReminderType.OnDueDate, ReminderType.BeforeDueDate, ReminderType.OnStartDate, ReminderType.BeforeStartDate}

	''' <summary>Shows the task's reminders: one check box per kind, with its moment or its advance in days.</summary>
	Private Sub LoadReminders(ByVal task As TaskItem2)
		Me._reminderHandlers.Clear()
		For Each reminder As Assignee In DataAccess.DbManager.Handle.Reminders.InternalTable.QueryRows(Nothing)
			If reminder.TaskGuid = task.Guid AndAlso Not reminder.IsTrashed Then Me._reminderHandlers(reminder.Type) = reminder
		Next
		Dim found As Assignee = Nothing
		Me._reminderHandlers.TryGetValue(ReminderType.Simple, found)
		Me._reminderAt = If(found Is Nothing, Nothing, found.DateTime)
		Me.uiInputSimpleReminder.Checked = found IsNot Nothing
		Dim moment As Date = If(Me._reminderAt, Date.Now.AddHours(1))
		Me.uiInputSimpleReminderDate.Value = moment.Date
		Me.uiInputSimpleReminderTime.Value = moment
		Me.uiInputOnDueReminder.Checked = Me._reminderHandlers.ContainsKey(ReminderType.OnDueDate)
		Me.uiInputOnStartReminder.Checked = Me._reminderHandlers.ContainsKey(ReminderType.OnStartDate)
		Me.ShowAdvance(ReminderType.BeforeDueDate, task.DueDate, Me.uiInputBeforeDueReminder, Me.uiInputBeforeDueReminderAdvance)
		Me.ShowAdvance(ReminderType.BeforeStartDate, task.StartDate, Me.uiInputBeforeStartReminder, Me.uiInputBeforeStartReminderAdvance)
	End Sub

	''' <summary>Ticks the box of a reminder before a date, with its advance in whole days (at least one).</summary>
	Private Sub ShowAdvance(ByVal type As ReminderType, ByVal taskDate As Date?, ByVal input As CheckBox, ByVal advance As NumericUpDown)
		Dim reminder As Assignee = Nothing
		input.Checked = Me._reminderHandlers.TryGetValue(type, reminder)
		Dim days As Decimal = 1
		If reminder IsNot Nothing AndAlso reminder.DateTime.HasValue AndAlso taskDate.HasValue Then days = CDec((taskDate.Value.Date - reminder.DateTime.Value.Date).TotalDays)
		advance.Value = Math.Max(advance.Minimum, Math.Min(advance.Maximum, days))
		advance.Visible = input.Checked
	End Sub

	Private Sub OnBeforeReminderCheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiInputBeforeDueReminder.CheckedChanged, uiInputBeforeStartReminder.CheckedChanged
		Me.uiInputBeforeDueReminderAdvance.Visible = Me.uiInputBeforeDueReminder.Checked
		Me.uiLabelBeforeDueReminderAdvance.Visible = Me.uiInputBeforeDueReminder.Checked
		Me.uiInputBeforeStartReminderAdvance.Visible = Me.uiInputBeforeStartReminder.Checked
		Me.uiLabelBeforeStartReminderAdvance.Visible = Me.uiInputBeforeStartReminder.Checked
	End Sub

	''' <summary>
	''' Stores the reminders ticked for the stored task (a reminder on or before a date fires at the
	''' task's date, or that many days before it) and removes those no longer ticked.
	''' </summary>
	Friend Sub SaveReminders(ByVal task As TaskItem2)
		ArgumentGuard.c(task, NameOf(task))
		Dim store As ReminderStore = DataAccess.DbManager.Handle.Reminders
		For Each type As ReminderType In EditedReminders
			Dim wanted As Boolean
			Dim moment As Date? = Nothing
			Select Case type
				Case ReminderType.Simple
					wanted = Me.uiInputSimpleReminder.Checked
					moment = Me.uiInputSimpleReminderDate.Value.Date + Me.uiInputSimpleReminderTime.Value.TimeOfDay
				Case ReminderType.OnDueDate
					wanted = Me.uiInputOnDueReminder.Checked
					moment = task.DueDate
				Case ReminderType.BeforeDueDate
					wanted = Me.uiInputBeforeDueReminder.Checked
					If task.DueDate.HasValue Then moment = task.DueDate.Value.AddDays(-CDbl(Me.uiInputBeforeDueReminderAdvance.Value))
				Case ReminderType.OnStartDate
					wanted = Me.uiInputOnStartReminder.Checked
					moment = task.StartDate
				Case ReminderType.BeforeStartDate
					wanted = Me.uiInputBeforeStartReminder.Checked
					If task.StartDate.HasValue Then moment = task.StartDate.Value.AddDays(-CDbl(Me.uiInputBeforeStartReminderAdvance.Value))
			End Select
			Dim reminder As Assignee = Nothing
			Me._reminderHandlers.TryGetValue(type, reminder)
			If wanted Then
				If reminder Is Nothing Then reminder = store.CreateItem()
				reminder.TaskGuid = task.Guid
				reminder.Type = type
				reminder.DateTime = moment
				store.InternalTable.AddRange(New Assignee() {reminder})
			ElseIf reminder IsNot Nothing Then
				reminder.IsDeleted = True
				store.InternalTable.AddRange(New Assignee() {reminder})
			End If
		Next
		Me.LoadReminders(task)
	End Sub

#End Region

#Region "Attachments"

	''' <summary>Runs the attachment list on the open database's attachments, with the tab's bar buttons (once).</summary>
	Private Sub BindAttachments()
		If Me._dataService IsNot Nothing Then Return
		Me._attachmentService = DataModels.ModelAttachments.Store
		Me._dataService = New AttachmentsHelper(Me, Me.uiBarManager, Me.uiAttachments, AttachmentsHelper.eAttachmentHelperSettingsNodes.MainAttachments, BetterListViewView.Details, Me._attachmentService)
		With Me._dataService
			.a(Me.uiAttachments)
			.a(Me.attachBarAddShortcut, AttachmentsHelper.eAction.AddFileShortcut, MenuAction.ActionFlags.a)
			.a(Me.attachBarAddFile, AttachmentsHelper.eAction.AddFileEmbedded, MenuAction.ActionFlags.a)
			.a(Me.attachBarAddFolder, AttachmentsHelper.eAction.AddFolder, MenuAction.ActionFlags.a)
			.a(Me.attachBarAddEmail, AttachmentsHelper.eAction.AddEmail, MenuAction.ActionFlags.a)
			.a(Me.attachBarAddWebsite, AttachmentsHelper.eAction.AddUrl, MenuAction.ActionFlags.a)
			.a(Me.attachBarPaste, AttachmentsHelper.eAction.PasteRibbon, MenuAction.ActionFlags.a)
			.a(Me.attachBarLaunch, AttachmentsHelper.eAction.Open, MenuAction.ActionFlags.a)
			.a(Me.attachBarDelete, AttachmentsHelper.eAction.Delete, MenuAction.ActionFlags.a)
			.a(Me.attachBarViewIcons, AttachmentsHelper.eAction.ViewIcons, MenuAction.ActionFlags.a)
			.a(Me.attachBarViewDetails, AttachmentsHelper.eAction.ViewDetails, MenuAction.ActionFlags.a)
		End With
	End Sub

#End Region

End Class
