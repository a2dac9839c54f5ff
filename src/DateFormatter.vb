''' <summary>
''' Writes the task editor's dates as text (TaskEditorForm keeps one). The program's date texts
''' come from DateHelper.
''' </summary>
Friend NotInheritable Class DateFormatter
End Class
