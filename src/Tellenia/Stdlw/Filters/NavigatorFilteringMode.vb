' Chooses which task date, or combination of dates, navigator filtering tests. XmlRoot names the
' root element "enum" when the value is serialized on its own.
Imports System.Xml.Serialization

Namespace Tellenia.Stdlw.Filters
	<XmlRoot("enum")>
	Friend Enum NavigatorFilteringMode
		StartDate = 0
		StartDateOrDueDate = 1
		StartDateOrDueDateOrHideUntilDate = 2
		StartDateOrHideUntilDate = 3
		DueDate = 4
		DueDateOrHideUntilDate = 5
		ChangeDate = 6
		CompletionDate = 7
		CreationDate = 8
		HideUntilDate = 9
		StartBeforeDueBetween = 10
	End Enum
End Namespace
