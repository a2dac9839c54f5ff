''' <summary>
''' The program's windows that stand open beside the main window: the task editor (aewh), made
''' once and shown again for every task that is edited, and the scratch pad and the find-tasks
''' window while they are open.
''' </summary>
Partial Friend NotInheritable Class OpenWindows

	Private Shared _taskEditor As TaskEditorForm
	Private Shared _taskEditorDatabase As ConnectionContext

	Private Sub New()
	End Sub

	''' <summary>
	''' The task editor: made on first use, and made anew once it was disposed or another database
	''' was opened since it was made (its attachment list keeps the database's attachments).
	''' </summary>
	Public Shared ReadOnly Property aewh As TaskEditorForm
		Get
			Dim database As ConnectionContext = DataAccess.DbManager.Handle
			If _taskEditor IsNot Nothing AndAlso (_taskEditor.IsDisposed OrElse (_taskEditorDatabase IsNot database AndAlso Not _taskEditor.Visible)) Then
				If Not _taskEditor.IsDisposed Then _taskEditor.Dispose()
				_taskEditor = Nothing
			End If
			If _taskEditor Is Nothing Then
				_taskEditor = New TaskEditorForm()
				_taskEditorDatabase = database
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
