''' <summary>
''' Finds one task in the task pane and selects it there, so the user sees the task an item
''' belongs to. Result tells whether the pane showed the task.
''' </summary>
Friend NotInheritable Class TaskPickerDialog
	Implements IDialogRunner

	Private ReadOnly _owner As Form
	Private ReadOnly _pane As TaskPaneControl
	Private ReadOnly _taskId As Guid
	Private _result As Boolean

	Public Sub New(ByVal owner As Form, ByVal pane As TaskPaneControl, ByVal taskId As Guid)
		Me._owner = owner
		Me._pane = pane
		Me._taskId = taskId
	End Sub

	''' <summary>True when the pane showed the task and it is now selected.</summary>
	Public ReadOnly Property Result As Boolean
		Get
			Return Me._result
		End Get
	End Property

	''' <summary>Selects the task in the pane and brings the pane's window forward.</summary>
	Private Sub Run() Implements IDialogRunner.a
		Me._result = Me._pane IsNot Nothing AndAlso Me._pane.SelectTask(Me._taskId)
		If Me._result AndAlso Me._owner IsNot Nothing Then Me._owner.Activate()
	End Sub

End Class
