' Lazily yields, in GetItems order, each recurrence entity that Confirmator does not report as
' confirmed. Because it is an iterator, no filtering runs until the caller enumerates it.
Partial Friend NotInheritable Class FilteredTaskCollection
	Inherits TaskCollectionBase(Of RecurrenceEntity)
	Implements IFilteredTasks

	Friend Iterator Function GetUnconfirmedItems() As IEnumerable(Of RecurrenceEntity)
		For Each item As RecurrenceEntity In GetItems(Nothing, Nothing, -1)
			If Not Confirmator.IsConfirmed(item) Then
				Yield item
			End If
		Next
	End Function
End Class
