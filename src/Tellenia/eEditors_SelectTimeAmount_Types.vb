Namespace Tellenia
	''' <summary>
	''' The amount of time a time-span dialog asks for: the estimate, the time spent, or a change.
	''' </summary>
	Public Enum eEditors_SelectTimeAmount_Types
		Estimated = 0
		Spent = 1
		Delta = 2
	End Enum
End Namespace
