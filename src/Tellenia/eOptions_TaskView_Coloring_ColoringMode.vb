Namespace Tellenia
	''' <summary>
	''' How the task view colors the tasks of one category (type, priority, assigned to, context,
	''' status). The code only stores and reads it; None, the default, colors nothing.
	''' </summary>
	Public Enum eOptions_TaskView_Coloring_ColoringMode
		None = 0
	End Enum
End Namespace
