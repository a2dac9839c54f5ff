''' <summary>
''' The program's windows that stand open beside the main window: the task editor (aewh), made
''' once and shown again for every task that is edited, and the scratch pad and the find-tasks
''' window while they are open.
''' </summary>
Friend NotInheritable Class OpenWindows

	Private Shared _taskEditor As TaskEditorForm

	Private Sub New()
	End Sub

	''' <summary>The task editor, made on first use and again after it was disposed.</summary>
	Public Shared ReadOnly Property aewh As TaskEditorForm
		Get
			If _taskEditor Is Nothing OrElse _taskEditor.IsDisposed Then
				_taskEditor = New TaskEditorForm()
			End If
			Return _taskEditor
		End Get
	End Property

	''' <summary>The scratch pad while it is open (it sets itself here); Nothing otherwise.</summary>
	Public Shared Property ScratchPad As IScratchPad

	''' <summary>The find-tasks window while it is open (it sets itself here); Nothing otherwise.</summary>
	Public Shared Property FindTasks As IFindTasks

	''' <summary>What the main window uses of the scratch pad: its notes, whose spell checker follows the main window's, and its spell-check menu.</summary>
	Friend Interface IScratchPad
		ReadOnly Property xpnlScratchPad As NotesHelper
		ReadOnly Property notesBarSpellCheckerMenu As BarButton
	End Interface

	''' <summary>What the main window uses of the find-tasks window: re-reading its settings after the features changed.</summary>
	Friend Interface IFindTasks
		Sub AdjuxtFindTasksSettings()
	End Interface

End Class
