''' <summary>
''' The tasks the main window's task pane shows (TaskPaneControl.DataSource): the tasks of the
''' selected to-do list, with its sub-lists or of every list as the view mode says, in the task
''' list's order, that the view's saved filter selects (with the subtasks of a task it selects,
''' unless subtasks are filtered too), without hidden tasks unless they are shown. The view's
''' properties (the window's DataContext: SelectedTreeId, ViewMode, FilterId, ShowHiddenTasks,
''' FilterSubtasks) are read each time the tasks are listed.
''' </summary>
Friend NotInheritable Class TaskPaneSource
	Implements IEnumerable(Of TaskItem2)

	Private ReadOnly _view As Object

	''' <summary>The tasks of the view the properties describe (read late-bound: SelectedTreeId, ViewMode, FilterId, ShowHiddenTasks, FilterSubtasks).</summary>
	Public Sub New(ByVal viewProperties As Object)
		ArgumentGuard.c(viewProperties, NameOf(viewProperties))
		Me._view = viewProperties
	End Sub

	Public Function GetEnumerator() As IEnumerator(Of TaskItem2) Implements IEnumerable(Of TaskItem2).GetEnumerator
		If Not DataAccess.DbManager.IsRepositoryOpen Then Return Enumerable.Empty(Of TaskItem2)().GetEnumerator()
		Dim selected As Guid? = CType(Me._view.SelectedTreeId, Guid?)
		Dim viewMode As Tellenia.eMain_ViewMode = CType(Me._view.ViewMode, Tellenia.eMain_ViewMode)
		If Not selected.HasValue AndAlso viewMode <> Tellenia.eMain_ViewMode.AllLogs Then Return Enumerable.Empty(Of TaskItem2)().GetEnumerator()
		Dim filterIds As New List(Of Guid?)()
		Dim filterId As Guid? = CType(Me._view.FilterId, Guid?)
		If filterId.HasValue Then filterIds.Add(filterId)
		Dim lists As Guid() = If(selected.HasValue, New Guid() {selected.Value}, New Guid() {})
		Dim showHidden As Boolean = CBool(Me._view.ShowHiddenTasks)
		Dim filterSubtasks As Boolean = CBool(Me._view.FilterSubtasks)
		Return DataModels.ModelTasks.QueryVisibleTasks(lists, filterIds, Nothing, viewMode, showHidden, filterSubtasks, Nothing).GetEnumerator()
	End Function

	Private Function GetNonGenericEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
		Return Me.GetEnumerator()
	End Function

End Class
