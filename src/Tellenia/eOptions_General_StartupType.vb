Namespace Tellenia
	''' <summary>
	''' Whether the program starts with Windows. The options dialog reads the setting with the
	''' first two names and writes it with the last two, so each pair shares its values.
	''' </summary>
	Public Enum eOptions_General_StartupType
		DoNotStartWithWindows = 0
		StartWithWindows = 1
		Manual = DoNotStartWithWindows
		AutomaticAll = StartWithWindows
	End Enum
End Namespace
