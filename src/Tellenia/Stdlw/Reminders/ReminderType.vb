' Reminder triggers with fixed values; 3 and 6 name no member.
Namespace Tellenia.Stdlw.Reminders
	Friend Enum ReminderType
		OnDueDate = 0
		OnStartDate = 1
		Simple = 2
		BeforeDueDate = 4
		BeforeStartDate = 5
		OnRecurrence = 7
	End Enum
End Namespace
