''' <summary>
''' Makes the reminders of the task editor (TaskEditorForm keeps one). The editor's reminders are
''' records of the reminders table, made with ConnectionContext.Reminders.CreateItem.
''' </summary>
Friend NotInheritable Class ReminderFactory
End Class
