Namespace Tellenia
	''' <summary>
	''' The size of the icons in the tree. Each value is the position of its item in the options
	''' dialog's combo; the largest size is read as XLarge and written as ExtraLarge.
	''' </summary>
	Public Enum eOptions_Tree_IconSize
		Small = 0
		Medium = 1
		Large = 2
		XLarge = 3
		ExtraLarge = XLarge
	End Enum
End Namespace
