''' <summary>
''' The clock the task editor reads the present moment from (TaskEditorForm keeps one).
''' </summary>
Friend NotInheritable Class ClockProvider
End Class
