''' <summary>
''' Whether a task's column has something to show (ColumnValue.f): a when it does, b when it is
''' empty.
''' </summary>
Friend Enum ValueState
	a = 0
	b = 1
End Enum
