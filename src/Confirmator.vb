''' <summary>Tells whether the user has been told of every occurrence of a recurrence so far.</summary>
Friend NotInheritable Class Confirmator

	Private Sub New()
	End Sub

	''' <summary>
	''' True when the recurrence's notifications are processed as far as its occurrences (or when
	''' it has had none yet); False while an occurrence waits for its notification.
	''' </summary>
	Public Shared Function IsConfirmed(ByVal item As RecurrenceEntity) As Boolean
		ArgumentGuard.c(item, StringTable.a(7560))
		Dim processed As Date? = item.GetValue(Of Date?)(RecurrenceTable.RecurrenceColumns.ProcessedToDate)
		If Not processed.HasValue Then Return True
		Dim notified As Date? = item.GetValue(Of Date?)(RecurrenceTable.RecurrenceColumns.NotificationsProcessedToDate)
		Return notified.HasValue AndAlso notified.Value >= processed.Value
	End Function

End Class
