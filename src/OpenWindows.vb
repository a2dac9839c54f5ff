''' <summary>
''' The program's windows that are made once and shown again and again. Further Partial parts add
''' the other windows.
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

End Class
