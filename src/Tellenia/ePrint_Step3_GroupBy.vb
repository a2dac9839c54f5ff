Namespace Tellenia
	''' <summary>
	''' How printed or exported tasks are grouped. The export sets "no grouping" as NoSort and
	''' tests for it as None, so the two share a value.
	''' </summary>
	Public Enum ePrint_Step3_GroupBy
		None = 0
		NoSort = None
	End Enum
End Namespace
