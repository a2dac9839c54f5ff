' Form placement (inside or outside) and the edge a form sticks to, numbered from 0.
Namespace Tellenia.Stdlw.UI.Utils
	Public Enum FormPlacementStyle
		Inside = 0
		Outside = 1
	End Enum

	Public Enum FormStickStyle
		Left = 0
		Right = 1
		Top = 2
		Bottom = 3
	End Enum
End Namespace
