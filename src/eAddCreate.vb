''' <summary>The values a task to add is described by (keys of its IItemRelation).</summary>
Friend Enum eAddCreate
	''' <summary>The task's name.</summary>
	Summary = 0
	''' <summary>True when the tasks added together keep the order they were given in.</summary>
	PreserveOrder = 1
End Enum
