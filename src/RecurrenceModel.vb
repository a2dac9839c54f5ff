''' <summary>The recurrences of the tasks in the open database.</summary>
Friend NotInheritable Class RecurrenceModel
	Inherits ModelStoreBase(Of RecurrenceEntity)

	Protected Overrides ReadOnly Property PermanentDeletionPriority As Integer
		Get
			Return 90
		End Get
	End Property

	Protected Overrides Function GetTable(ByVal repository As ConnectionContext) As PositionedTableBase(Of RecurrenceEntity)
		Return repository.Recurrences
	End Function

	''' <summary>The recurrence of the task (not in the trash); Nothing when the task does not recur.</summary>
	Public Function OfTask(ByVal taskGuid As Guid) As RecurrenceEntity
		Return Me.a().FirstOrDefault(Function(recurrence As RecurrenceEntity)
										 Dim owner As Object = recurrence.GetField(RecurrenceTable.RecurrenceColumns.TaskGuid)
										 Return owner IsNot Nothing AndAlso CType(owner, Guid) = taskGuid
									 End Function)
	End Function

End Class
