''' <summary>
''' Plans when the task editor's reminders fire (TaskEditorForm keeps one). A reminder's moment is
''' its Assignee.DateTime.
''' </summary>
Friend NotInheritable Class ReminderScheduler
End Class
