Namespace Tellenia
	''' <summary>
	''' The text size of an HTML export, smallest first.
	''' </summary>
	Public Enum eExportTextSizes
		VerySmall = 0
		Small = 1
		Medium = 2
		Large = 3
		VeryLarge = 4
		ExtraLarge = 5
	End Enum
End Namespace
