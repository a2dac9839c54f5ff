Namespace Tellenia.Stdlw.Models.FilterEditor
	''' <summary>
	''' Element type for filter editor
	''' </summary>
	Public Enum ElementType
		'order of the elements is important
		[Done]
		''' <summary>
		''' Values are implicit, so Done is 0, Status is 1 and WithCheckboxes is 15. Inserting a
		''' member shifts every later value.
		''' </summary>
		[Status]
		[Type]
		[Context]
		[Contact]
		[DueDate]
		[StartDate]
		[CreationDate]
		[CompletionDate]
		[Priority]
		[TimeSpent]
		[TimeLeft]
		[TimeEstimate]
		[PercentDone]
		[Recurrence]
		[WithCheckboxes]
	End Enum
End Namespace
