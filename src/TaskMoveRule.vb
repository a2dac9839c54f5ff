''' <summary>Whether the tasks chosen in the task pane can move one place up (or down) among their siblings.</summary>
Friend NotInheritable Class TaskMoveRule

	Private ReadOnly _pane As TaskPaneControl
	Private ReadOnly _down As Boolean

	Public Sub New(ByVal pane As TaskPaneControl, ByVal down As Boolean)
		Me._pane = pane
		Me._down = down
	End Sub

	Public Function o() As Boolean
		If Me._pane Is Nothing OrElse Not DataAccess.DbManager.IsRepositoryOpen Then Return False
		Return DataModels.ModelTasks.CanMove(TaskGuidSelector.GuidsOf(Me._pane.m()), Me._down)
	End Function

End Class

''' <summary>Whether the tasks chosen in the task pane can move left (become siblings of their parents).</summary>
Friend NotInheritable Class TaskLeftMoveRule

	Private ReadOnly _pane As TaskPaneControl

	Public Sub New(ByVal pane As TaskPaneControl)
		Me._pane = pane
	End Sub

	Public Function o() As Boolean
		If Me._pane Is Nothing OrElse Not DataAccess.DbManager.IsRepositoryOpen Then Return False
		Return DataModels.ModelTasks.CanOutdent(TaskGuidSelector.GuidsOf(Me._pane.m()))
	End Function

End Class

''' <summary>Whether the tasks chosen in the task pane can move right (become subtasks of the task before them).</summary>
Friend NotInheritable Class TaskRightMoveRule

	Private ReadOnly _pane As TaskPaneControl

	Public Sub New(ByVal pane As TaskPaneControl)
		Me._pane = pane
	End Sub

	Public Function o() As Boolean
		If Me._pane Is Nothing OrElse Not DataAccess.DbManager.IsRepositoryOpen Then Return False
		Return DataModels.ModelTasks.CanIndent(TaskGuidSelector.GuidsOf(Me._pane.m()))
	End Function

End Class
