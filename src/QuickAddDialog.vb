''' <summary>
''' Adds one task: the add-tasks dialog (<see cref="TaskBatchForm"/>) with a one-line box, so the
''' typed name becomes a single task of the chosen to-do list when the user presses Enter or OK.
''' The header's link picks the list; without a choice the default list for new tasks is used
''' (the one for tasks added through the global hotkey when <see cref="IsAddingViaGlobalHotkey"/>
''' is set). <see cref="a"/> shows it over its owner.
''' </summary>
Friend Class QuickAddDialog
	Inherits TaskBatchForm

	Private ReadOnly _owner As Form

	Public Sub New(ByVal owner As Form)
		MyBase.New()
		Me._owner = owner
		Me.Mode = Modes.Tasks
		Me.ShowPreserveOrder = False
		Me.txtTasks.Multiline = False
		Me.FormHeader.Title = "Add To-Do Task"
		Me.Text = Me.FormHeader.Title
	End Sub

	''' <summary>
	''' True when the task is added from outside the main window (global hotkey, tray or the task
	''' editor's OK + New): the default list is then the one set for such tasks.
	''' </summary>
	Public Property IsAddingViaGlobalHotkey As Boolean
		Get
			Return Me.ItemAddingItemViaGlobalHotkeyOrGlobalMenu
		End Get
		Set(ByVal value As Boolean)
			Me.ItemAddingItemViaGlobalHotkeyOrGlobalMenu = value
		End Set
	End Property

	''' <summary>
	''' Shows the dialog until the task is added or the user cancels, over the owner when it is on
	''' screen and in the middle of the screen otherwise; the dialog is disposed afterwards.
	''' </summary>
	Public Sub a()
		Try
			If Me._owner IsNot Nothing AndAlso Me._owner.Visible Then
				Me.StartPosition = FormStartPosition.CenterParent
				Me.ShowDialog(Me._owner)
			Else
				Me.StartPosition = FormStartPosition.CenterScreen
				Me.ShowDialog()
			End If
		Finally
			Me.Dispose()
		End Try
	End Sub

End Class
