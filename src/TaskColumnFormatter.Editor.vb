Imports VistaDB.Provider

''' <summary>
''' The task editor's side of the task model: LoadIntoEditor loads a task into the editor, SaveFromEditor stores what the
''' user set there as one step of the undo list; ShowNoteInEditor shows a task's note in a notes editor.
''' </summary>
Partial Friend NotInheritable Class TaskColumnFormatter
	Inherits ColumnFormatterBase(Of TaskItem2)

	''' <summary>Loads the task into the task editor (its fields, reminders, note and attachments).</summary>
	Public Sub LoadIntoEditor(ByVal task As TaskItem2, ByVal editor As TaskEditorForm)
		ArgumentGuard.c(task, NameOf(task))
		ArgumentGuard.c(editor, NameOf(editor))
		editor.LoadTask(task)
	End Sub

	''' <summary>
	''' Stores the task shown in the editor with what the user set, in the to-do list given (its
	''' own list for Nothing; its subtasks go along), and its recurrence as one step of the undo
	''' list; then its reminders and its assignee.
	''' </summary>
	Public Sub SaveFromEditor(ByVal editor As TaskEditorForm, ByVal treeId As Guid?)
		ArgumentGuard.c(editor, NameOf(editor))
		Dim task As TaskItem2 = editor.Task
		If task Is Nothing Then Throw New InvalidOperationException("No task is loaded into the editor.")
		Dim operation As New ModelOperation(
			Sub()
				editor.SaveTask(task)
				Dim subtasks As IList(Of TaskItem2) = Nothing
				If treeId.HasValue AndAlso Not Nullable.Equals(task.TreeGuid, treeId) Then
					subtasks = Me.TasksInTreeOrder(task.TreeGuid, Nothing, Nothing, task.Guid, True, True)
					task.TreeGuid = treeId.Value
					task.ParentGuid = Nothing
					task.Position = Integer.MaxValue
				End If
				task.ChangeDate = Date.Now
				Me.ApplyToItem(task, TaskStateFlags.None)
				If subtasks IsNot Nothing Then
					For Each subtask As TaskItem2 In subtasks
						subtask.TreeGuid = treeId.Value
					Next
					Me.ApplyToItems(subtasks, TaskStateFlags.None)
				End If
				editor.SaveRecurrence(task)
			End Sub)
		operation.a(Function() task.Name)
		Me.a(operation)
		editor.SaveReminders(task)
		Me.SetAssignee(task.Guid, editor.ContactGuid)
	End Sub

	''' <summary>
	''' Shows the task's note in the notes editor; the user can write in it only when editable.
	''' </summary>
	Public Sub ShowNoteInEditor(ByVal taskGuid As Guid, ByVal helper As NotesHelper, ByVal editable As Boolean)
		ArgumentGuard.c(helper, NameOf(helper))
		Dim task As TaskItem2 = Me.GetById(taskGuid)
		helper.Load(taskGuid, If(task.Note.IsComplete, task.Note.Data, Nothing))
		helper.Editor.ReadOnly = Not editable
	End Sub

	''' <summary>
	''' Makes the contact the task's only assignee (none for Nothing) in the links between tasks and
	''' contacts; a database kept in memory has no such links.
	''' </summary>
	Private Sub SetAssignee(ByVal taskGuid As Guid, ByVal contactGuid As Guid?)
		Dim connection As VistaDBConnection = DataAccess.DbManager.Handle.Provider.Connection.Connection
		If connection Is Nothing OrElse Not connection.TableExists(StringTable.GetString(3382)) Then Return
		Dim table As String = VistaDBConnection.QuoteName(StringTable.GetString(3382))
		Dim taskColumn As String = VistaDBConnection.QuoteName(StringTable.GetString(3361))
		Dim contactColumn As String = VistaDBConnection.QuoteName(StringTable.GetString(3423))
		Using command As VistaDBCommand = connection.CreateCommand("DELETE FROM " & table & " WHERE " & taskColumn & " = @task")
			command.AddParameter("@task", taskGuid, VistaDB.VistaDBType.UniqueIdentifier)
			command.ExecuteNonQuery()
		End Using
		If Not contactGuid.HasValue Then Return
		Using command As VistaDBCommand = connection.CreateCommand("INSERT INTO " & table & " (" & VistaDBConnection.QuoteName(StringTable.GetString(995)) & ", " & taskColumn & ", " & contactColumn & ", " & VistaDBConnection.QuoteName(StringTable.GetString(591)) & ") VALUES (@id, @task, @contact, @trashed)")
			command.AddParameter("@id", Guid.NewGuid(), VistaDB.VistaDBType.UniqueIdentifier)
			command.AddParameter("@task", taskGuid, VistaDB.VistaDBType.UniqueIdentifier)
			command.AddParameter("@contact", contactGuid.Value, VistaDB.VistaDBType.UniqueIdentifier)
			command.AddParameter("@trashed", False, VistaDB.VistaDBType.Bit)
			command.ExecuteNonQuery()
		End Using
	End Sub

End Class
