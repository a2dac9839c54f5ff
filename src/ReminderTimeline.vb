''' <summary>
''' The moments of the task editor's reminders, in order (TaskEditorForm keeps one).
''' </summary>
Friend NotInheritable Class ReminderTimeline
End Class
