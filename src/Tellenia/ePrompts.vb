Namespace Tellenia
	''' <summary>
	''' The questions asked when a task with subtasks, or a subtask, is set done or undone. The
	''' options dialog reads each answer under one name and writes it under another, so the two
	''' names of one question share a value.
	''' </summary>
	Public Enum ePrompts
		SetParentDone_SetChildrenDone = 0
		SetParentUndone_LeaveChildrenStatus = 1
		SetChildrenDone_SetParentDone = 2
		ParentDone_SetChildrenParentsUndone = 3
		PromptOnSubtasksParentDone = SetParentDone_SetChildrenDone
		PromptOnSubtasksParentUndone = SetParentUndone_LeaveChildrenStatus
		PromptOnSubtasksChildrenDone = SetChildrenDone_SetParentDone
		PromptOnSubtasksChildrenUndone = ParentDone_SetChildrenParentsUndone
	End Enum
End Namespace
