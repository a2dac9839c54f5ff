Imports ComponentOwl.BetterListView

''' <summary>
''' A row of the task pane's list: one task, its name with a check box that shows whether the task
''' is done, and its due date.
''' </summary>
Friend Class TaskListItem
	Inherits BetterListViewItem

	Private ReadOnly _task As TaskItem2

	Public Sub New(ByVal task As TaskItem2)
		MyBase.New(New String() {task.Name, FormatDate(task.DueDate)})
		Me._task = task
		Me.Tag = task
		Me.Checked = task.Done
	End Sub

	''' <summary>The task of the row.</summary>
	Public ReadOnly Property Task As TaskItem2
		Get
			Return Me._task
		End Get
	End Property

	Private Shared Function FormatDate(ByVal value As Date?) As String
		If Not value.HasValue Then Return String.Empty
		Return value.Value.ToShortDateString()
	End Function

End Class
