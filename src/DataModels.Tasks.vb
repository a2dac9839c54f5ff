''' <summary>The task model, which needs the task formatter's parts (export, mail, notes).</summary>
Partial Friend NotInheritable Class DataModels

	Private Shared _modelTasks As TaskColumnFormatter

	Private Shared Sub CreateOtherModels()
		_modelTasks = New TaskColumnFormatter()
	End Sub

	Public Shared ReadOnly Property ModelTasks As TaskColumnFormatter
		Get
			Return _modelTasks
		End Get
	End Property

End Class
