''' <summary>
''' The filter of the task list, as the task queries name it (TaskQueryResult's filter type).
''' </summary>
Friend NotInheritable Class TaskFilter
End Class
