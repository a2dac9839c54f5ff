Namespace Tellenia
	''' <summary>
	''' The stored answer to one of the ePrompts questions. Each value is the position of its item
	''' in the options dialog's prompt combos, which load with the first three names and save with
	''' the last three, so the names at one position share a value.
	''' </summary>
	Public Enum ePromptButton
		Yes_To_All = 0
		Just_This_Time = 1
		No_Dont_Ask = 2
		Yes = Yes_To_All
		No = Just_This_Time
		Ask = No_Dont_Ask
	End Enum
End Namespace
