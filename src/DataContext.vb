''' <summary>
''' What the main window shows: the selected tree item (to-do list, memo or spreadsheet), the
''' view mode (the selected list only, with its sub-lists, or all lists) and the active saved
''' filter, and (from the window's View menu) whether hidden tasks show and whether the filter
''' applies to subtasks. The window reads it as TaskViewProperties; its task pane is filled from
''' it. A change of any of the first three refreshes the window's content once the window has
''' loaded.
''' </summary>
Friend Class DataContext

	Private ReadOnly _owner As MainForm
	Private _selectedTreeId As Guid?
	Private _viewMode As eMain_ViewMode = eMain_ViewMode.SelectedLog
	Private _filterId As Guid?

	''' <summary>The view state of the given main window.</summary>
	Public Sub New(ByVal owner As MainForm)
		Me._owner = owner
	End Sub

	''' <summary>The selected tree item; Nothing when none is selected.</summary>
	Public Property SelectedTreeId As Guid?
		Get
			Return Me._selectedTreeId
		End Get
		Set(ByVal value As Guid?)
			If Nullable.Equals(Me._selectedTreeId, value) Then Return
			Me._selectedTreeId = value
			Me.OnChanged()
		End Set
	End Property

	''' <summary>Which lists' tasks show.</summary>
	Public Property ViewMode As eMain_ViewMode
		Get
			Return Me._viewMode
		End Get
		Set(ByVal value As eMain_ViewMode)
			If Me._viewMode = value Then Return
			Me._viewMode = value
			Me.OnChanged()
		End Set
	End Property

	''' <summary>The active saved filter; Nothing for none.</summary>
	Public Property FilterId As Guid?
		Get
			Return Me._filterId
		End Get
		Set(ByVal value As Guid?)
			If Nullable.Equals(Me._filterId, value) Then Return
			Me._filterId = value
			Me.OnChanged()
		End Set
	End Property

	''' <summary>True when the tasks hidden until a later date show too (the window's View menu).</summary>
	Public ReadOnly Property ShowHiddenTasks As Boolean
		Get
			Return Me._owner.IsShowingHiddenTasks
		End Get
	End Property

	''' <summary>True when the saved filter applies to subtasks as well (the window's View menu).</summary>
	Public ReadOnly Property FilterSubtasks As Boolean
		Get
			Return Me._owner.IsFilteringSubtasks
		End Get
	End Property

	''' <summary>Shows the changed state in the window, unless it is still being built.</summary>
	Private Sub OnChanged()
		If Me._owner.IsLoading OrElse Me._owner.IsDisposingOrDisposed Then Return
		Me._owner.RefreshContent()
	End Sub

End Class
