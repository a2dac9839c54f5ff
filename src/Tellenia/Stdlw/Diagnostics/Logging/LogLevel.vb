' Orders log severities from All (0) to Off (7), so numeric comparison ranks them.
Namespace Tellenia.Stdlw.Diagnostics.Logging
	Friend Enum LogLevel
		All = 0
		Debug = 1
		Trace = 2
		Info = 3
		Warn = 4
		[Error] = 5
		Fatal = 6
		Off = 7
	End Enum
End Namespace
