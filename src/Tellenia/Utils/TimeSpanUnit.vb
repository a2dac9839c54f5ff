' Time span units from Second (0) to Day (3), ascending with unit size.
Namespace Tellenia.Utils
	Friend Enum TimeSpanUnit
		Second = 0
		Minute = 1
		Hour = 2
		Day = 3
	End Enum
End Namespace
