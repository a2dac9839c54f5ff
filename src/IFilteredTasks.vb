''' <summary>
''' Marks a collection of task records that shows only some of them (those its filter keeps).
''' </summary>
Friend Interface IFilteredTasks
End Interface
