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

End Class
