Namespace Tellenia
	''' <summary>
	''' The file format an export of tasks writes (ExportOptions.ac).
	''' </summary>
	Public Enum eExportFormat
		CSV = 0
		HTML = 1
	End Enum
End Namespace
